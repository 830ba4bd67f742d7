' Adds one combo component to the quotation's "LINE" table, first making sure the combo itself has
' a header line: a zero-priced row whose CodArticulo and CodBarra are the combo code and whose
' CodCombo is "COMBO". The component's data comes from a web service lookup by the current price
' list, and its USD price is converted at the current USD rate, taxed and written with the full
' discount chain, either as a new line tagged with the combo code or merged into a matching
' existing line. Shared form state steers the flow: EvaluarCombo decides whether a header is
' created, AumentaCantCombo whether an existing header's quantity grows, and QuitarComboAgregado
' undoes a header created by the same call when no component can follow. After a change
' SumaCotizacion recomputes the totals and the grid index of the touched line is handed back
' through UltimoIndiceArtcAgr.
Imports EVSAZA.Globales
Imports CrystalDecisions.CrystalReports.Engine
Imports KLK_ComponentesVisuales.TecladoNumerico
Imports CrystalDecisions.Shared
Imports TfhkaNet.IF.VE
Imports MimeKit
Imports MailKit.Net.Smtp
Imports MailKit

Partial Public Class Frm_Cotizacion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Codigo is the component article looked up in the price list, while CodigoCombo identifies
    ''' the combo header and tags the component. PrecioUsdCombo is the component's pre-tax USD unit
    ''' price inside the combo. Cantidad is a string and is converted implicitly wherever it is
    ''' multiplied or added.
    ''' </summary>
    Public Sub AgregarComboFactura(Codigo As String, PrecioUsdCombo As Decimal, CodigoAlmacen As String, Ubicacion As String, CodigoCombo As String, Cantidad As String, CodListaArtAlt As String, Optional ByRef UltimoIndiceArtcAgr As Integer = -1)
        Dim EsPorBarraNueva As Boolean
        Dim ArtSerializado As Boolean = False
        Dim ArtImei As Boolean = False
        Dim Cant As Integer = -1
        Dim Impuesto As String
        Dim PorcImpuesto As Decimal
        Dim MontoImpuesto As Decimal
        Dim MontoImpuestoUsd As Decimal
        Dim ExentoLocal As Decimal
        ' Holds the header row only when this call created it, so the "no stock" and error paths
        ' remove that header and leave any earlier one alone.
        Dim FilaComboAgregada As DataRow = Nothing

        ' Both rate checks run before the Try block, because every amount below is multiplied by
        ' the USD rate.
        If Me.txt_tasa.Text = "" Then
            Call FrmMensaje_SoloAceptar.Show("Debe indicar la tasa de cambio", "Información del Sistema")
            Me.txt_tasa.Focus()
            Exit Sub
        End If
        ' The text is converted for a numeric comparison here, so "0" and "0.00" are rejected
        ' alike.
        If Me.txt_tasa.Text = 0 Then
            Call FrmMensaje_SoloAceptar.Show("Debe indicar la tasa de cambio", "Información del Sistema")
            Me.txt_tasa.Focus()
            Exit Sub
        End If


        Try

            ' The scan can only clear EvaluarCombo, never set it; it is set back to True
            ' elsewhere, for example by QuitarComboAgregado. A header is therefore created only
            ' when the flag is already True and no line yet carries the combo code as its barcode.
            For i As Integer = 0 To DatosCotizacion.Tables("LINE").Rows.Count - 1
                If DatosCotizacion.Tables("LINE").Rows(i)("CodBarra") = CodigoCombo Then

                    EvaluarCombo = False
                End If
            Next

            If EvaluarCombo = True Then
                ' Count + 1 must stay below the limit. For example, with a limit of 10 and 9
                ' lines, 9 + 1 = 10 triggers the message and nothing is added.
                If UCase(ConfigCaja.ModeloImpresora) = UCase("FormaLibre") And DatosCotizacion.Tables("LINE").Rows.Count + 1 >= ConfigPOS.CantidadArticulosFormaLibre Then
                    Call FrmMensaje_SoloAceptar.Show("Ha alcanzado el limite de artículos para el modelo de impresora actual", "Información de sistema")
                    Exit Sub
                Else
                    Dim _Filanew As DataRow
                    _Filanew = DatosCotizacion.Tables("LINE").NewRow
                    _Filanew("NumFactura") = Lbl_Ncotizacion.Text
                    ' Line numbers are 1-based and follow the table's current row count.
                    _Filanew("NumLineas") = DatosCotizacion.Tables("LINE").Rows.Count + 1
                    _Filanew("CodArticulo") = CodigoCombo
                    _Filanew("Descripcion") = GNombreCombo
                    ' The header carries quantity 1, zero amounts and the exempt tax code. The
                    ' money for the combo is held only on the component lines.
                    _Filanew("Cantidad") = 1
                    _Filanew("Precio") = 0
                    _Filanew("PorcDescuento") = 0
                    _Filanew("MontoDescuento") = 0
                    _Filanew("TotalLinea") = 0
                    _Filanew("Exento") = 0
                    _Filanew("CodigoAlmacen") = CodigoAlmacen
                    _Filanew("CodBarra") = CodigoCombo
                    _Filanew("MontoImpuesto") = 0
                    _Filanew("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_E
                    _Filanew("CodCaja") = ConfigCaja.CodCaja
                    _Filanew("CodApertura") = CodApertura
                    _Filanew("Orden") = Orden
                    _Filanew("PorcImpuesto") = 0
                    _Filanew("Devolucion") = 0
                    _Filanew("NumNotaCredito") = ""
                    _Filanew("FechaFactura") = Date.Today
                    _Filanew("CodTecnico") = 0
                    _Filanew("NomTecnico") = ""
                    _Filanew("TipoFacturacion") = ""
                    _Filanew("PrecioUsd") = 0
                    _Filanew("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
                    _Filanew("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
                    _Filanew("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
                    _Filanew("TienePromocion") = ""
                    _Filanew("CodPromocion") = ""
                    _Filanew("ModPromocion") = 0
                    _Filanew("PorcDescPro") = GPorcDescPro
                    _Filanew("CantidadLlevar") = GCantidadLlevar
                    _Filanew("CantidadPagar") = GCantidadPagar
                    _Filanew("CantidadMaximaExistencia") = GCantidadMaximaExistencia
                    _Filanew("TotalLineaUSD") = 0
                    _Filanew("IvaUSD") = 0
                    _Filanew("DescuentoUSD") = 0
                    _Filanew("Serial") = ""
                    _Filanew("Imei") = ""
                    _Filanew("CostoBs") = 0
                    _Filanew("CostoUsd") = 0
                    _Filanew("ArtSerializado") = False
                    _Filanew("ArtIMEI") = False
                    ' The literal "COMBO" is what the AumentaCantCombo branch uses to find this
                    ' header again.
                    _Filanew("CodCombo") = "COMBO"
                    _Filanew("AutorizaDesc") = ""
                    _Filanew("AutorizaCambioPrecio") = ""
                    _Filanew("ArtMedible") = False
                    _Filanew("ArtUMVenta") = "PZA"
                    _Filanew("ArtFactorUM") = 1
                    _Filanew("CodigoListaPrecio") = GCodListaPrecioActual
                    _Filanew("CodVendedorPOS") = If(IsDBNull(Txt_Vendedor.Tag), "-1", Txt_Vendedor.Tag)
                    _Filanew("AplicoDescuentoEspecial") = False
                    _Filanew("PrecioUnt") = 0
                    _Filanew("PrecioUntUSD") = 0
                    _Filanew("CodListaArtAlt") = ""
                    _Filanew("TotalCantidadXUndMed") = 1
                    _Filanew("Precio_UM") = 0
                    _Filanew("PrecioUsd_UM") = 0
                    _Filanew("PrecioUnt_UM") = 0
                    _Filanew("PrecioUntUSD_UM") = 0
                    _Filanew("ArtPorLotes") = False
                    ' Every derived amount on the header works out to zero, but it is written the
                    ' same way as on a real line so every column in the discount chain has a
                    ' value.
                    _Filanew("TotalLineaDespDesc") = _Filanew("TotalLinea") - _Filanew("MontoDescuento")
                    _Filanew("TotalLineaDespDescUsd") = _Filanew("TotalLineaUSD") - _Filanew("DescuentoUSD")
                    ' The fidelity percentage is the sum of the client's base and additional
                    ' fidelity discounts.
                    _Filanew("PorcDescFidel") = PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion
                    _Filanew("MontoDescuentoFidel") = (_Filanew("TotalLineaDespDesc") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100))
                    _Filanew("MontoDescuentoFidelUsd") = (_Filanew("TotalLineaDespDescUsd") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100))
                    _Filanew("TotalLineaDespDescFidel") = _Filanew("TotalLineaDespDesc") - _Filanew("MontoDescuentoFidel")
                    _Filanew("TotalLineaDespDescFidelUsd") = _Filanew("TotalLineaDespDescUsd") - _Filanew("MontoDescuentoFidelUsd")
                    _Filanew("PrecioDeLista") = 0
                    _Filanew("PrecioDeListaUsd") = 0
                    _Filanew("PorcDescFormPago") = 0
                    _Filanew("MontoDescuentoFormPago") = 0
                    _Filanew("MontoDescuentoFormPagoUsd") = 0
                    _Filanew("TotalDespDescuentos") = _Filanew("TotalLineaDespDescFidel") - _Filanew("MontoDescuentoFormPago")
                    _Filanew("TotalDespDescuentosUsd") = _Filanew("TotalLineaDespDescFidelUsd") - _Filanew("MontoDescuentoFormPagoUsd")
                    _Filanew("Garantia") = False
                    _Filanew("TiempoGarantia") = ""
                    _Filanew("ArtServicio") = False
                    _Filanew("AplicaISLR") = False
                    _Filanew("CodRetISLR") = ""
                    _Filanew("AplicaRRMM") = False
                    _Filanew("CodRetRRMM") = ""
                    DatosCotizacion.Tables("LINE").Rows.Add(_Filanew)
                    FilaComboAgregada = _Filanew
                    ' Cleared so that later calls for the same combo take the quantity-increase
                    ' branch rather than adding a second header.
                    EvaluarCombo = False

                End If
            Else

                ' Raises the existing header's quantity by one. It matches on both the combo code
                ' and the "COMBO" marker so that component lines are never picked.
                If AumentaCantCombo = True Then

                    Dim rowdata As DataRow() = DatosCotizacion.Tables("LINE").Select("CodArticulo = '" & CodigoCombo & "' and CodCombo = 'COMBO'")

                    rowdata.First()("Cantidad") += 1
                    ' The unit-of-measure quantity is rebuilt from the new count times the stored
                    ' factor, which is 1 on headers.
                    rowdata.First()("TotalCantidadXUndMed") = rowdata.First()("Cantidad") * rowdata.First()("ArtFactorUM")

                End If



            End If


            ' By this point the combo header row has already been added, or its quantity raised.
            ' The "no stock" exits below remove a header row added by this call.
            DatosArticulos = Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, GCodListaPrecioActual)


            ' The lookup must return at least one table with at least one row; otherwise the "no
            ' stock" path runs. Only the first row is used.
            If DatosArticulos.Tables.Count > 0 Then
                If DatosArticulos.Tables(0).Rows.Count > 0 Then

                    ' When sales by unit of measure are off, the factor is forced to 1 on the
                    ' fetched row, so every product by FactorUM below leaves the amount unchanged.
                    If ConfigPOS.VentaPorUndMed = False Then
                        DatosArticulos.Tables(0).Rows(0)("FactorUM") = 1
                    End If
                    ExentoLocal = 0
                    MontoImpuesto = 0
                    MontoImpuestoUsd = 0
                    Dim PrecioAplicaUsd As Decimal = 0
                    Dim PrecioUsdIVA As Decimal = 0
                    Dim PrecioConIVAUsd_BS As Decimal = 0

                    ' Despite the name, this is the pre-tax unit price in local currency. For
                    ' example, 10 USD at a rate of 36 gives 360.
                    PrecioAplicaUsd = (PrecioUsdCombo * ConfigPOS.TasaCambio.TasaUsd)

                    ' This is the pre-tax USD price; tax is computed separately below.
                    PrecioUsdIVA = PrecioUsdCombo
                    ' The price goes either all to the exempt amount or all to the taxed amounts.
                    ' With 10 USD, a rate of 36, factor 1, quantity 2 and 16%, MontoImpuestoUsd =
                    ' 3.2 and MontoImpuesto = 115.2.
                    If DatosArticulos.Tables(0).Rows(0)("PorcImpuesto") = 0 Then
                        ExentoLocal = ((PrecioAplicaUsd * DatosArticulos.Tables(0).Rows(0)("FactorUM")) * Cantidad)
                    Else
                        MontoImpuestoUsd = (((PrecioUsdIVA * DatosArticulos.Tables(0).Rows(0)("FactorUM")) * Cantidad) * (DatosArticulos.Tables(0).Rows(0)("PorcImpuesto") / 100))
                        MontoImpuesto = (((PrecioAplicaUsd * DatosArticulos.Tables(0).Rows(0)("FactorUM")) * Cantidad) * (DatosArticulos.Tables(0).Rows(0)("PorcImpuesto") / 100))
                    End If
                    Impuesto = DatosArticulos.Tables(0).Rows(0)("Impuesto")
                    PorcImpuesto = DatosArticulos.Tables(0).Rows(0)("PorcImpuesto")

                    ' The USD unit price including tax. For example, 10 + 10 × 0.16 = 11.6.
                    PrecioConIVAUsd_BS = PrecioUsdCombo + (PrecioUsdCombo * (PorcImpuesto / 100))

                    ' Only articles whose Pesable value is not "NO" go through the rounding
                    ' adjustment. Here that means a 2-decimal Picardecimales result plus 0.01
                    ' whenever IsRedondearMonto accepts the amount.
                    If UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO" Then

                    Else
                        If IsRedondearMonto(PrecioConIVAUsd_BS) Then
                            PrecioConIVAUsd_BS = Picardecimales(PrecioConIVAUsd_BS, 2)
                            PrecioConIVAUsd_BS += 0.01
                        End If
                    End If

                    ' Every path passes the taxed USD price through Picardecimales with 7 decimals
                    ' before it is converted to local currency.
                    PrecioConIVAUsd_BS = Picardecimales(PrecioConIVAUsd_BS, 7)


                    ' Taxed unit price in local currency. For example, 11.6 × 36 = 417.6.
                    Dim TotalUds As Decimal = PrecioConIVAUsd_BS * ConfigPOS.TasaCambio.TasaUsd

                    ' VerificaAgregarNuevaLinea decides between a new component line (True) and
                    ' merging into an existing line for the same article, warehouse and combo
                    ' (False).
                    If VerificaAgregarNuevaLinea(DatosArticulos, ArtSerializado, ArtImei, CodigoAlmacen, CodigoCombo, "", "") Then
                        ' Each new component row is checked too, as the header check above counts
                        ' only the header and the first component.
                        If UCase(ConfigCaja.ModeloImpresora) = UCase("FormaLibre") And DatosCotizacion.Tables("LINE").Rows.Count >= ConfigPOS.CantidadArticulosFormaLibre Then
                            Call FrmMensaje_SoloAceptar.Show("Ha alcanzado el limite de artículos para el modelo de impresora actual", "Información de sistema")
                            Exit Sub
                        End If
                        Dim _Filanew As DataRow
                        _Filanew = DatosCotizacion.Tables("LINE").NewRow

                        _Filanew("NumFactura") = Lbl_Ncotizacion.Text
                        _Filanew("NumLineas") = DatosCotizacion.Tables("LINE").Rows.Count + 1
                        _Filanew("CodArticulo") = DatosArticulos.Tables(0).Rows(0)("CodArticulo")
                        _Filanew("Descripcion") = DatosArticulos.Tables(0).Rows(0)("NomArticulo")
                        _Filanew("Cantidad") = Cantidad
                        ' Precio and TotalLinea are pre-tax local amounts scaled by the unit
                        ' factor. For example, 360 × 1 × 2 = 720.
                        _Filanew("Precio") = (PrecioAplicaUsd * DatosArticulos.Tables(0).Rows(0)("FactorUM"))
                        _Filanew("PorcDescuento") = 0
                        _Filanew("MontoDescuento") = 0
                        _Filanew("TotalLinea") = ((PrecioAplicaUsd * DatosArticulos.Tables(0).Rows(0)("FactorUM")) * Cantidad)
                        _Filanew("Exento") = ExentoLocal
                        _Filanew("CodigoAlmacen") = CodigoAlmacen
                        _Filanew("CodBarra") = DatosArticulos.Tables(0).Rows(0)("CodBarra")
                        _Filanew("MontoImpuesto") = MontoImpuesto
                        _Filanew("CodImpuesto") = Impuesto
                        _Filanew("CodCaja") = ConfigCaja.CodCaja
                        _Filanew("CodApertura") = CodApertura
                        _Filanew("Orden") = Orden
                        _Filanew("PorcImpuesto") = PorcImpuesto
                        _Filanew("Devolucion") = 0
                        _Filanew("NumNotaCredito") = ""
                        _Filanew("FechaFactura") = Date.Today
                        _Filanew("CodTecnico") = 0
                        _Filanew("NomTecnico") = ""
                        _Filanew("TipoFacturacion") = ""
                        ' The USD columns mirror the local ones at the pre-tax USD price. For
                        ' example, TotalLineaUSD = 10 × 1 × 2 = 20.
                        _Filanew("PrecioUsd") = (PrecioUsdIVA * DatosArticulos.Tables(0).Rows(0)("FactorUM"))
                        _Filanew("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
                        _Filanew("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
                        _Filanew("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
                        _Filanew("TienePromocion") = ""
                        _Filanew("CodPromocion") = ""
                        _Filanew("ModPromocion") = 0
                        _Filanew("PorcDescPro") = GPorcDescPro
                        _Filanew("CantidadLlevar") = GCantidadLlevar
                        _Filanew("CantidadPagar") = GCantidadPagar
                        _Filanew("CantidadMaximaExistencia") = GCantidadMaximaExistencia
                        _Filanew("TotalLineaUSD") = ((PrecioUsdIVA * DatosArticulos.Tables(0).Rows(0)("FactorUM")) * Cantidad)
                        _Filanew("IvaUSD") = MontoImpuestoUsd
                        _Filanew("DescuentoUSD") = 0
                        _Filanew("Serial") = ""
                        _Filanew("Imei") = ""
                        _Filanew("CostoBs") = 0
                        _Filanew("CostoUsd") = 0
                        ' The serial and IMEI flags are kept only for articles whose Pesable value
                        ' is "NO". Otherwise the line is marked medible instead.
                        _Filanew("ArtSerializado") = If(UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO", ArtSerializado, False)
                        _Filanew("ArtIMEI") = If(UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO", ArtImei, False)
                        ' This tag links the component to its header line, and the merge branch
                        ' filters on it.
                        _Filanew("CodCombo") = CodigoCombo
                        _Filanew("AutorizaDesc") = ""
                        _Filanew("AutorizaCambioPrecio") = ""
                        _Filanew("ArtMedible") = If(UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO", False, True)
                        _Filanew("ArtUMVenta") = DatosArticulos.Tables(0).Rows(0)("UMVenta")
                        _Filanew("ArtFactorUM") = DatosArticulos.Tables(0).Rows(0)("FactorUM")
                        _Filanew("CodigoListaPrecio") = DatosArticulos.Tables(0).Rows(0)("CodigoListaPrecio")
                        _Filanew("CodVendedorPOS") = If(IsDBNull(Txt_Vendedor.Tag), "-1", Txt_Vendedor.Tag)
                        _Filanew("AplicoDescuentoEspecial") = False
                        ' The PrecioUnt columns hold taxed unit prices scaled by the factor, while
                        ' the _UM columns below hold the same prices per single unit of measure.
                        _Filanew("PrecioUnt") = (TotalUds * DatosArticulos.Tables(0).Rows(0)("FactorUM"))
                        _Filanew("PrecioUntUSD") = (PrecioConIVAUsd_BS * DatosArticulos.Tables(0).Rows(0)("FactorUM"))
                        _Filanew("CodListaArtAlt") = CodListaArtAlt
                        _Filanew("TotalCantidadXUndMed") = (Cantidad * DatosArticulos.Tables(0).Rows(0)("FactorUM"))
                        _Filanew("Precio_UM") = PrecioAplicaUsd
                        _Filanew("PrecioUsd_UM") = PrecioUsdIVA
                        _Filanew("PrecioUnt_UM") = TotalUds
                        _Filanew("PrecioUntUSD_UM") = PrecioConIVAUsd_BS
                        _Filanew("ArtPorLotes") = DatosArticulos.Tables(0).Rows(0)("Perecedero")
                        ' The discount chain runs line total minus the line discount, then minus
                        ' the fidelity discount, then minus the payment-form discount. For
                        ' example, 720 with 5% fidelity gives 720 − 36 = 684, and with no
                        ' payment-form discount 684 is the final total.
                        _Filanew("TotalLineaDespDesc") = _Filanew("TotalLinea") - _Filanew("MontoDescuento")
                        _Filanew("TotalLineaDespDescUsd") = _Filanew("TotalLineaUSD") - _Filanew("DescuentoUSD")
                        _Filanew("PorcDescFidel") = PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion
                        _Filanew("MontoDescuentoFidel") = (_Filanew("TotalLineaDespDesc") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100))
                        _Filanew("MontoDescuentoFidelUsd") = (_Filanew("TotalLineaDespDescUsd") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100))
                        _Filanew("TotalLineaDespDescFidel") = _Filanew("TotalLineaDespDesc") - _Filanew("MontoDescuentoFidel")
                        _Filanew("TotalLineaDespDescFidelUsd") = _Filanew("TotalLineaDespDescUsd") - _Filanew("MontoDescuentoFidelUsd")
                        ' The list price is the article's own USD list price, not the combo price,
                        ' converted at the current rate and formatted to 2 decimals.
                        _Filanew("PrecioDeLista") = FormatNumber(DatosArticulos.Tables(0).Rows(0)("PrecioUsd") * ConfigPOS.TasaCambio.TasaUsd, 2)
                        _Filanew("PrecioDeListaUsd") = DatosArticulos.Tables(0).Rows(0)("PrecioUsd")
                        _Filanew("PorcDescFormPago") = 0
                        _Filanew("MontoDescuentoFormPago") = 0
                        _Filanew("MontoDescuentoFormPagoUsd") = 0
                        _Filanew("TotalDespDescuentos") = _Filanew("TotalLineaDespDescFidel") - _Filanew("MontoDescuentoFormPago")
                        _Filanew("TotalDespDescuentosUsd") = _Filanew("TotalLineaDespDescFidelUsd") - _Filanew("MontoDescuentoFormPagoUsd")
                        _Filanew("Garantia") = DatosArticulos.Tables(0).Rows(0)("Garantia")
                        _Filanew("TiempoGarantia") = DatosArticulos.Tables(0).Rows(0)("TiempoGarantia")
                        ' Both flags are True exactly when the article's ArtInv value is False.
                        _Filanew("ArtServicio") = If(DatosArticulos.Tables(0).Rows(0)("ArtInv"), False, True)
                        _Filanew("AplicaISLR") = If(DatosArticulos.Tables(0).Rows(0)("ArtInv"), False, True)
                        _Filanew("CodRetISLR") = ""
                        _Filanew("AplicaRRMM") = DatosArticulos.Tables(0).Rows(0)("AplicaRRMM")
                        _Filanew("CodRetRRMM") = ""
                        DatosCotizacion.Tables("LINE").Rows.Add(_Filanew)

                        ' Cant becomes the index of the grid's last row. It is returned through
                        ' UltimoIndiceArtcAgr and passed to PintarCeldasEspeciales. Because it is
                        ' no longer -1, the error handler keeps the header.
                        Cant = Grd_Articulos.Rows.Count - 1
                        UltimoIndiceArtcAgr = Cant

                    Else

                        ' Finds the existing line for this article, warehouse and combo that the
                        ' new quantity will be merged into.
                        Dim gdd() As DataRow = DatosCotizacion.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0)("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'")

                        For Each Filita In gdd
                            ' Locates the grid row whose CodArticulo is the combo code, which is
                            ' the header, and takes its index. First() throws if no such grid row
                            ' exists, which sends control to the Catch block.
                            Dim rowdata As DataGridViewRow = (From grdrow As DataGridViewRow In Grd_Articulos.Rows.OfType(Of DataGridViewRow)() Where grdrow.Cells("CodArticulo").Value = CodigoCombo Select grdrow).ToArray.First()
                            Cant = Grd_Articulos.Rows.IndexOf(rowdata)

                            ' Every update in this loop is applied to the first matching line.
                            If gdd.First()("CodArticulo") = DatosArticulos.Tables(0).Rows(0)("CodArticulo") Then

                                Dim TotalUnt As Decimal = 0
                                Dim TotalUntUsd As Decimal = 0
                                Dim CantXUm As Decimal = 0
                                Dim MontoImpuestoLocal As Decimal = 0

                                ' The added amounts are built from this call's prices and are
                                ' scaled by the factor stored on the existing line, not the
                                ' freshly fetched one.
                                TotalUnt = (PrecioAplicaUsd * Cantidad)
                                TotalUntUsd = (PrecioUsdIVA * Cantidad)
                                CantXUm = (gdd.First()("Cantidad") + Cantidad)
                                MontoImpuestoLocal = (CantXUm * gdd.First()("ArtFactorUM"))

                                gdd.First()("Cantidad") = CantXUm
                                gdd.First()("TotalLinea") += (TotalUnt * gdd.First()("ArtFactorUM"))
                                gdd.First()("TotalLineaUSD") += (TotalUntUsd * gdd.First()("ArtFactorUM"))
                                gdd.First()("TotalCantidadXUndMed") = gdd.First()("Cantidad") * gdd.First()("ArtFactorUM")
                                ' For exempt articles, only Exento grows and both tax columns are
                                ' zeroed. For taxed articles, Exento is zeroed and both tax
                                ' columns grow, with the USD tax re-rounded to 2 decimals on each
                                ' merge.
                                If PorcImpuesto = 0 Then
                                    gdd.First()("Exento") += ExentoLocal
                                    gdd.First()("MontoImpuesto") = 0
                                    gdd.First()("IVAUSD") = 0
                                Else
                                    gdd.First()("Exento") = 0
                                    gdd.First()("MontoImpuesto") += MontoImpuesto
                                    gdd.First()("IVAUSD") = FormatNumber((gdd.First()("IVAUSD") + MontoImpuestoUsd), 2)

                                End If

                                ' The discount chain is recomputed from the new totals so that it
                                ' matches the larger quantity.
                                gdd.First()("TotalLineaDespDesc") = gdd.First()("TotalLinea") - gdd.First()("MontoDescuento")
                                gdd.First()("TotalLineaDespDescUsd") = gdd.First()("TotalLineaUSD") - gdd.First()("DescuentoUSD")
                                gdd.First()("PorcDescFidel") = PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion
                                gdd.First()("MontoDescuentoFidel") = (gdd.First()("TotalLineaDespDesc") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100))
                                gdd.First()("MontoDescuentoFidelUsd") = (gdd.First()("TotalLineaDespDescUsd") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100))
                                gdd.First()("TotalLineaDespDescFidel") = gdd.First()("TotalLineaDespDesc") - gdd.First()("MontoDescuentoFidel")
                                gdd.First()("TotalLineaDespDescFidelUsd") = gdd.First()("TotalLineaDespDescUsd") - gdd.First()("MontoDescuentoFidelUsd")

                                ' The payment-form discount keeps the line's existing percentage
                                ' and is applied to the total after the line discount, before the
                                ' fidelity discount.
                                gdd.First()("MontoDescuentoFormPago") = gdd.First()("TotalLineaDespDesc") * (gdd.First()("PorcDescFormPago") / 100)
                                gdd.First()("MontoDescuentoFormPagoUsd") = gdd.First()("TotalLineaDespDescUsd") * (gdd.First()("PorcDescFormPago") / 100)
                                gdd.First()("TotalDespDescuentos") = gdd.First()("TotalLineaDespDescFidel") - gdd.First()("MontoDescuentoFormPago")
                                gdd.First()("TotalDespDescuentosUsd") = gdd.First()("TotalLineaDespDescFidelUsd") - gdd.First()("MontoDescuentoFormPagoUsd")
                            End If
                        Next


                    End If 'FIN IF VerificaAgregarNuevaLinea(DatosArticulos)

                    ' Resets the shared weighing state so that the next scan starts without a
                    ' pending weight.
                    Peso = 0
                    MontoPeso = False
                    EsPorBarraNueva = False

                    ' CodigoAlmacen is a ByVal parameter, so clearing it affects only this call.
                    CodigoAlmacen = ""

                    ' SumaCotizacion recomputes the quotation totals from the changed lines. Then
                    ' the barcode box is cleared and focused for the next scan.
                    Call SumaCotizacion()

                    Me.txt_barra.Text = ""
                    Me.txt_barra.Focus()

                    ' Deselects every Descripcion cell so that no line appears selected after the
                    ' insert.
                    For i As Integer = 0 To Me.Grd_Articulos.RowCount - 1
                        If Grd_Articulos.Rows(i).Cells("Descripcion").Selected = True Then
                            Grd_Articulos.Rows(i).Cells("Descripcion").Selected = False
                        End If
                    Next
                Else
                    ' An article with no price-list row is treated as having no stock.
                    Call FrmMensaje_SoloAceptar.Show("Este producto no posee existencias.", "Información de sistema")
                    ' Removes the header only if this same call created it. QuitarComboAgregado
                    ' also sets EvaluarCombo back to True.
                    QuitarComboAgregado(FilaComboAgregada)
                    CodigoAlmacen = ""
                    EsPorBarraNueva = False

                    Me.txt_barra.Text = ""
                    Me.txt_barra.Focus()
                    Exit Sub
                End If 'FIN  If DatosArticulos.Tables(0).Rows.Count > 0 Then
            Else
                ' The lookup returned no tables at all, which is handled the same way as an empty
                ' result.
                Call FrmMensaje_SoloAceptar.Show("Este producto no posee existencias.", "Información de sistema")
                QuitarComboAgregado(FilaComboAgregada)
                CodigoAlmacen = ""
                EsPorBarraNueva = False

                Me.txt_barra.Text = ""
                Me.txt_barra.Focus()
                Exit Sub
            End If 'FIN  If DatosArticulos.Tables.Count > 0 Then

            ' Cant is the grid index found in whichever branch ran, and it stays -1 if the merge
            ' branch matched no line.
            Call PintarCeldasEspeciales(Cant)

        Catch ex As Exception
            ' Cant is still -1 when the failure came before any component line was added or
            ' located, so the header created by this call is removed. The totals are then
            ' recomputed in any case.
            If Cant = -1 Then QuitarComboAgregado(FilaComboAgregada)
            Call FrmMensaje_SoloAceptar.Show(ex.Message, "Información de sistema")
            Call SumaCotizacion()
            Me.txt_barra.Text = ""
        End Try

        ' These run after both normal completion and a caught error, but not after the early Exit
        ' Sub paths.
        Peso = 0
        MontoPeso = False
    End Sub

    ''' <summary>
    ''' Does nothing when Fila is Nothing, that is, when the caller created no header. Otherwise it
    ''' removes the header and sets EvaluarCombo to True, so the next call for the combo builds a
    ''' new header.
    ''' </summary>
    Private Sub QuitarComboAgregado(Fila As DataRow)
        If Fila IsNot Nothing Then
            DatosCotizacion.Tables("LINE").Rows.Remove(Fila)
            EvaluarCombo = True
        End If
    End Sub
End Class
