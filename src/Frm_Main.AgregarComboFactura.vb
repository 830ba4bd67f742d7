' Adds one component article of a combo to the invoice line table DatosFactura "LINE". When the
' combo has no header line yet, it first inserts a zero-priced header row marked with CodCombo
' "COMBO". Otherwise it can add 1 to that header's quantity. It then fetches the component by code
' and current price list through Ws. The component's Bs and USD amounts come from the combo's USD
' price, not the article's own price. The component is either appended as a new row tied to the
' header by CodCombo, or its quantity and amounts are added to the matching existing row. Shared
' form state steers the flow: EvaluarCombo gates header creation, AumentaCantCombo gates the
' header increment, and Peso and MontoPeso are reset. On success it calls SumaFactura, stores a
' copy of DatosFactura in ValidaExistencia1 and passes the touched grid row index to
' PintarCeldasEspeciales.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports EVSAZA.DataSetLoyalty
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.PowerPacks
Imports EVSAZA.ConstantesGlobales
Imports KLK_ComponentesVisuales
Imports Newtonsoft.Json
Imports TfhkaNet.Enums
Imports Newtonsoft.Json.Linq
Imports InterConectadosLib
Imports System.ComponentModel.Design
Imports GReaderApi
Imports UHFReader188CSharp

Partial Public Class Frm_Main
    ''' <summary>
    ''' Codigo is the component looked up in the price list, and PrecioUsdCombo is the USD unit
    ''' price the component gets inside the combo. Cantidad is a String that VB converts implicitly
    ''' wherever it is multiplied or added. UltimoIndiceArtcAgr is set to the grid index only when a
    ''' new component row is appended; when amounts merge into an existing row it keeps the caller's
    ''' value.
    ''' </summary>
    Public Sub AgregarComboFactura(Codigo As String, PrecioUsdCombo As Decimal, CodigoAlmacen As String, Ubicacion As String, CodigoCombo As String, Cantidad As String, CodListaArtAlt As String, Optional ByRef UltimoIndiceArtcAgr As Integer = -1)

        Dim Limpiar As Boolean
        ' The values these two flags hold after VerificaAgregarNuevaLinea become ArtSerializado
        ' and ArtIMEI on a new non-weighable component row.
        Dim AgregarItem As Boolean = False
        Dim ExisteSerial As Boolean = False

        ' The empty check must come first, because CDbl("") throws an InvalidCastException before
        ' any zero test could run.
        If txt_tasa.Text = "" Then
            FrmMensaje_SoloAceptar.Show("Debe indicar la tasa de cambio", "Información del Sistema")
            txt_tasa.Focus()
        Else
            ' A rate of zero is rejected like an empty one. In both cases nothing is added and
            ' focus returns to the rate box.
            If CDbl(txt_tasa.Text) = 0 Then
                FrmMensaje_SoloAceptar.Show("Debe indicar la tasa de cambio", "Información del Sistema")
                txt_tasa.Focus()
            Else

                Try
                    ' Indice is passed to PintarCeldasEspeciales at the end. It is replaced in
                    ' both the append and the merge branch.
                    Dim Indice As Integer = -1
                    ' Every line is scanned for a barcode equal to the combo code. The header
                    ' stores CodigoCombo as its CodBarra, so a match means the header already
                    ' exists, and EvaluarCombo is cleared to avoid a second header.
                    For I As Integer = 0 To DatosFactura.Tables("LINE").Rows.Count - 1

                        If DatosFactura.Tables("LINE").Rows(I).Item("CodBarra") = CodigoCombo Then
                            EvaluarCombo = False
                        End If

                    Next
                    ' EvaluarCombo is a form-level flag set outside this method. The loop above
                    ' can only clear it, never set it.
                    If EvaluarCombo = True Then

                        ' The FormaLibre line limit is skipped for delivery notes. It must leave
                        ' room for the header and its first component.
                        If UCase(ConfigCaja.ModeloImpresora) = UCase("FormaLibre") And Chk_NotaEntrega.Checked = False And DatosFactura.Tables("LINE").Rows.Count + 1 >= ConfigPOS.CantidadArticulosFormaLibre Then
                            ' Leaving here happens before any row is added, and it also skips the
                            ' Peso and MontoPeso resets at the end.
                            FrmMensaje_SoloAceptar.Show("Ha alcanzado el limite de artículos para el modelo de impresora actual", "Información de sistema")
                            Exit Sub
                        End If

                        ' The header row carries no money: price, totals and taxes are zero, and
                        ' it uses the exempt tax code CodImp_E. CodArticulo and CodBarra both hold
                        ' CodigoCombo, and CodCombo holds the literal "COMBO", which later Select
                        ' filters use to find it.
                        Dim NewRow As DataRow = DatosFactura.Tables("LINE").NewRow

                        NewRow("NumFactura") = Lbl_NroFactura.Text
                        ' NumLineas is 1-based and counted before the add. With 3 existing lines,
                        ' the header gets 4.
                        NewRow("NumLineas") = CInt(DatosFactura.Tables("LINE").Rows.Count + 1)
                        NewRow("CodArticulo") = CodigoCombo
                        NewRow("Descripcion") = GNombreCombo
                        NewRow("Cantidad") = 1
                        NewRow("Precio") = 0
                        NewRow("PorcDescuento") = 0
                        NewRow("MontoDescuento") = 0
                        NewRow("TotalLinea") = 0
                        NewRow("Exento") = 0
                        NewRow("CodigoAlmacen") = CodigoAlmacen
                        NewRow("CodBarra") = CodigoCombo
                        NewRow("MontoImpuesto") = 0
                        NewRow("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_E
                        NewRow("CodCaja") = ConfigCaja.CodCaja
                        NewRow("CodApertura") = CodApertura
                        NewRow("Orden") = Orden
                        NewRow("PorcImpuesto") = 0
                        NewRow("Devolucion") = 0
                        NewRow("NumNotaCredito") = ""
                        NewRow("FechaFactura") = Date.Today
                        NewRow("CodTecnico") = 0
                        NewRow("NomTecnico") = ""
                        NewRow("TipoFacturacion") = ""
                        NewRow("PrecioUsd") = 0
                        NewRow("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
                        NewRow("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
                        NewRow("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
                        NewRow("TienePromocion") = ""
                        NewRow("CodPromocion") = ""
                        NewRow("ModPromocion") = 0
                        NewRow("PorcDescPro") = GPorcDescPro
                        NewRow("CantidadLlevar") = GCantidadLlevar
                        NewRow("CantidadPagar") = GCantidadPagar
                        NewRow("CantidadMaximaExistencia") = GCantidadMaximaExistencia
                        NewRow("TotalLineaUSD") = 0
                        NewRow("IvaUSD") = 0
                        NewRow("DescuentoUSD") = 0
                        NewRow("Serial") = ""
                        NewRow("Imei") = ""
                        NewRow("CostoBs") = 0
                        NewRow("CostoUsd") = 0
                        NewRow("ArtSerializado") = False
                        NewRow("ArtIMEI") = False
                        NewRow("CodCombo") = "COMBO"
                        NewRow("AutorizaDesc") = ""
                        NewRow("AutorizaCambioPrecio") = ""
                        NewRow("ArtMedible") = False
                        NewRow("ArtUMVenta") = "PZA"
                        NewRow("ArtFactorUM") = 1
                        NewRow("CodigoListaPrecio") = GCodListaPrecioActual
                        ' A DBNull vendor tag is stored as "-1".
                        NewRow("CodVendedorPOS") = If(IsDBNull(Txt_Vendedor.Tag), "-1", Txt_Vendedor.Tag)
                        NewRow("AplicoDescuentoEspecial") = False
                        NewRow("PrecioUnt") = 0
                        NewRow("PrecioUntUSD") = 0
                        NewRow("CodListaArtAlt") = ""
                        NewRow("TotalCantidadXUndMed") = 1 'Combo no tiene UM
                        'Precios de Unidad de Medida, en Combo las dejamos en PZA
                        NewRow("Precio_UM") = 0
                        NewRow("PrecioUsd_UM") = 0
                        NewRow("PrecioUnt_UM") = 0
                        NewRow("PrecioUntUSD_UM") = 0
                        NewRow("ArtPorLotes") = False
                        'Nuevo Calculo Promocion
                        NewRow("TotalLineaDespDesc") = NewRow("TotalLinea") - NewRow("MontoDescuento")
                        NewRow("TotalLineaDespDescUsd") = NewRow("TotalLineaUSD") - NewRow("DescuentoUSD")
                        ' PorcDescFidel is the sum of the customer loyalty percentage and the
                        ' additional loyalty percentage. For example, 5 + 2 gives 7.
                        NewRow("PorcDescFidel") = PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion
                        NewRow("MontoDescuentoFidel") = NewRow("TotalLineaDespDesc") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100)
                        NewRow("MontoDescuentoFidelUsd") = NewRow("TotalLineaDespDescUsd") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100)
                        NewRow("TotalLineaDespDescFidel") = NewRow("TotalLineaDespDesc") - NewRow("MontoDescuentoFidel")
                        NewRow("TotalLineaDespDescFidelUsd") = NewRow("TotalLineaDespDescUsd") - NewRow("MontoDescuentoFidelUsd")
                        NewRow("PrecioDeLista") = 0
                        NewRow("PrecioDeListaUsd") = 0
                        NewRow("PorcDescFormPago") = 0
                        NewRow("MontoDescuentoFormPago") = 0
                        NewRow("MontoDescuentoFormPagoUsd") = 0
                        NewRow("TotalDespDescuentos") = NewRow("TotalLineaDespDescFidel") - NewRow("MontoDescuentoFormPago")
                        NewRow("TotalDespDescuentosUsd") = NewRow("TotalLineaDespDescFidelUsd") - NewRow("MontoDescuentoFormPagoUsd")
                        'Nuevos campos 21/05/2020
                        NewRow("Garantia") = False
                        NewRow("TiempoGarantia") = ""
                        NewRow("ArtServicio") = False
                        NewRow("AplicaISLR") = False
                        NewRow("CodRetISLR") = ""
                        NewRow("AplicaRRMM") = False
                        NewRow("CodRetRRMM") = ""
                        NewRow("Ubicacion") = ""
                        NewRow("RequiereUbicacion") = False
                        NewRow("Donativo") = False
                        NewRow("CodDonativo") = ""

                        DatosFactura.Tables("LINE").Rows.Add(NewRow)
                        ' Clearing the flag after the insert keeps a later call for the same combo
                        ' from adding another header.
                        EvaluarCombo = False
                    Else
                        ' This runs when the header already exists or EvaluarCombo was already
                        ' False. Only when AumentaCantCombo is set does the header's quantity go
                        ' up by one.
                        If AumentaCantCombo Then

                            ' If no header row matches, First() throws InvalidOperationException,
                            ' and the Catch below shows its message.
                            Dim dataRow = DatosFactura.Tables("LINE").Select("CodArticulo = '" + CodigoCombo + "' and CodCombo = 'COMBO'")
                            dataRow.First()("Cantidad") += 1
                            ' The header's ArtFactorUM is 1, so TotalCantidadXUndMed equals
                            ' Cantidad. For example, 2 becomes 2.
                            dataRow.First()("TotalCantidadXUndMed") = dataRow.First()("Cantidad") * dataRow.First()("ArtFactorUM")
                        End If

                    End If
                    ' The result replaces the form-level DatosArticulos. Only row 0 of table 0 is
                    ' used below.
                    DatosArticulos = Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, GCodListaPrecioActual)

                    If DatosArticulos.Tables.Count > 0 Then
                        If DatosArticulos.Tables(0).Rows.Count > 0 Then

                            ' On a delivery note that does not charge tax, the fetched row is
                            ' rewritten to the exempt code with 0 percent. Every later tax branch
                            ' then treats the component as exempt.
                            If Chk_NotaEntrega.Checked = True And Chk_NotaEntrega.Visible = True And ConfigTickera.CalcularImpuestoNE = False Then
                                DatosArticulos.Tables(0).Rows(0).Item("Impuesto") = ConfigPOS.ImpresoraFiscal.CodImp_E
                                DatosArticulos.Tables(0).Rows(0).Item("PorcImpuesto") = 0
                            End If

                            ' With unit-of-measure selling off, FactorUM is forced to 1, so none
                            ' of the amounts below get scaled.
                            If ConfigPOS.VentaPorUndMed = False Then
                                DatosArticulos.Tables(0).Rows(0).Item("FactorUM") = 1
                            End If

                            Dim MontoExcento As Decimal = 0, MontoImpuesto As Decimal = 0, MontoIvaUSD As Decimal = 0

                            Dim PrecioTotalLinea As Decimal = 0, PrecioSinIva As Decimal = 0, PrecioTotalLineaUsd As Decimal = 0,
                                PrecioTotalSinIvaUsd As Decimal = 0
                            ' The Bs amount is the combo's USD price times the USD rate. For
                            ' example, 2.50 USD at a rate of 36 gives 90 Bs.
                            PrecioTotalLinea = PrecioUsdCombo * ConfigPOS.TasaCambio.TasaUsd
                            PrecioTotalLineaUsd = PrecioUsdCombo

                            ' The exempt amount or tax amount is for Cantidad units and applies
                            ' FactorUM, as TotalLinea does. For example, 90 Bs × 2 × 16% = 28.80 Bs of tax.
                            If DatosArticulos.Tables(0).Rows(0).Item("PorcImpuesto") = 0 Then
                                ' Exempt case: 90 Bs × factor 1 × quantity 2 gives MontoExcento =
                                ' 180, and MontoImpuesto and MontoIvaUSD stay 0.
                                MontoExcento = (CDbl(PrecioTotalLinea) * DatosArticulos.Tables(0).Rows(0).Item("FactorUM") * Cantidad)
                            Else
                                ' USD tax is computed from the USD price directly, not converted
                                ' from the Bs tax. For example, 2.50 × 1 × 2 × 16% gives 0.80 USD.
                                MontoIvaUSD = CDbl(PrecioTotalLineaUsd) * DatosArticulos.Tables(0).Rows(0).Item("FactorUM") * Cantidad * (DatosArticulos.Tables(0).Rows(0).Item("PorcImpuesto") / 100)
                                MontoImpuesto = CDbl(PrecioTotalLinea) * DatosArticulos.Tables(0).Rows(0).Item("FactorUM") * Cantidad * (DatosArticulos.Tables(0).Rows(0).Item("PorcImpuesto") / 100)
                            End If

                            Dim CodigoIva As String = DatosArticulos.Tables(0).Rows(0).Item("Impuesto")
                            Dim PorcentajeIVa As Decimal = DatosArticulos.Tables(0).Rows(0).Item("PorcImpuesto")
                            ' PrecioSinIva is the USD price plus its tax percentage. For example,
                            ' 2.50 at 16% gives 2.90.
                            PrecioSinIva = PrecioUsdCombo + (PrecioUsdCombo * (PorcentajeIVa / 100))

                            ' Weighable articles (Pesable other than "NO") may be adjusted. When
                            ' IsRedondearMonto approves, the value goes through Picardecimales
                            ' with 2 and then gets 0.01 added. Non-weighable articles skip this
                            ' step.
                            If UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable")) = "NO" Then
                            Else
                                If IsRedondearMonto(PrecioSinIva) Then
                                    PrecioSinIva = Picardecimales(PrecioSinIva, 2)
                                    PrecioSinIva = PrecioSinIva + 0.01D
                                End If
                            End If

                            ' The value goes through Picardecimales with 7 and is then converted
                            ' to Bs at the USD rate. For example, 2.90 × 36 gives 104.40.
                            PrecioSinIva = Picardecimales(PrecioSinIva, 7)
                            PrecioTotalSinIvaUsd = CDec(PrecioSinIva) * ConfigPOS.TasaCambio.TasaUsd

                            ' True appends a new component row. Otherwise the amounts merge into
                            ' the existing row with the same article, warehouse and combo code.
                            If VerificaAgregarNuevaLinea(DatosArticulos, AgregarItem, ExisteSerial, CodigoAlmacen, CodigoCombo, "", "") = True Then

                                ' Only one row is added on this path, so the limit is compared
                                ' with the current count. The header check above allows for two
                                ' rows.
                                If UCase(ConfigCaja.ModeloImpresora) = UCase("FormaLibre") And Chk_NotaEntrega.Checked = False And DatosFactura.Tables("LINE").Rows.Count >= ConfigPOS.CantidadArticulosFormaLibre Then
                                    FrmMensaje_SoloAceptar.Show("Ha alcanzado el limite de artículos para el modelo de impresora actual", "Información de sistema")
                                    Exit Sub
                                End If

                                ' This holds a retention code rather than an amount. It gets
                                ' CodigoRetencionISLRDefault only for non-inventory articles when
                                ' AgenteRetencionISLR is set.
                                Dim MontoISLR As String = ""

                                If CBool(DatosArticulos.Tables(0).Rows(0).Item("ArtInv")) = False Then
                                    If AgenteRetencionISLR = True Then
                                        MontoISLR = CodigoRetencionISLRDefault
                                    End If
                                End If

                                Dim MontoMunicipal As String = ""
                                ' The municipal retention code is set only when the article has
                                ' AplicaRRMM and AgenteRetencionMunicipal is True.
                                If CBool(DatosArticulos.Tables(0).Rows(0).Item("AplicaRRMM")) = True AndAlso AgenteRetencionMunicipal = True Then
                                    MontoMunicipal = CodigoRetencionMunicipalDefault
                                End If

                                ' The component row links to its header through CodCombo =
                                ' CodigoCombo. The header's own CodArticulo holds that same code.
                                Dim NewRow As DataRow = DatosFactura.Tables("LINE").NewRow
                                NewRow("NumFactura") = Lbl_NroFactura.Text
                                NewRow("NumLineas") = CInt(DatosFactura.Tables("LINE").Rows.Count + 1)
                                NewRow("CodArticulo") = DatosArticulos.Tables(0).Rows(0).Item("CodArticulo")
                                NewRow("Descripcion") = DatosArticulos.Tables(0).Rows(0).Item("NomArticulo")
                                NewRow("Cantidad") = Cantidad
                                ' Precio is the unit Bs price scaled by FactorUM, and TotalLinea
                                ' multiplies it by Cantidad. For example, 90 × 1 × 2 gives 180.
                                NewRow("Precio") = CDec(PrecioTotalLinea) * DatosArticulos.Tables(0).Rows(0).Item("FactorUM")
                                NewRow("PorcDescuento") = 0
                                NewRow("MontoDescuento") = 0
                                NewRow("TotalLinea") = (CDec(PrecioTotalLinea) * DatosArticulos.Tables(0).Rows(0).Item("FactorUM")) * Cantidad
                                NewRow("Exento") = MontoExcento
                                NewRow("CodigoAlmacen") = CodigoAlmacen
                                NewRow("CodBarra") = DatosArticulos.Tables(0).Rows(0).Item("CodBarra")
                                NewRow("MontoImpuesto") = MontoImpuesto 'Monto en Bs
                                NewRow("CodImpuesto") = CodigoIva
                                NewRow("CodCaja") = ConfigCaja.CodCaja
                                NewRow("CodApertura") = CodApertura
                                NewRow("Orden") = Orden
                                NewRow("PorcImpuesto") = PorcentajeIVa
                                NewRow("Devolucion") = 0
                                NewRow("NumNotaCredito") = ""
                                NewRow("FechaFactura") = Date.Today
                                NewRow("CodTecnico") = 0
                                NewRow("NomTecnico") = ""
                                NewRow("TipoFacturacion") = ""
                                ' The USD columns follow the same scaling as the Bs ones. For
                                ' example, 2.50 × 1 gives PrecioUsd, and with quantity 2,
                                ' TotalLineaUSD is 5.00.
                                NewRow("PrecioUsd") = (PrecioTotalLineaUsd) * DatosArticulos.Tables(0).Rows(0).Item("FactorUM")

                                NewRow("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
                                NewRow("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
                                NewRow("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
                                NewRow("TienePromocion") = ""
                                NewRow("CodPromocion") = ""
                                NewRow("ModPromocion") = 0
                                NewRow("PorcDescPro") = GPorcDescPro
                                NewRow("CantidadLlevar") = GCantidadLlevar
                                NewRow("CantidadPagar") = GCantidadPagar
                                NewRow("CantidadMaximaExistencia") = GCantidadMaximaExistencia
                                NewRow("TotalLineaUSD") = (PrecioTotalLineaUsd * DatosArticulos.Tables(0).Rows(0).Item("FactorUM")) * Cantidad
                                NewRow("IvaUSD") = MontoIvaUSD
                                NewRow("DescuentoUSD") = 0
                                NewRow("Serial") = ""
                                NewRow("Imei") = ""
                                NewRow("CostoBs") = 0
                                NewRow("CostoUsd") = 0
                                ' Serial and IMEI flags apply only to non-weighable articles, and
                                ' weighable ones always get False. ArtMedible is the reverse: True
                                ' only for weighable articles.
                                NewRow("ArtSerializado") = If(UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable")) = "NO", AgregarItem, False)
                                NewRow("ArtIMEI") = If(UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable")) = "NO", ExisteSerial, False)
                                NewRow("CodCombo") = CodigoCombo
                                NewRow("AutorizaDesc") = ""
                                NewRow("AutorizaCambioPrecio") = ""
                                NewRow("ArtMedible") = If(UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable")) = "NO", False, True)
                                NewRow("ArtUMVenta") = DatosArticulos.Tables(0).Rows(0).Item("UMVenta")
                                NewRow("ArtFactorUM") = DatosArticulos.Tables(0).Rows(0).Item("FactorUM")
                                NewRow("CodigoListaPrecio") = DatosArticulos.Tables(0).Rows(0).Item("CodigoListaPrecio")
                                NewRow("CodVendedorPOS") = If(IsDBNull(Txt_Vendedor.Tag), "-1", Txt_Vendedor.Tag)
                                NewRow("AplicoDescuentoEspecial") = False
                                ' PrecioUnt is the Bs value of PrecioSinIva and PrecioUntUSD is
                                ' the USD value, both scaled by FactorUM.
                                NewRow("PrecioUnt") = (PrecioTotalSinIvaUsd) * DatosArticulos.Tables(0).Rows(0).Item("FactorUM")
                                NewRow("PrecioUntUSD") = PrecioSinIva * DatosArticulos.Tables(0).Rows(0).Item("FactorUM")
                                NewRow("CodListaArtAlt") = CodListaArtAlt
                                NewRow("TotalCantidadXUndMed") = Cantidad * DatosArticulos.Tables(0).Rows(0).Item("FactorUM")

                                ' The _UM columns keep the per-unit prices before FactorUM is
                                ' applied.
                                NewRow("Precio_UM") = PrecioTotalLinea
                                NewRow("PrecioUsd_UM") = PrecioTotalLineaUsd
                                NewRow("PrecioUnt_UM") = PrecioTotalSinIvaUsd
                                NewRow("PrecioUntUSD_UM") = PrecioSinIva
                                NewRow("ArtPorLotes") = DatosArticulos.Tables(0).Rows(0).Item("Perecedero")

                                'Nuevo Calculo Promocion
                                NewRow("TotalLineaDespDesc") = NewRow("TotalLinea") - NewRow("MontoDescuento")
                                NewRow("TotalLineaDespDescUsd") = NewRow("TotalLineaUSD") - NewRow("DescuentoUSD")
                                NewRow("PorcDescFidel") = PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion
                                NewRow("MontoDescuentoFidel") = NewRow("TotalLineaDespDesc") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100)
                                NewRow("MontoDescuentoFidelUsd") = NewRow("TotalLineaDespDescUsd") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100)
                                NewRow("TotalLineaDespDescFidel") = NewRow("TotalLineaDespDesc") - NewRow("MontoDescuentoFidel")
                                NewRow("TotalLineaDespDescFidelUsd") = NewRow("TotalLineaDespDescUsd") - NewRow("MontoDescuentoFidelUsd")
                                ' The list price comes from the article's own PrecioUsd at the
                                ' current rate, not from the combo price. The row therefore holds
                                ' both the list price and the combo price.
                                NewRow("PrecioDeLista") = FormatNumber(DatosArticulos.Tables(0).Rows(0).Item("PrecioUsd") * ConfigPOS.TasaCambio.TasaUsd, 2)
                                NewRow("PrecioDeListaUsd") = DatosArticulos.Tables(0).Rows(0).Item("PrecioUsd")
                                NewRow("PorcDescFormPago") = 0
                                NewRow("MontoDescuentoFormPago") = 0
                                NewRow("MontoDescuentoFormPagoUsd") = 0
                                NewRow("TotalDespDescuentos") = NewRow("TotalLineaDespDescFidel") - NewRow("MontoDescuentoFormPago")
                                NewRow("TotalDespDescuentosUsd") = NewRow("TotalLineaDespDescFidelUsd") - NewRow("MontoDescuentoFormPagoUsd")
                                'Nuevos campos 21/05/2020
                                NewRow("Garantia") = DatosArticulos.Tables(0).Rows(0).Item("Garantia")
                                NewRow("TiempoGarantia") = DatosArticulos.Tables(0).Rows(0).Item("TiempoGarantia")
                                ' ArtServicio and AplicaISLR are both True exactly when the
                                ' article is not an inventory item (ArtInv False).
                                NewRow("ArtServicio") = If(CBool(DatosArticulos.Tables(0).Rows(0).Item("ArtInv")) = False, True, False)
                                NewRow("AplicaISLR") = If(CBool(DatosArticulos.Tables(0).Rows(0).Item("ArtInv")) = False, True, False)
                                NewRow("CodRetISLR") = MontoISLR
                                NewRow("AplicaRRMM") = DatosArticulos.Tables(0).Rows(0).Item("AplicaRRMM")
                                NewRow("CodRetRRMM") = MontoMunicipal
                                NewRow("Ubicacion") = ""
                                ' Service rows never require a location. Other rows require one
                                ' only when Almacen.UbicacionesActivas is set.
                                NewRow("RequiereUbicacion") = If(NewRow("ArtServicio") = True, False, Almacen.UbicacionesActivas)
                                NewRow("Donativo") = False
                                NewRow("CodDonativo") = ""

                                DatosFactura.Tables("LINE").Rows.Add(NewRow)
                                ' The index is read from the grid's row count after the add and is
                                ' returned to the caller through UltimoIndiceArtcAgr.
                                Indice = grd_articulos.Rows.Count - 1
                                UltimoIndiceArtcAgr = Indice 'Mediante este valor se pintan todas las lineas agregadas al final del Sub
                            Else
                                ' The filter matches on article, warehouse and combo code
                                ' together, so the same article in a different combo or warehouse
                                ' stays a separate row.
                                Dim dataRow = DatosFactura.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'")

                                For Each drv As DataRow In dataRow

                                    ' The grid row is found by case-insensitive comparison of
                                    ' CodArticulo. If no grid row matches, First() throws and the
                                    ' Catch shows the message.
                                    Indice = grd_articulos.Rows.IndexOf(grd_articulos.Rows.OfType(Of DataGridViewRow)() _
                                        .Where(
                                            Function(grdrow) _
                                                grdrow.Cells("CodArticulo").Value.ToString.ToUpper() =
                                                dataRow.First()("CodArticulo").ToString.ToUpper()) _
                                        .Select(Function(grdrow2) grdrow2).ToArray().First())

                                    If dataRow.First()("CodArticulo") = DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") Then

                                        Dim MontoTotalLinea As Decimal = 0, MontoTotalLineaUsd As Decimal = 0,
                                            NuevaCantidad As Decimal = 0, NuevaCantidadXUM As Decimal = 0

                                        ' The new quantity's amounts are added to the existing
                                        ' totals. For example, an existing quantity of 2 at 90 Bs
                                        ' plus 1 more gives Cantidad 3, and TotalLinea rises from
                                        ' 180 to 270.
                                        MontoTotalLinea = PrecioTotalLinea * Cantidad
                                        MontoTotalLineaUsd = PrecioTotalLineaUsd * Cantidad
                                        NuevaCantidad = dataRow.First()("Cantidad") + Cantidad
                                        NuevaCantidadXUM = NuevaCantidad * dataRow.First()("ArtFactorUM")

                                        dataRow.First()("Cantidad") = NuevaCantidad
                                        dataRow.First()("TotalLinea") += MontoTotalLinea * dataRow.First()("ArtFactorUM")
                                        dataRow.First()("TotalLineaUSD") += MontoTotalLineaUsd * dataRow.First()("ArtFactorUM")
                                        dataRow.First()("TotalCantidadXUndMed") = dataRow.First()("Cantidad") * dataRow.First()("ArtFactorUM")

                                        ' For an exempt article, Exento accumulates and both tax
                                        ' columns are zeroed. For a taxed one, Exento is zeroed,
                                        ' MontoImpuesto accumulates and IVAUSD is re-formatted to
                                        ' 2 decimals. For example, 0.80 + 0.40 gives 1.20.
                                        If PorcentajeIVa = 0 Then
                                            dataRow.First()("Exento") += MontoExcento
                                            dataRow.First()("MontoImpuesto") = 0
                                            dataRow.First()("IVAUSD") = 0
                                        Else
                                            dataRow.First()("Exento") = 0
                                            dataRow.First()("MontoImpuesto") += MontoImpuesto
                                            dataRow.First()("IVAUSD") = FormatNumber(dataRow.First()("IVAUSD") + MontoIvaUSD, 2)
                                        End If

                                        ' The discount chain is rebuilt from the updated totals:
                                        ' line discount, then loyalty, then payment-method
                                        ' discount. The payment-method discount uses the row's
                                        ' stored PorcDescFormPago. For example, 270 Bs with 5%
                                        ' loyalty gives 13.50 off and a total of 256.50.
                                        dataRow.First()("TotalLineaDespDesc") = dataRow.First()("TotalLinea") - dataRow.First()("MontoDescuento")
                                        dataRow.First()("TotalLineaDespDescUsd") = dataRow.First()("TotalLineaUSD") - dataRow.First()("DescuentoUSD")
                                        dataRow.First()("PorcDescFidel") = PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion
                                        dataRow.First()("MontoDescuentoFidel") = dataRow.First()("TotalLineaDespDesc") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100)
                                        dataRow.First()("MontoDescuentoFidelUsd") = dataRow.First()("TotalLineaDespDescUsd") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100)
                                        dataRow.First()("TotalLineaDespDescFidel") = dataRow.First()("TotalLineaDespDesc") - dataRow.First()("MontoDescuentoFidel")
                                        dataRow.First()("TotalLineaDespDescFidelUsd") = dataRow.First()("TotalLineaDespDescUsd") - dataRow.First()("MontoDescuentoFidelUsd")
                                        dataRow.First()("MontoDescuentoFormPago") = dataRow.First()("TotalLineaDespDesc") * (dataRow.First()("PorcDescFormPago") / 100)
                                        dataRow.First()("MontoDescuentoFormPagoUsd") = dataRow.First()("TotalLineaDespDescUsd") * (dataRow.First()("PorcDescFormPago") / 100)
                                        dataRow.First()("TotalDespDescuentos") = dataRow.First()("TotalLineaDespDescFidel") - dataRow.First()("MontoDescuentoFormPago")
                                        dataRow.First()("TotalDespDescuentosUsd") = dataRow.First()("TotalLineaDespDescFidelUsd") - dataRow.First()("MontoDescuentoFormPagoUsd")
                                    End If
                                Next
                            End If

                            ' Weight state is reset only after a row was added or updated.
                            Peso = 0
                            MontoPeso = False
                            Limpiar = False
                            CodigoAlmacen = ""

                            ' SumaFactura runs only on this success path, after DatosFactura has
                            ' changed.
                            SumaFactura()
                            txt_barra.Text = ""
                            txt_barra.Focus()

                            ' Any selected Descripcion cell is deselected.
                            For I As Integer = 0 To grd_articulos.RowCount - 1

                                If grd_articulos.Rows(I).Cells("Descripcion").Selected = True Then
                                    grd_articulos.Rows(I).Cells("Descripcion").Selected = False
                                End If

                            Next

                        Else
                            ' Leaving here shows the message and also skips the snapshot, the
                            ' painting and the Peso and MontoPeso resets at the end.
                            FrmMensaje_SoloAceptar.Show("Este producto no posee existencias.", "Información de sistema")
                            CodigoAlmacen = ""
                            Limpiar = False
                            txt_barra.Text = ""
                            txt_barra.Focus()
                            Exit Sub
                        End If
                    Else
                        ' This path is reached when the web service returned no tables at all. It
                        ' exits the same way as the no-rows case.
                        FrmMensaje_SoloAceptar.Show("Este producto no posee existencias.", "Información de sistema")
                        CodigoAlmacen = ""
                        Limpiar = False
                        txt_barra.Text = ""
                        txt_barra.Focus()
                        Exit Sub
                    End If

                    ' DataSet.Copy copies both structure and data, so later edits to DatosFactura
                    ' do not change ValidaExistencia1.
                    ValidaExistencia1 = DatosFactura.Copy()
                    PintarCeldasEspeciales(Indice)

                Catch ex As Exception
                    ' Any failure in the Try, including First() on an empty match or the
                    ' conversion of Cantidad, ends up here. A header row added before the failure
                    ' stays in DatosFactura.
                    FrmMensaje_SoloAceptar.Show(ex.Message, "Información de sistema")
                    txt_barra.Text = ""
                End Try


                ' These resets run after success or after a caught exception, but not after any of
                ' the Exit Sub paths above.
                Peso = 0
                MontoPeso = False

            End If
        End If

    End Sub

End Class
