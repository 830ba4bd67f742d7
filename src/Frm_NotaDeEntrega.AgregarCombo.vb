' Adds a combo and one of its component articles to the delivery note's "LINE" table, which shares
' state with the rest of the form. On the first call for a combo, it appends a zero-priced header
' row whose CodCombo is the literal "COMBO". Later calls may instead add 1 to that header's
' quantity. It then fetches the component through Globales.Ws and prices it from the combo's USD
' price. It either appends a component row whose CodCombo holds the combo code, or folds the
' amounts into the matching existing row. Callers must set EvaluarCombo to True beforehand,
' because this method only ever sets it to False; SumaNotaEntrega and PintarCeldasEspeciales run
' last to refresh totals and the grid.
Imports System.Net.Http
Imports KLK_ComponentesVisuales
Imports System.Drawing.Printing

Partial Public Class Frm_NotaDeEntrega
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Codigo is the component article to look up, and PrecioUsdCombo is its per-unit USD price
    ''' inside the combo. Cantidad arrives as a String and is converted implicitly wherever it
    ''' enters arithmetic. UltimoIndiceArtcAgr receives grd_articulos.Rows.Count - 1 only when a new
    ''' component row is appended; otherwise it keeps the caller's value.
    ''' </summary>
    Public Sub AgregarComboFactura(ByVal Codigo As String, ByVal PrecioUsdCombo As Decimal,
                                     ByVal CodigoAlmacen As String, ByVal Ubicacion As String, ByVal CodigoCombo As String,
                                    ByVal Cantidad As String, ByVal CodListaArtAlt As String, Optional ByRef UltimoIndiceArtcAgr As Integer = -1)
        Dim EsProductoAgr As Boolean = False, ArrayDatosCombo() As DataRow
        ' Precio is the local-currency unit price and PrecioUSD is the USD unit price, both before
        ' tax. With PrecioUsdCombo 2.5 and TasaUsd 40, Precio is 100 and PrecioUSD is 2.5.
        Dim Exento As Decimal, porcImp As Decimal, PrecioUSD As Decimal, MontoIva As Decimal, PrecioUSDConIva As Decimal
        Dim PrecioConIva As Decimal, Precio As Decimal, MontoIvaUSD As Decimal
        ' IdxGrid stays -1 unless a component row is appended or a matching row is found to merge
        ' into. It is passed to PintarCeldasEspeciales at the end.
        Dim codImpuesto As String, IdxGrid As Integer = -1
        Dim ProductoSerializado As Boolean = False, ProductoImei As Boolean = False

        ' These checks run before the Try, so an empty or zero rate stops the method before any
        ' row changes. The pricing below uses Globales.ConfigPOS.TasaCambio.TasaUsd, not the
        ' textbox value.
        If txt_tasa.Text = "" Then
            Call FrmMensaje_SoloAceptar.Show("Debe indicar la tasa de cambio", "Información del Sistema") : txt_tasa.Focus() : Exit Sub
        ElseIf CDbl(txt_tasa.Text) = 0 Then
            Call FrmMensaje_SoloAceptar.Show("Debe indicar la tasa de cambio", "Información del Sistema") : txt_tasa.Focus() : Exit Sub
        End If

        Try
            ' Any existing row whose CodBarra equals the combo code clears EvaluarCombo. This
            ' matters because the header row stores the combo code in CodBarra, so it can exist
            ' only once per combo.
            For index As Integer = 0 To DatosNotaEntrega.Tables("LINE").Rows.Count - 1
                If DatosNotaEntrega.Tables("LINE").Rows(index)("CodBarra") = CodigoCombo Then
                    EvaluarCombo = False
                End If
            Next

            If EvaluarCombo Then
                ' With a "FormaLibre" printer model, compared case-insensitively, the table may
                ' not reach CantidadArticulosFormaLibre rows. With a limit of 20 and 20 rows, no
                ' header is added. Exit Sub also skips the Peso and MontoPeso resets at the end.
                If UCase(Globales.ConfigCaja.ModeloImpresora) = UCase("FormaLibre") And DatosNotaEntrega.Tables("LINE").Rows.Count >=
                Globales.ConfigPOS.CantidadArticulosFormaLibre Then
                    Call FrmMensaje_SoloAceptar.Show("Ha alcanzado el limite de artículos para el modelo de impresora actual", "Información de sistema")
                    Exit Sub
                End If
                ' The header row carries the combo code in CodArticulo and CodBarra, with "COMBO"
                ' in CodCombo. Components carry the combo code in CodCombo, and the Select filters
                ' below depend on this split.
                Dim rowTmp As DataRow = DatosNotaEntrega.Tables("LINE").NewRow

                rowTmp("NumFactura") = Lbl_NroEntrega.Text
                ' NumLineas is 1-based and taken from the row count before the add, so it numbers
                ' rows in insertion order.
                rowTmp("NumLineas") = DatosNotaEntrega.Tables("LINE").Rows.Count + 1
                rowTmp("CodArticulo") = CodigoCombo
                rowTmp("Descripcion") = Globales.GNombreCombo
                rowTmp("Cantidad") = 1
                rowTmp("Precio") = 0
                rowTmp("PorcDescuento") = 0
                rowTmp("MontoDescuento") = 0
                rowTmp("TotalLinea") = 0
                rowTmp("Exento") = 0
                rowTmp("CodigoAlmacen") = CodigoAlmacen
                rowTmp("CodBarra") = CodigoCombo
                rowTmp("MontoImpuesto") = 0
                rowTmp("CodImpuesto") = Globales.ConfigPOS.ImpresoraFiscal.CodImp_E
                rowTmp("CodCaja") = Globales.ConfigCaja.CodCaja
                rowTmp("CodApertura") = Globales.CodApertura
                rowTmp("Orden") = Globales.Orden
                rowTmp("PorcImpuesto") = 0
                rowTmp("Devolucion") = 0 '0 no es un producto devuelto, 1 Es un producto devuelto
                rowTmp("NumNotaCredito") = "" '(1 dato a reemplazar por el numero de fact para la cual se emitira la nota de credito)
                rowTmp("FechaFactura") = Date.Today
                rowTmp("CodTecnico") = 0
                rowTmp("NomTecnico") = ""
                rowTmp("TipoFacturacion") = ""
                rowTmp("PrecioUsd") = 0
                rowTmp("TasaUSD") = Globales.ConfigPOS.TasaCambio.TasaUsd
                rowTmp("TasaEUR") = Globales.ConfigPOS.TasaCambio.TasaEuro
                rowTmp("TasaCOP") = Globales.ConfigPOS.TasaCambio.TasaPesos
                rowTmp("TienePromocion") = ""
                rowTmp("CodPromocion") = ""
                rowTmp("ModPromocion") = 0
                rowTmp("PorcDescPro") = Globales.GPorcDescPro
                rowTmp("CantidadLlevar") = Globales.GCantidadLlevar
                rowTmp("CantidadPagar") = Globales.GCantidadPagar
                rowTmp("CantidadMaximaExistencia") = Globales.GCantidadMaximaExistencia
                rowTmp("TotalLineaUSD") = 0
                rowTmp("IvaUSD") = 0
                rowTmp("DescuentoUSD") = 0
                rowTmp("Serial") = ""
                rowTmp("Imei") = ""
                rowTmp("CostoBs") = 0
                rowTmp("CostoUsd") = 0
                rowTmp("ArtSerializado") = False
                rowTmp("ArtIMEI") = False
                rowTmp("CodCombo") = "COMBO"
                rowTmp("AutorizaDesc") = ""
                rowTmp("AutorizaCambioPrecio") = ""
                rowTmp("ArtMedible") = False
                rowTmp("ArtUMVenta") = "PZA"
                rowTmp("ArtFactorUM") = 1
                rowTmp("CodigoListaPrecio") = Globales.GCodListaPrecioActual
                ' A DBNull tag means no salesperson was chosen, which is stored as "-1".
                rowTmp("CodVendedorPOS") = If(IsDBNull(Txt_Vendedor.Tag), "-1", Txt_Vendedor.Tag)
                rowTmp("AplicoDescuentoEspecial") = False
                rowTmp("PrecioUnt") = 0
                rowTmp("PrecioUntUSD") = 0
                rowTmp("CodListaArtAlt") = ""
                rowTmp("TotalCantidadXUndMed") = 1
                rowTmp("Precio_UM") = 0
                rowTmp("PrecioUsd_UM") = 0
                rowTmp("PrecioUnt_UM") = 0
                rowTmp("PrecioUntUSD_UM") = 0
                rowTmp("ArtPorLotes") = False
                ' Every base amount on the header is 0, so this discount chain yields 0 for all
                ' totals, whatever the loyalty percentages are.
                rowTmp("TotalLineaDespDesc") = rowTmp("TotalLinea") - rowTmp("MontoDescuento")
                rowTmp("TotalLineaDespDescUsd") = rowTmp("TotalLineaUSD") - rowTmp("DescuentoUSD")
                rowTmp("PorcDescFidel") = PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion
                rowTmp("MontoDescuentoFidel") = rowTmp("TotalLineaDespDesc") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100)
                rowTmp("MontoDescuentoFidelUsd") = rowTmp("TotalLineaDespDescUsd") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100)
                rowTmp("TotalLineaDespDescFidel") = rowTmp("TotalLineaDespDesc") - rowTmp("MontoDescuentoFidel")
                rowTmp("TotalLineaDespDescFidelUsd") = rowTmp("TotalLineaDespDescUsd") - rowTmp("MontoDescuentoFidelUsd")
                rowTmp("PrecioDeLista") = 0
                rowTmp("PrecioDeListaUsd") = 0
                rowTmp("PorcDescFormPago") = 0
                rowTmp("MontoDescuentoFormPago") = 0
                rowTmp("MontoDescuentoFormPagoUsd") = 0
                rowTmp("TotalDespDescuentos") = rowTmp("TotalLineaDespDescFidel") - rowTmp("MontoDescuentoFormPago")
                rowTmp("TotalDespDescuentosUsd") = rowTmp("TotalLineaDespDescFidelUsd") - rowTmp("MontoDescuentoFormPagoUsd")
                rowTmp("Garantia") = False
                rowTmp("TiempoGarantia") = ""
                rowTmp("ArtServicio") = False
                rowTmp("AplicaISLR") = False
                rowTmp("CodRetISLR") = ""
                rowTmp("AplicaRRMM") = False
                rowTmp("CodRetRRMM") = ""
                rowTmp("Ubicacion") = ""
                rowTmp("RequiereUbicacion") = False
                DatosNotaEntrega.Tables("LINE").Rows.Add(rowTmp)
                ' Once the header exists, later calls for the same combo take the Else branch
                ' unless a caller sets EvaluarCombo again.
                EvaluarCombo = False
            Else
                ' Each call on an existing combo adds 1 to the header quantity. If no header row
                ' matches, First throws and the Catch below reports the error and clears Txt_Barra.
                If AumentaCantCombo Then
                    ArrayDatosCombo = DatosNotaEntrega.Tables("LINE").Select("CodArticulo = '" & CodigoCombo & "' and CodCombo = 'COMBO'")
                    ArrayDatosCombo.First()("Cantidad") += 1
                    ' The header's ArtFactorUM is 1, so TotalCantidadXUndMed tracks Cantidad
                    ' exactly: 2 becomes 3 and 3.
                    ArrayDatosCombo.First()("TotalCantidadXUndMed") = ArrayDatosCombo.First()("Cantidad") * ArrayDatosCombo.First()("ArtFactorUM")
                End If
            End If

            ' DatosArticulos is a form-level field that each call overwrites. Only the first row
            ' of its first table is read below.
            DatosArticulos = Globales.Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, Globales.GCodListaPrecioActual)
            If DatosArticulos.Tables.Count > 0 Then
                If DatosArticulos.Tables(0).Rows.Count > 0 Then
                    ' With unit-of-measure sales off, FactorUM is forced to 1 in the fetched row.
                    ' Every multiplication by FactorUM below then leaves amounts unchanged.
                    If Globales.ConfigPOS.VentaPorUndMed = False Then
                        DatosArticulos.Tables(0).Rows(0)("FactorUM") = 1
                    End If

                    Exento = 0
                    MontoIva = 0
                    MontoIvaUSD = 0
                    PrecioUSDConIva = 0
                    PrecioConIva = 0
                    ' The component is priced from the combo's USD price, not from the article's
                    ' own list price. The article's price only feeds PrecioDeLista.
                    Precio = (PrecioUsdCombo * Globales.ConfigPOS.TasaCambio.TasaUsd)
                    PrecioUSD = (PrecioUsdCombo)

                    ' A zero tax rate puts the whole local amount in Exento and leaves both tax
                    ' amounts at 0. Otherwise tax is computed in both currencies: Precio 100,
                    ' FactorUM 1, Cantidad 3 and 16% give MontoIva 48.
                    If DatosArticulos.Tables(0).Rows(0)("PorcImpuesto") = 0 Then
                        Exento = (Precio * DatosArticulos.Tables(0).Rows(0)("FactorUM") * Cantidad)
                    Else
                        ' These are totals for the whole quantity, while PrecioUSDConIva below is
                        ' per unit. With FactorUM 2, Cantidad 3, PrecioUSD 5 and 10%, MontoIvaUSD
                        ' is 3.
                        MontoIvaUSD = ((PrecioUSD * DatosArticulos.Tables(0).Rows(0)("FactorUM") * Cantidad) * (DatosArticulos.Tables(0).Rows(0)("PorcImpuesto") / 100))
                        MontoIva = ((Precio * DatosArticulos.Tables(0).Rows(0)("FactorUM") * Cantidad) * (DatosArticulos.Tables(0).Rows(0)("PorcImpuesto") / 100))
                    End If
                    codImpuesto = DatosArticulos.Tables(0).Rows(0)("Impuesto")
                    porcImp = DatosArticulos.Tables(0).Rows(0)("PorcImpuesto")

                    ' This is the unit USD price with tax added: 10 at 16% gives 11.6.
                    PrecioUSDConIva = (PrecioUsdCombo + (PrecioUsdCombo * (porcImp / 100)))

                    ' A Pesable value of "NO" leaves the price untouched. Any other value,
                    ' Nothing-safe through UCase, allows the rounding below.
                    Select Case UCase(DatosArticulos.Tables(0).Rows(0)("Pesable"))
                        Case "NO"
                        Case Else
                            'Solo se redondea el precio del articulo si esta configurado desde el servidor.
                            If Globales.IsRedondearMonto(PrecioUSDConIva) Then
                                PrecioUSDConIva = Globales.Picardecimales(PrecioUSDConIva, 2)
                                PrecioUSDConIva += 0.01D
                            End If

                    End Select

                    ' Both paths apply Picardecimales with 7 places. The local price with tax is
                    ' then derived from the USD figure, so the two keep the exact TasaUsd ratio.
                    PrecioUSDConIva = Globales.Picardecimales(PrecioUSDConIva, 7)
                    PrecioConIva = PrecioUSDConIva * Globales.ConfigPOS.TasaCambio.TasaUsd

                    ' A True result appends a new component row. False merges into the existing
                    ' row for the same article, warehouse and combo. The serial and IMEI flags
                    ' passed here are stored on the new row.
                    If VerificaAgregarNuevaLinea(DatosArticulos, ProductoSerializado, ProductoImei, CodigoAlmacen, CodigoCombo, "", "") Then
                        ' The same FormaLibre row limit applies to component rows, checked before
                        ' the append.
                        If UCase(Globales.ConfigCaja.ModeloImpresora) = UCase("FormaLibre") And DatosNotaEntrega.Tables("LINE").Rows.Count >=
                        Globales.ConfigPOS.CantidadArticulosFormaLibre Then
                            Call FrmMensaje_SoloAceptar.Show("Ha alcanzado el limite de artículos para el modelo de impresora actual", "Información de sistema")
                            Exit Sub
                        End If

                        Dim rowTmp As DataRow = DatosNotaEntrega.Tables("LINE").NewRow

                        rowTmp("NumFactura") = Lbl_NroEntrega.Text
                        rowTmp("NumLineas") = DatosNotaEntrega.Tables("LINE").Rows.Count + 1
                        rowTmp("CodArticulo") = DatosArticulos.Tables(0).Rows(0)("CodArticulo")
                        rowTmp("Descripcion") = DatosArticulos.Tables(0).Rows(0)("NomArticulo")
                        rowTmp("Cantidad") = Cantidad
                        ' Precio and TotalLinea are per sale unit, that is, base price times
                        ' FactorUM. With Precio 10, FactorUM 6 and Cantidad 2, Precio is 60,
                        ' TotalLinea is 120 and TotalCantidadXUndMed is 12.
                        rowTmp("Precio") = Precio * DatosArticulos.Tables(0).Rows(0)("FactorUM")
                        rowTmp("PorcDescuento") = 0
                        rowTmp("MontoDescuento") = 0
                        rowTmp("TotalLinea") = Precio * DatosArticulos.Tables(0).Rows(0)("FactorUM") * Cantidad
                        rowTmp("Exento") = Exento
                        rowTmp("CodigoAlmacen") = CodigoAlmacen
                        rowTmp("CodBarra") = DatosArticulos.Tables(0).Rows(0)("CodBarra")
                        rowTmp("MontoImpuesto") = MontoIva
                        rowTmp("CodImpuesto") = codImpuesto
                        rowTmp("CodCaja") = Globales.ConfigCaja.CodCaja
                        rowTmp("CodApertura") = Globales.CodApertura
                        rowTmp("Orden") = Globales.Orden
                        rowTmp("PorcImpuesto") = porcImp
                        rowTmp("Devolucion") = 0 '0 no es un producto devuelto, 1 Es un producto devuelto
                        rowTmp("NumNotaCredito") = "" '(1 dato a reemplazar por el numero de fact para la cual se emitira la nota de credito)
                        rowTmp("FechaFactura") = Date.Today
                        rowTmp("CodTecnico") = 0
                        rowTmp("NomTecnico") = ""
                        rowTmp("TipoFacturacion") = ""
                        rowTmp("PrecioUsd") = PrecioUSD * DatosArticulos.Tables(0).Rows(0)("FactorUM")
                        rowTmp("TasaUSD") = Globales.ConfigPOS.TasaCambio.TasaUsd
                        rowTmp("TasaEUR") = Globales.ConfigPOS.TasaCambio.TasaEuro
                        rowTmp("TasaCOP") = Globales.ConfigPOS.TasaCambio.TasaPesos
                        rowTmp("TienePromocion") = ""
                        rowTmp("CodPromocion") = ""
                        rowTmp("ModPromocion") = 0
                        rowTmp("PorcDescPro") = Globales.GPorcDescPro
                        rowTmp("CantidadLlevar") = Globales.GCantidadLlevar
                        rowTmp("CantidadPagar") = Globales.GCantidadPagar
                        rowTmp("CantidadMaximaExistencia") = Globales.GCantidadMaximaExistencia
                        rowTmp("TotalLineaUSD") = PrecioUSD * DatosArticulos.Tables(0).Rows(0)("FactorUM") * Cantidad
                        rowTmp("IvaUSD") = MontoIvaUSD
                        rowTmp("DescuentoUSD") = 0
                        rowTmp("Serial") = ""
                        rowTmp("Imei") = ""
                        rowTmp("CostoBs") = 0
                        rowTmp("CostoUsd") = 0
                        ' Serial and IMEI tracking is kept only when Pesable is "NO". Any other
                        ' value clears both flags and marks the line ArtMedible.
                        rowTmp("ArtSerializado") = If(UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO", ProductoSerializado, False)
                        rowTmp("ArtIMEI") = If(UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO", ProductoImei, False)
                        ' Storing the combo code here ties the component to its header and to the
                        ' merge filter below.
                        rowTmp("CodCombo") = CodigoCombo
                        rowTmp("AutorizaDesc") = ""
                        rowTmp("AutorizaCambioPrecio") = ""
                        rowTmp("ArtMedible") = CBool(If(UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO", 0, 1))
                        rowTmp("ArtUMVenta") = DatosArticulos.Tables(0).Rows(0)("UMVenta")
                        rowTmp("ArtFactorUM") = DatosArticulos.Tables(0).Rows(0)("FactorUM")
                        rowTmp("CodigoListaPrecio") = DatosArticulos.Tables(0).Rows(0)("CodigoListaPrecio")
                        rowTmp("CodVendedorPOS") = If(IsDBNull(Txt_Vendedor.Tag), "-1", Txt_Vendedor.Tag)
                        rowTmp("AplicoDescuentoEspecial") = False
                        ' PrecioUnt and PrecioUntUSD include tax and are scaled by FactorUM. The
                        ' _UM columns keep the per-base-unit figures.
                        rowTmp("PrecioUnt") = PrecioConIva * DatosArticulos.Tables(0).Rows(0)("FactorUM")
                        rowTmp("PrecioUntUSD") = PrecioUSDConIva * DatosArticulos.Tables(0).Rows(0)("FactorUM")
                        rowTmp("CodListaArtAlt") = CodListaArtAlt
                        rowTmp("TotalCantidadXUndMed") = Cantidad * DatosArticulos.Tables(0).Rows(0)("FactorUM")
                        rowTmp("Precio_UM") = Precio
                        rowTmp("PrecioUsd_UM") = PrecioUSD
                        rowTmp("PrecioUnt_UM") = PrecioConIva
                        rowTmp("PrecioUntUSD_UM") = PrecioUSDConIva
                        rowTmp("ArtPorLotes") = DatosArticulos.Tables(0).Rows(0)("Perecedero")
                        rowTmp("TotalLineaDespDesc") = rowTmp("TotalLinea") - rowTmp("MontoDescuento")
                        rowTmp("TotalLineaDespDescUsd") = rowTmp("TotalLineaUSD") - rowTmp("DescuentoUSD")
                        rowTmp("PorcDescFidel") = PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion
                        rowTmp("MontoDescuentoFidel") = rowTmp("TotalLineaDespDesc") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100)
                        rowTmp("MontoDescuentoFidelUsd") = rowTmp("TotalLineaDespDescUsd") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100)
                        rowTmp("TotalLineaDespDescFidel") = rowTmp("TotalLineaDespDesc") - rowTmp("MontoDescuentoFidel")
                        rowTmp("TotalLineaDespDescFidelUsd") = rowTmp("TotalLineaDespDescUsd") - rowTmp("MontoDescuentoFidelUsd")
                        ' The list price comes from the article's own PrecioUsd at the current
                        ' rate, formatted to 2 decimals. It serves as a reference beside the combo
                        ' price actually charged.
                        rowTmp("PrecioDeLista") = FormatNumber(DatosArticulos.Tables(0).Rows(0)("PrecioUsd") * Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                        rowTmp("PrecioDeListaUsd") = DatosArticulos.Tables(0).Rows(0)("PrecioUsd")
                        rowTmp("PorcDescFormPago") = 0
                        rowTmp("MontoDescuentoFormPago") = 0
                        rowTmp("MontoDescuentoFormPagoUsd") = 0
                        rowTmp("TotalDespDescuentos") = rowTmp("TotalLineaDespDescFidel") - rowTmp("MontoDescuentoFormPago")
                        rowTmp("TotalDespDescuentosUsd") = rowTmp("TotalLineaDespDescFidelUsd") - rowTmp("MontoDescuentoFormPagoUsd")
                        rowTmp("Garantia") = DatosArticulos.Tables(0).Rows(0)("Garantia")
                        rowTmp("TiempoGarantia") = DatosArticulos.Tables(0).Rows(0)("TiempoGarantia")
                        ' An article that is not ArtInv is treated as a service, and the same test
                        ' sets AplicaISLR.
                        rowTmp("ArtServicio") = CBool(If(DatosArticulos.Tables(0).Rows(0)("ArtInv"), 0, 1))
                        rowTmp("AplicaISLR") = CBool(If(DatosArticulos.Tables(0).Rows(0)("ArtInv"), 0, 1))
                        rowTmp("CodRetISLR") = ""
                        rowTmp("AplicaRRMM") = DatosArticulos.Tables(0).Rows(0)("AplicaRRMM")
                        rowTmp("CodRetRRMM") = ""
                        rowTmp("Ubicacion") = ""
                        ' Service lines never require a location. Other lines follow
                        ' Almacen.UbicacionesActivas.
                        rowTmp("RequiereUbicacion") = If(rowTmp("ArtServicio"), False, Almacen.UbicacionesActivas)
                        DatosNotaEntrega.Tables("LINE").Rows.Add(rowTmp)
                        ' The new row's grid index is taken as the last grid row, and it is also
                        ' returned through UltimoIndiceArtcAgr.
                        IdxGrid = grd_articulos.Rows.Count - 1
                        UltimoIndiceArtcAgr = IdxGrid
                    Else
                        Dim ArrayFacturaDetalle As DataRow() = DatosNotaEntrega.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).
                                                                                 Rows(0)("CodArticulo") & "' And CodigoAlmacen = '" &
                                                                                 CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'")

                        For Each DtsRowTmp As DataRow In ArrayFacturaDetalle
                            ' The grid row is located by article, warehouse and combo code. If
                            ' none matches, First throws and the Catch reports the error.
                            Dim FilaGrid As DataGridViewRow = (From grdrow As DataGridViewRow In grd_articulos.Rows.OfType(Of DataGridViewRow)()
                                                               Where grdrow.Cells("CodArticulo").Value = DtsRowTmp("CodArticulo") And
                                                                           grdrow.Cells("CodigoAlmacen").Value = DtsRowTmp("CodigoAlmacen") And
                                                                           grdrow.Cells("CodigoCombo").Value = DtsRowTmp("CodCombo")
                                                               Select grdrow).ToArray().First()
                            IdxGrid = grd_articulos.Rows.IndexOf(FilaGrid)

                            If ArrayFacturaDetalle.First()("CodArticulo") = DatosArticulos.Tables(0).Rows(0)("CodArticulo") Then
                                Dim ValorPrecioUSD, ValorPrecioUSDIva, ValorCantidad, CantTotalPorUmArt As Decimal : ValorPrecioUSD = 0 : ValorPrecioUSDIva = 0 : ValorCantidad = 0 : CantTotalPorUmArt = 0
                                ' ValorPrecioUSD holds the local amount and ValorPrecioUSDIva
                                ' holds the USD amount, both before tax, whatever the names
                                ' suggest. Each is scaled by ArtFactorUM when added to the totals.
                                ValorPrecioUSD = Precio * Cantidad
                                ValorPrecioUSDIva = PrecioUSD * Cantidad
                                ' Quantities accumulate on the first matching row. Existing
                                ' Cantidad 2 plus 3 with Precio 10 and factor 1 gives Cantidad 5
                                ' and adds 30 to TotalLinea.
                                ValorCantidad = ArrayFacturaDetalle.First()("Cantidad") + Cantidad
                                CantTotalPorUmArt = ValorCantidad * ArrayFacturaDetalle.First()("ArtFactorUM")

                                ArrayFacturaDetalle.First()("Cantidad") = ValorCantidad
                                ArrayFacturaDetalle.First()("TotalLinea") += ValorPrecioUSD * ArrayFacturaDetalle.First()("ArtFactorUM")
                                ArrayFacturaDetalle.First()("TotalLineaUSD") += ValorPrecioUSDIva * ArrayFacturaDetalle.First()("ArtFactorUM")
                                ArrayFacturaDetalle.First()("TotalCantidadXUndMed") = ArrayFacturaDetalle.First()("Cantidad") * ArrayFacturaDetalle.First()("ArtFactorUM")

                                ' A zero rate accumulates Exento and zeroes both tax columns.
                                ' Otherwise Exento is zeroed, local tax accumulates, and USD tax
                                ' accumulates rounded to 2 decimals through FormatNumber.
                                If porcImp = 0 Then
                                    ArrayFacturaDetalle.First()("Exento") += Exento
                                    ArrayFacturaDetalle.First()("MontoImpuesto") = 0
                                    ArrayFacturaDetalle.First()("IVAUSD") = 0
                                Else
                                    ArrayFacturaDetalle.First()("Exento") = 0
                                    ArrayFacturaDetalle.First()("MontoImpuesto") += MontoIva
                                    ArrayFacturaDetalle.First()("IVAUSD") = FormatNumber(ArrayFacturaDetalle.First()("IVAUSD") + MontoIvaUSD, 2)
                                End If

                                ' The discount chain is rebuilt from the new totals with the
                                ' current loyalty percentages. The payment-method discount here
                                ' applies the row's PorcDescFormPago to TotalLineaDespDesc, not to
                                ' the post-loyalty total.
                                ArrayFacturaDetalle.First()("TotalLineaDespDesc") = ArrayFacturaDetalle.First()("TotalLinea") - ArrayFacturaDetalle.First()("MontoDescuento")
                                ArrayFacturaDetalle.First()("TotalLineaDespDescUsd") = ArrayFacturaDetalle.First()("TotalLineaUSD") - ArrayFacturaDetalle.First()("DescuentoUSD")
                                ArrayFacturaDetalle.First()("PorcDescFidel") = PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion
                                ArrayFacturaDetalle.First()("MontoDescuentoFidel") = ArrayFacturaDetalle.First()("TotalLineaDespDesc") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100)
                                ArrayFacturaDetalle.First()("MontoDescuentoFidelUsd") = ArrayFacturaDetalle.First()("TotalLineaDespDescUsd") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100)
                                ArrayFacturaDetalle.First()("TotalLineaDespDescFidel") = ArrayFacturaDetalle.First()("TotalLineaDespDesc") - ArrayFacturaDetalle.First()("MontoDescuentoFidel")
                                ArrayFacturaDetalle.First()("TotalLineaDespDescFidelUsd") = ArrayFacturaDetalle.First()("TotalLineaDespDescUsd") - ArrayFacturaDetalle.First()("MontoDescuentoFidelUsd")
                                ArrayFacturaDetalle.First()("MontoDescuentoFormPago") = ArrayFacturaDetalle.First()("TotalLineaDespDesc") * (ArrayFacturaDetalle.First()("PorcDescFormPago") / 100)
                                ArrayFacturaDetalle.First()("MontoDescuentoFormPagoUsd") = ArrayFacturaDetalle.First()("TotalLineaDespDescUsd") * (ArrayFacturaDetalle.First()("PorcDescFormPago") / 100)
                                ArrayFacturaDetalle.First()("TotalDespDescuentos") = ArrayFacturaDetalle.First()("TotalLineaDespDescFidel") - ArrayFacturaDetalle.First()("MontoDescuentoFormPago")
                                ArrayFacturaDetalle.First()("TotalDespDescuentosUsd") = ArrayFacturaDetalle.First()("TotalLineaDespDescFidelUsd") - ArrayFacturaDetalle.First()("MontoDescuentoFormPagoUsd")
                            End If
                        Next
                    End If

                    ' Peso and MontoPeso are form state that must be reset after a successful add.
                    ' CodigoAlmacen is ByVal, so clearing it affects only this call.
                    Peso = 0
                    MontoPeso = False
                    EsProductoAgr = False
                    CodigoAlmacen = ""
                    ' Totals are recomputed only after the table has changed, so the note's sums
                    ' include this line.
                    SumaNotaEntrega()
                    Txt_Barra.Text = ""
                    Txt_Barra.Focus()

                    ' Clears any selection left in the Descripcion column so the grid shows no
                    ' highlighted description cell.
                    For x As Integer = 0 To grd_articulos.RowCount - 1
                        If grd_articulos.Rows(x).Cells("Descripcion").Selected = True Then
                            grd_articulos.Rows(x).Cells("Descripcion").Selected = False
                        End If
                    Next
                Else
                    ' An empty result table is reported as no stock. Exit Sub here skips
                    ' PintarCeldasEspeciales and the final resets, and the combo header added
                    ' above remains in the table.
                    Call FrmMensaje_SoloAceptar.Show("Este producto no posee existencias.", "Información de sistema")
                    CodigoAlmacen = ""
                    EsProductoAgr = False
                    Txt_Barra.Text = ""
                    Txt_Barra.Focus()
                    Exit Sub
                End If
            Else
                ' A reply with no tables gets the same message and the same early exit.
                Call FrmMensaje_SoloAceptar.Show("Este producto no posee existencias.", "Información de sistema")
                CodigoAlmacen = ""
                EsProductoAgr = False
                Txt_Barra.Text = ""
                Txt_Barra.Focus()
                Exit Sub

            End If

            ' Runs for both the append and the merge paths, with the grid index chosen by each.
            Call PintarCeldasEspeciales(IdxGrid)
        Catch ex As Exception
            ' Any failure, including a failed First lookup, is shown to the user, and Txt_Barra is
            ' cleared. Rows already added before the failure stay in the table.
            Call FrmMensaje_SoloAceptar.Show(ex.Message, "Información de sistema")
            Txt_Barra.Text = ""
        End Try

        ' These resets also run after a caught exception, but not after any Exit Sub path.
        Peso = 0
        MontoPeso = False
    End Sub

End Class
