' Builds and reprices sales-document lines for the article loaded in the first row of an article
' table, keeping each line's prices in both US dollars and local currency through the configured
' dollar rate. CrearNuevaLineaArticulo derives base and tax-inclusive prices, rounds the dollar
' price, and appends a fully populated row to the lines table. RecalcularPrecioPromo overwrites an
' existing row's prices with a promotion's per-unit price. RecalcularPrecioNormal and
' RecalcularPrecioNormalAgrupado restore list pricing. NotificarValidesPromoTipo06 fills the
' shared promotion fields (GTienePromocion, CodPromocion, GModPromocion, GCantidadLlevar) that the
' other methods later copy into rows.
Partial Public Class Promociones

    Private Sub CrearNuevaLineaArticulo(ByVal DT As DataTable)
        ' Only the first row of the first table is used, and an empty table throws here.
        Dim reg As DataRow = DatosArticulos.Tables(0).Rows(0)

        Dim TasaDia As Decimal = ConfigPOS.TasaCambio.TasaUsd

        Dim PrecioUsd As Decimal = reg.Item("PrecioUsd")
        ' This starting value is recomputed by the If just below, which decides the price again on
        ' PrecioFijo.
        Dim Precio As Decimal = If(reg.Item("PrecioFijo"), reg.Item("Precio"), PrecioUsd * TasaDia)

        If reg.Item("PrecioFijo") = True Then
            Precio = reg.Item("Precio")
            ' For fixed-price articles the local price is the authority and the dollar price is
            ' derived from it; a zero rate raises a Decimal division-by-zero.
            PrecioUsd = Precio / ConfigPOS.TasaCambio.TasaUsd
        Else
            Precio = PrecioUsd * ConfigPOS.TasaCambio.TasaUsd
        End If

        ' Tax-inclusive prices, e.g. PrecioUsd 10 with Porcimpuesto 16 gives PrecioFinalUsd 11.60.
        Dim PrecioFinalBs As Decimal = Precio + (Precio * (reg.Item("Porcimpuesto") / 100))
        Dim PrecioFinalUsd As Decimal = PrecioUsd + (PrecioUsd * (reg.Item("Porcimpuesto") / 100))


        ' When IsRedondearMonto accepts the amount, it is passed through Picardecimales at 2
        ' places and one cent is added before the general 2-place pass below.
        If IsRedondearMonto(PrecioFinalUsd) Then
            PrecioFinalUsd = Picardecimales(PrecioFinalUsd, 2)
            PrecioFinalUsd += 0.01D
        End If


        PrecioFinalUsd = Picardecimales(PrecioFinalUsd, 2)
        ' Derives the base dollar price back from the rounded final price, so base times (1 + tax)
        ' reproduces it, e.g. 11.60 / 1.16 = 10.00.
        PrecioUsd = PrecioFinalUsd / (1 + (reg.Item("Porcimpuesto") / 100))

        ' Fixed-price lines keep the stored local price, and PrecioFinalBs keeps the value
        ' computed earlier from it; otherwise both local amounts follow the rounded dollar
        ' figures.
        If reg.Item("PrecioFijo") = True Then
            Precio = reg.Item("Precio")
        Else
            PrecioFinalBs = PrecioFinalUsd * ConfigPOS.TasaCambio.TasaUsd

            Precio = PrecioUsd * ConfigPOS.TasaCambio.TasaUsd
        End If

        Dim SUBTOTAL As Decimal = 0
        Dim IMPUESTO As Decimal = 0
        Dim DESCUENTOS As Decimal = 0
        Dim Exento As Decimal = 0

        Dim IMPUESTOUSD As Decimal = 0
        Dim DESCUENTOSUSD As Decimal = 0
        Dim GRAVADOUSD As Decimal = 0

        ' DESCUENTOS is always zero at this point. An exempt article records its price as Exento;
        ' a taxed one gets the dollar tax in IMPUESTO and that tax times the rate in IMPUESTOUSD.
        ' FormatNumber passes both through a 2-decimal string before they are converted back to
        ' Decimal.
        If reg.Item("PorcImpuesto") = 0 Then
            SUBTOTAL = PrecioUsd
            Exento = FormatNumber(SUBTOTAL * ConfigPOS.TasaCambio.TasaUsd, 2)
        Else
            IMPUESTO = (PrecioUsd - DESCUENTOS) * (reg.Item("PorcImpuesto") / 100)

            IMPUESTOUSD = FormatNumber(IMPUESTO * ConfigPOS.TasaCambio.TasaUsd, 2)

        End If


        Dim Nuevo As DataRow = DT.NewRow()

        Nuevo("NumFactura") = NumDoc
        ' Line numbers count from the rows already in DT, so they stay sequential only while lines
        ' are appended in order.
        Nuevo("NumLineas") = DT.Rows.Count + 1
        Nuevo("CodArticulo") = reg.Item("CodArticulo")
        Nuevo("Descripcion") = reg.Item("NomArticulo")
        Nuevo("Cantidad") = 1
        ' Stored prices are per sales unit: the per-unit price times FactorUM, with Cantidad fixed
        ' at 1.
        Nuevo("Precio") = Precio * reg.Item("FactorUM")
        Nuevo("PorcDescuento") = 0
        Nuevo("MontoDescuento") = 0
        Nuevo("TotalLinea") = Precio * reg.Item("FactorUM")
        Nuevo("Exento") = Exento
        Nuevo("CodigoAlmacen") = Almacen.CodigoAlmacen
        Nuevo("CodBarra") = reg.Item("CodBarra")
        Nuevo("MontoImpuesto") = IMPUESTOUSD
        Nuevo("CodImpuesto") = reg.Item("Impuesto")
        Nuevo("CodCaja") = ConfigCaja.CodCaja
        Nuevo("CodApertura") = CodApertura
        Nuevo("Orden") = Orden
        Nuevo("PorcImpuesto") = reg.Item("PorcImpuesto")
        Nuevo("Devolucion") = 0
        Nuevo("NumNotaCredito") = ""
        Nuevo("FechaFactura") = Date.Today
        Nuevo("CodTecnico") = 0
        Nuevo("NomTecnico") = ""
        Nuevo("TipoFacturacion") = TDoc
        Nuevo("PrecioUsd") = PrecioUsd * reg.Item("FactorUM")
        Nuevo("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
        Nuevo("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
        Nuevo("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
        Nuevo("TienePromocion") = GTienePromocion
        Nuevo("CodPromocion") = CodPromocion
        ' GModPromocion holds text such as "1", so it is parsed to Decimal and then to Integer.
        Nuevo("ModPromocion") = CInt(CDec(GModPromocion))
        Nuevo("PorcDescPro") = GPorcDescPro
        Nuevo("CantidadLlevar") = GCantidadLlevar
        Nuevo("CantidadPagar") = GCantidadPagar
        Nuevo("CantidadMaximaExistencia") = GCantidadMaximaExistencia
        Nuevo("TotalLineaUSD") = PrecioUsd * reg.Item("FactorUM")
        Nuevo("IvaUSD") = IMPUESTO
        Nuevo("DescuentoUSD") = 0
        Nuevo("Serial") = ""
        Nuevo("Imei") = ""
        Nuevo("CostoBs") = 0
        Nuevo("CostoUsd") = 0
        ' The serial flag is compared case-insensitively with "SI".
        Nuevo("ArtSerializado") = If(reg.Item("serial").toupper = "SI", True, False)
        Nuevo("ArtIMEI") = reg.Item("HasImei")
        Nuevo("CodCombo") = ""
        Nuevo("AutorizaDesc") = ""
        Nuevo("AutorizaCambioPrecio") = ""
        Nuevo("ArtMedible") = False
        Nuevo("ArtUMVenta") = reg.Item("UMVenta")
        Nuevo("ArtFactorUM") = reg.Item("FactorUM")
        Nuevo("CodigoListaPrecio") = reg.Item("CodigoListaPrecio")
        Nuevo("CodVendedorPOS") = CVendedor
        Nuevo("AplicoDescuentoEspecial") = False
        Nuevo("PrecioUnt") = PrecioFinalBs * reg.Item("FactorUM")
        Nuevo("PrecioUntUSD") = PrecioFinalUsd * reg.Item("FactorUM")
        Nuevo("CodListaArtAlt") = ""
        Nuevo("TotalCantidadXUndMed") = 1 * reg.Item("FactorUM")
        Nuevo("Precio_UM") = Precio
        Nuevo("PrecioUsd_UM") = PrecioUsd
        Nuevo("PrecioUnt_UM") = PrecioFinalBs
        Nuevo("PrecioUntUSD_UM") = PrecioFinalUsd
        Nuevo("ArtPorLotes") = reg.Item("Perecedero")
        ' Each discount on a new line is zero, so this chain leaves every post-discount total
        ' equal to TotalLinea/TotalLineaUSD, while keeping the columns related if a percentage is
        ' changed later.
        Nuevo("TotalLineaDespDesc") = Nuevo("TotalLinea") - Nuevo("MontoDescuento")
        Nuevo("TotalLineaDespDescUsd") = Nuevo("TotalLineaUSD") - Nuevo("DescuentoUSD")
        Nuevo("PorcDescFidel") = 0
        Nuevo("MontoDescuentoFidel") = Nuevo("TotalLineaDespDesc") * (Nuevo("PorcDescFidel") / 100)
        Nuevo("MontoDescuentoFidelUsd") = Nuevo("TotalLineaDespDescUsd") * (Nuevo("PorcDescFidel") / 100)
        Nuevo("TotalLineaDespDescFidel") = Nuevo("TotalLineaDespDesc") - Nuevo("MontoDescuentoFidel")
        Nuevo("TotalLineaDespDescFidelUsd") = Nuevo("TotalLineaDespDescUsd") - Nuevo("MontoDescuentoFidelUsd")
        ' The list price comes from the raw PrecioUsd, before the rounding applied above.
        Nuevo("PrecioDeLista") = FormatNumber(reg.Item("PrecioUsd") * ConfigPOS.TasaCambio.TasaUsd, 2)
        Nuevo("PrecioDeListaUsd") = reg.Item("PrecioUsd")
        Nuevo("PorcDescFormPago") = 0
        Nuevo("MontoDescuentoFormPago") = 0
        Nuevo("MontoDescuentoFormPagoUsd") = 0
        Nuevo("TotalDespDescuentos") = Nuevo("TotalLineaDespDescFidel") - Nuevo("MontoDescuentoFormPago")
        Nuevo("TotalDespDescuentosUsd") = Nuevo("TotalLineaDespDescFidelUsd") - Nuevo("MontoDescuentoFormPagoUsd")
        Nuevo("Garantia") = reg.Item("Garantia")
        Nuevo("TiempoGarantia") = reg.Item("TiempoGarantia")
        ' Articles without inventory control are marked as services, and only non-services require
        ' a location, and only when the warehouse has locations enabled.
        Nuevo("ArtServicio") = If(reg.Item("ArtInv"), False, True)
        Nuevo("AplicaISLR") = If(reg.Item("ArtInv"), False, True)
        Nuevo("CodRetISLR") = ""
        Nuevo("AplicaRRMM") = reg.Item("AplicaRRMM")
        Nuevo("CodRetRRMM") = ""
        Nuevo("Ubicacion") = ""
        Nuevo("RequiereUbicacion") = If(Nuevo("ArtServicio"), False, Almacen.UbicacionesActivas)
        Nuevo("Donativo") = False
        Nuevo("CodDonativo") = ""

        DT.Rows.Add(Nuevo)
    End Sub


    Private Sub RecalcularPrecioPromo(ByVal row As DataRow, ByVal promo As DataRow)
        Dim tasa As Decimal = ConfigPOS.TasaCambio.TasaUsd
        Dim Impuesto As Decimal = row("PorcImpuesto")

        ' PrecioPagar is a tax-inclusive price for CantidadVenta units; e.g. 23.20 for 2 units at
        ' 16 percent gives pUSD = 23.20 / 1.16 / 2 = 10.00.
        Dim pUSD As Decimal = promo.Item("PrecioPagar") / (1 + (Impuesto / 100)) / promo.Item("CantidadVenta")
        Dim precio As Decimal = pUSD * tasa

        row.Item("PrecioUsd_UM") = pUSD
        row.Item("Precio_UM") = precio

        row.Item("Precio") = precio * row.Item("ArtFactorUM")
        row.Item("PrecioUSD") = pUSD * row.Item("ArtFactorUM")

        Dim pu As Decimal = (promo.Item("PrecioPagar") / promo.Item("CantidadVenta")) * tasa
        Dim puu As Decimal = promo.Item("PrecioPagar") / promo.Item("CantidadVenta")

        ' The tax-inclusive unit price is cut to 6 places and the local amount is taken from it,
        ' replacing the pu computed just above; in the example puu = 11.60.
        puu = Picardecimales(puu, 6)
        pu = puu * ConfigPOS.TasaCambio.TasaUsd

        row.Item("PrecioUnt_UM") = pu
        row.Item("PrecioUntUSD_UM") = puu

        row.Item("PrecioUnt") = pu * row.Item("ArtFactorUM")
        row.Item("PrecioUntUsd") = puu * row.Item("ArtFactorUM")
        row.Item("ModPromocion") = CInt(CDec(GModPromocion))
        ' The row's CantidadLlevar becomes the promotion's quantity, unlike the normal repricing
        ' which restores GCantidadLlevar.
        row.Item("CantidadLlevar") = promo.Item("CantidadVenta")
        ' Recomputed because Cantidad may have changed since the row was created.
        row.Item("TotalCantidadXUndMed") = row.Item("Cantidad") * row.Item("ArtFactorUM")
    End Sub

    ''' <summary>
    ''' Esta función es para recalcular el precio de UM cuando ya no esta en promoción o varía la cantidad
    ''' </summary>
    Private Sub RecalcularPrecioNormal(ByVal row As DataRow)
        ' The article data is read from the first row of DatosArticulos, so it is assumed to
        ' describe the same article as the row being repriced.
        Dim tasa As Decimal = ConfigPOS.TasaCambio.TasaUsd
        Dim pUSD = DatosArticulos.Tables(0).Rows(0).Item("PrecioUsd")
        Dim precio = pUSD * tasa

        If DatosArticulos.Tables(0).Rows(0).Item("PrecioFijo") = True Then
            precio = DatosArticulos.Tables(0).Rows(0).Item("Precio")
        Else
            precio = FormatNumber(pUSD * tasa, 2)
        End If

        ' Applies the same cent rounding as CrearNuevaLineaArticulo, so a repriced row ends with
        ' the same figures a freshly created line would have.
        Dim PrecioUsdConImpuesto As Decimal = pUSD + (pUSD * (row.Item("Porcimpuesto") / 100))
        Dim PrecioBsConImpuesto As Decimal

        If IsRedondearMonto(PrecioUsdConImpuesto) Then
            PrecioUsdConImpuesto = Picardecimales(PrecioUsdConImpuesto, 2)
            PrecioUsdConImpuesto = PrecioUsdConImpuesto + 0.01D
        End If

        PrecioUsdConImpuesto = Picardecimales(PrecioUsdConImpuesto, 2)
        pUSD = PrecioUsdConImpuesto / (1 + (row.Item("Porcimpuesto") / 100))

        If DatosArticulos.Tables(0).Rows(0).Item("PrecioFijo") = True Then
            precio = DatosArticulos.Tables(0).Rows(0).Item("Precio")
        Else
            precio = pUSD * ConfigPOS.TasaCambio.TasaUsd
        End If


        row.Item("Precio") = precio * row.Item("ArtFactorUM")
        row.Item("PrecioUSD") = pUSD * row.Item("ArtFactorUM")

        row.Item("PrecioUsd_UM") = pUSD
        row.Item("Precio_UM") = precio

        PrecioUsdConImpuesto = pUSD + (pUSD * (row.Item("PorcImpuesto") / 100))
        PrecioBsConImpuesto = precio + (precio * (row.Item("PorcImpuesto") / 100))

        ' For non-fixed prices the local tax-inclusive price follows the dollar one at 6 places;
        ' for fixed prices the direction is reversed and the dollar amount is derived from the
        ' fixed local price.
        PrecioUsdConImpuesto = Picardecimales(PrecioUsdConImpuesto, 6)
        PrecioBsConImpuesto = PrecioUsdConImpuesto * tasa

        If (DatosArticulos.Tables(0).Rows(0).Item("PrecioFijo") = True) Then
            PrecioBsConImpuesto = precio + (precio * (row.Item("Porcimpuesto") / 100))
            PrecioUsdConImpuesto = Picardecimales(PrecioBsConImpuesto / ConfigPOS.TasaCambio.TasaUsd, 6)
        End If

        row.Item("PrecioUnt_UM") = PrecioBsConImpuesto
        row.Item("PrecioUntUSD_UM") = PrecioUsdConImpuesto

        row.Item("PrecioUnt") = PrecioBsConImpuesto * row.Item("ArtFactorUM")
        row.Item("PrecioUntUsd") = PrecioUsdConImpuesto * row.Item("ArtFactorUM")
        row.Item("ModPromocion") = CInt(CDec(GModPromocion))
        ' CantidadLlevar returns to the value set by NotificarValidesPromoTipo06, or to whatever
        ' GCantidadLlevar currently holds.
        row.Item("CantidadLlevar") = GCantidadLlevar
        row.Item("TotalCantidadXUndMed") = row.Item("Cantidad") * row.Item("ArtFactorUM")
    End Sub

    ''' <summary>
    ''' Same computation as RecalcularPrecioNormal, but the article data comes from the passed
    ''' DataSet, so each grouped row can be priced from its own article.
    ''' </summary>
    Private Sub RecalcularPrecioNormalAgrupado(ByVal row As DataRow, ByVal Ds_Art As DataSet)
        Dim tasa As Decimal = ConfigPOS.TasaCambio.TasaUsd
        Dim pUSD = Ds_Art.Tables(0).Rows(0).Item("PrecioUsd")
        Dim precio = pUSD * tasa


        If Ds_Art.Tables(0).Rows(0).Item("PrecioFijo") = True Then
            precio = Ds_Art.Tables(0).Rows(0).Item("Precio")
        Else
            precio = FormatNumber(pUSD * tasa, 2)
        End If

        Dim PrecioUsdConImpuesto As Decimal = pUSD + (pUSD * (row.Item("Porcimpuesto") / 100))
        Dim PrecioBsConImpuesto As Decimal

        If IsRedondearMonto(PrecioUsdConImpuesto) Then
            PrecioUsdConImpuesto = Picardecimales(PrecioUsdConImpuesto, 2)
            PrecioUsdConImpuesto = PrecioUsdConImpuesto + 0.01D
        End If

        PrecioUsdConImpuesto = Picardecimales(PrecioUsdConImpuesto, 2)
        pUSD = PrecioUsdConImpuesto / (1 + (row.Item("Porcimpuesto") / 100))

        If Ds_Art.Tables(0).Rows(0).Item("PrecioFijo") = True Then
            precio = Ds_Art.Tables(0).Rows(0).Item("Precio")
        Else
            precio = pUSD * ConfigPOS.TasaCambio.TasaUsd
        End If


        PrecioUsdConImpuesto = Picardecimales(PrecioUsdConImpuesto, 6)
        PrecioBsConImpuesto = PrecioUsdConImpuesto * tasa

        If (Ds_Art.Tables(0).Rows(0).Item("PrecioFijo") = True) Then
            PrecioBsConImpuesto = precio + (precio * (row.Item("Porcimpuesto") / 100))
            PrecioUsdConImpuesto = Picardecimales(PrecioBsConImpuesto / ConfigPOS.TasaCambio.TasaUsd, 6)
        End If

        row.Item("PrecioUsd_UM") = pUSD
        row.Item("Precio_UM") = precio
        row.Item("Precio") = precio * row.Item("ArtFactorUM")
        row.Item("PrecioUSD") = pUSD * row.Item("ArtFactorUM")
        row.Item("PrecioUnt_UM") = PrecioBsConImpuesto
        row.Item("PrecioUntUSD_UM") = PrecioUsdConImpuesto

        row.Item("PrecioUnt") = PrecioBsConImpuesto * row.Item("ArtFactorUM")
        row.Item("PrecioUntUsd") = PrecioUsdConImpuesto * row.Item("ArtFactorUM")
        row.Item("ModPromocion") = CInt(CDec(GModPromocion))
        row.Item("CantidadLlevar") = GCantidadLlevar
        row.Item("TotalCantidadXUndMed") = row.Item("Cantidad") * row.Item("ArtFactorUM")
    End Sub

    Private Sub NotificarValidesPromoTipo06(ByVal RowPromoHDR As DataRow)
        ' The notification is shown only outside a recalculation, so repricing existing lines does
        ' not raise it again.
        If GRecalculoPromo = False Then
            MsgPromocion = "El producto seleccionado esta en promoción: " & RowPromoHDR.Item("MensajePromo")
            NotificacionBallon()
        End If

        GTienePromocion = UCase(RowPromoHDR.Item("CodTipoPromo"))
        CodPromocion = RowPromoHDR.Item("Codigo")
        GModPromocion = "1"

        ' GCantidadLlevar is the value RecalcularPrecioNormal and RecalcularPrecioNormalAgrupado
        ' later write into CantidadLlevar.
        GCantidadLlevar = RowPromoHDR.Item("CantidadListaPrecio")
    End Sub

End Class
