' Turns one scanned or typed article code into a line of the delivery note held in
' DatosNotaEntrega, either by appending a LINE row or by adding quantity to a matching row.
' BuscarProducto clears the promotion globals, may split a scale barcode into an article code and
' a weight, and loads the article into DatosArticulos. It rejects the article when it is not for
' sale, blocked, unpriced or out of stock. It then works out local and USD prices, tax and
' discounts, writes or merges the row, calls SumaNotaEntrega, renumbers the LINE, SERIAL, LOTES
' and UBICACIONES tables and commits them with AcceptChanges. Peso, MontoPeso, Codigo1 and several
' Globales fields carry state between this method, the weight dialog and the rest of the form.
Imports BarcodeStandard
Imports Newtonsoft.Json
Imports System.Drawing.Printing
Imports System.Globalization
Imports CLAGBLCarritoCompra.Entidades
Imports System.Drawing.Text
Imports System.Drawing.Imaging
Imports QRCoder
Imports System.Net.Http
Imports EVSAZA.CxC_y_Fact_Back.ClsCxCNotasEntrega
Partial Public Class Frm_NotaDeEntrega
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Codigo is the scanned text. UndMed is the unit of measure asked for; it is overwritten with
    ''' the article's sale unit when sale by unit is off. RFID is set to True for the caller once a
    ''' line is added or merged. Pesado is not read here. SerialSuministrado and IMEISuministrado
    ''' are stored on a new line as given. IndiceAReincertar is -1 to append, or a zero-based
    ''' position at which the new row is inserted into LINE.
    ''' </summary>
    Public Sub BuscarProducto(ByVal Codigo As String, Optional ByVal UndMed As String = "", Optional ByRef RFID As Boolean = False, Optional ByVal Pesado As Decimal = 0, Optional ByVal SerialSuministrado As String = "", Optional ByVal IMEISuministrado As String = "", Optional ByVal IndiceAReincertar As Integer = -1)
        ' Promotion values from a previous scan are cleared before the lookup so they cannot leak
        ' into this line's discount selection and row fields below.
        Globales.CodPromocion = ""
        Globales.GTienePromocion = ""
        Globales.GModPromocion = "0"
        Globales.GPorcDescPro = 0
        PorcDescProSiCant = 0
        Globales.GCantidadLlevar = 0
        Globales.GCantidadPagar = 0
        ' -1 is the value written to CantidadMaximaExistencia on the line when nothing sets it
        ' during this call.
        Globales.GCantidadMaximaExistencia = -1
        Dim CantidadPromo As Decimal = 0
        Globales.GCodigoCombo = ""
        Dim Ueventos As Boolean = False
        ' These flags are passed to VerificaAgregarNuevaLinea and end up in ArtSerializado and
        ' ArtIMEI on a new line, but only for articles that are not weighed.
        Dim AgregarSerial As Boolean = False
        Dim AgregarIMEI As Boolean = False

        Globales.GArtVerificado = False
        Dim Indice As Integer = -1 'INDICE DE LA FILA MODIFICADA O ADD
        ' When MontoPeso is already set on entry, the current Peso is used as the quantity. The
        ' scale-barcode parsing, the for-sale and blocked checks, the weight prompt and the combo
        ' handling are all skipped.
        If MontoPeso = True Then
            ' The article is reloaded and its unit checked here because the jump to SkipStep below
            ' bypasses the unit check in the normal path.
            ObtenerDatosArticulo(Codigo)
            If Globales.ConfigPOS.VentaPorUndMed = False Then
                UndMed = DatosArticulos.Tables(0).Rows(0).Item("UMVenta")
                ' Forcing FactorUM to 1 makes every FactorUM multiplication later in the method
                ' leave the per-unit amounts unchanged.
                DatosArticulos.Tables(0).Rows(0).Item("FactorUM") = 1
            Else
                ' On a unit that is not accepted, the pending weight is dropped and the input box
                ' is cleared so the next scan starts fresh.
                If VerificarUnidadMedidaAlternativa(UndMed) = False Then
                    Peso = 0
                    MontoPeso = False
                    txt_barra.Text = ""
                    txt_barra.Focus()
                    Exit Sub
                End If
            End If
            GoTo SkipStep
        Else
            ' On the normal path any weight left from an earlier scan is discarded, so only a
            ' scale barcode or the weight dialog can supply one.
            Peso = 0
            MontoPeso = False
        End If

        ' The full scanned code is kept so the lookup can fall back to it if the article code cut
        ' from a scale barcode is not found.
        Codigo1 = Codigo
        Try

            ' A code is treated as a scale barcode only when it starts with CodInicio and has
            ' exactly LongCodBarra characters.
            If Codigo.StartsWith(Globales.ConfigBalanza.CodInicio) And Len(Codigo) = Globales.ConfigBalanza.LongCodBarra Then
                ' The whole barcode is first tried as an ordinary article code. Only when no row
                ' comes back is it split into weight and article code.
                DatosArticulos = Globales.Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, GCodListaPrecioActual)
                If DatosArticulos.Tables(0).Rows.Count = 0 Then
                    Dim PesoTexto As String = Mid(Codigo, Globales.ConfigBalanza.PosicionIniPesoArt, Globales.ConfigBalanza.LongPesoArt)
                    ' Mid is 1-based. Example with start positions 7 and 2, weight length 5, 2
                    ' integer and 3 decimal digits, code length 5: "2123450150009" gives PesoTexto
                    ' "01500", weight "01" + separator + "500" = 1.5, and the code "12345". The
                    ' separator comes from the current culture, so CDec reads it correctly.
                    Peso = CDec(Mid(PesoTexto, 1, Globales.ConfigBalanza.CantValoresEnteros) & CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator.ToString() & Mid(PesoTexto, Globales.ConfigBalanza.CantValoresEnteros + 1, Globales.ConfigBalanza.CantValoresDecimales))
                    Codigo = Mid(Codigo, Globales.ConfigBalanza.PosicionIniCodArt, Globales.ConfigBalanza.LongCodArt)
                    ' The tables from the trial lookup are cleared so ObtenerDatosArticulo below
                    ' fills DatosArticulos from scratch.
                    DatosArticulos.Tables.Clear()
                End If
            End If

        Catch
        End Try
' Refrescar is re-entered once from the not-found branch, with Codigo restored to the full scanned
' text.
Refrescar:
        ' The lookup result is read from DatosArticulos. Table 0 holds the article row and table 1
        ' holds stock rows keyed by CodigoAlmacen.
        ObtenerDatosArticulo(Codigo)
        If DatosArticulos.Tables.Count > 0 Then
            If DatosArticulos.Tables(0).Rows.Count > 0 Then
                ' Articles not marked for sale and blocked articles are refused with a message
                ' before any weight is asked for or any price is calculated.
                If DatosArticulos.Tables(0).Rows(0).Item("ArtVent") = False Then
                    'lanzando alerta
                    FrmMensaje_SoloAceptar.Show("Artículo no disponible para su venta", "Información de sistema")
                    FormActivo = Me
                    txt_barra.Text = ""
                    txt_barra.Focus()
                    Exit Sub
                ElseIf DatosArticulos.Tables(0).Rows(0).Item("Bloqueado") = True Then
                    FrmMensaje_SoloAceptar.Show("El artículo se encuentra bloquedo", "Información de sistema")
                    FormActivo = Me
                    txt_barra.Text = ""
                    txt_barra.Focus()
                    Exit Sub

                End If
                ' Any Pesable value other than "NO", compared in upper case, makes the article a
                ' weighed one that needs a non-zero Peso as its quantity.
                If Not UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable")) = "NO" Then
                    If Peso = 0 Then
                        ' When the dialog does not exist yet, it is shown modally and is expected
                        ' to leave the entered weight in Peso. The check after both branches
                        ' abandons the scan when Peso is still zero.
                        If Frm_Monto.Created = False Then
                            Frm_Monto.StartPosition = FormStartPosition.CenterScreen
                            Frm_Monto.TopMost = True
                            Frm_Monto.Text = "Ingrese Peso"
                            Frm_Monto.txt_filtro.MaxLength = 10
                            Frm_Monto.Lbl_nombre.Text = "Peso"
                            Frm_Monto.PermiteDecimal = True
                            Frm_Monto.Caso = "PESO_NOTA_DE_ENTREGA"
                            Frm_Monto.Label1.Text = DatosArticulos.Tables(0).Rows(0).Item("NomArticulo")
                            Frm_Monto.txt_filtro.Text = ""
                            Frm_Monto.txt_filtro.Enabled = True
                            Frm_Monto.txt_filtro.SelectAll()
                            Frm_Monto.txt_filtro.Focus()
                            Frm_Monto.ShowDialog()
                        Else
                            ' Here the existing dialog is only brought to the front and not shown
                            ' modally, so the method does not wait for input. Peso, which was zero
                            ' on entering this branch, is still zero at the check below and the
                            ' scan ends there.
                            Frm_Monto.BringToFront()
                            Frm_Monto.TopMost = True
                            Frm_Monto.Text = "Ingrese Peso"
                            Frm_Monto.txt_filtro.MaxLength = 10
                            Frm_Monto.Lbl_nombre.Text = "Peso"
                            Frm_Monto.PermiteDecimal = True
                            Frm_Monto.Caso = "PESO_NOTA_DE_ENTREGA"
                            Frm_Monto.Label1.Text = DatosArticulos.Tables(0).Rows(0).Item("NomArticulo")
                            Frm_Monto.txt_filtro.Text = ""
                            Frm_Monto.txt_filtro.Enabled = True
                            Frm_Monto.txt_filtro.SelectAll()
                            Frm_Monto.txt_filtro.Focus()
                        End If
                        If Peso = 0 Then
                            FormActivo = Me
                            Exit Sub
                        End If
                    Else
                        ' A weight already known, for example one parsed from a scale barcode,
                        ' marks the scan so the quantity step below takes Peso as the quantity.
                        MontoPeso = True
                    End If
                End If

                ' Combos are not priced here. The combo code and name are set for the duration of
                ' ConsultarLineaCombo and the code is cleared afterwards, and the method returns
                ' without adding a line itself.
                If DatosArticulos.Tables(0).Rows(0).Item("NomGrpArticulo") = "COMBO" Then
                    GCodigoCombo = DatosArticulos.Tables(0).Rows(0).Item("CodArticulo")
                    GNombreCombo = DatosArticulos.Tables(0).Rows(0).Item("NomArticulo")
                    ConsultarLineaCombo(DatosArticulos.Tables(0).Rows(0).Item("CodArticulo"))
                    FormActivo = Me
                    GCodigoCombo = ""
                    txt_barra.Text = ""
                    Exit Sub
                End If

                'VERIFICAR QUE MARCA ESTA BIEN COLOCADA
                If Globales.ConfigPOS.VentaPorUndMed = False Then
                    ' Same unit rule as on the MontoPeso path: with sale by unit off, the sale
                    ' unit is used and the factor is fixed at 1.
                    UndMed = DatosArticulos.Tables(0).Rows(0).Item("UMVenta")
                    DatosArticulos.Tables(0).Rows(0).Item("FactorUM") = 1
                Else
                    If VerificarUnidadMedidaAlternativa(UndMed) = False Then

                        Peso = 0
                        MontoPeso = False
                        txt_barra.Text = ""
                        txt_barra.Focus()
                        Exit Sub
                    End If
                End If

            End If
        End If
' Both the normal path and the MontoPeso path meet here, with DatosArticulos loaded and the unit
' settled.
SkipStep:
        '----
        If DatosArticulos.Tables.Count > 0 Then
            If DatosArticulos.Tables(0).Rows.Count > 0 Then
                ' A zero local price stops the scan before any stock or amount calculation.
                If DatosArticulos.Tables(0).Rows(0).Item("Precio") = 0 Then
                    FrmMensaje_SoloAceptar.Show("El producto seleccionado no posee precio, por favor verifique", "Información de sistema")
                    FormActivo = Me
                    txt_barra.Text = ""
                    txt_barra.Focus()
                    Exit Sub

                End If
                ' With no stock rows at all, the scan ends in the "no existence" message further
                ' down, whatever ArtInv says.
                If DatosArticulos.Tables(1).Rows.Count > 0 Then
                    ' Only inventory articles are checked against the current warehouse. Articles
                    ' with ArtInv false go straight to pricing.
                    If DatosArticulos.Tables(0).Rows(0).Item("ArtInv") Then
                        Dim ConsultaAlma = DatosArticulos.Tables(1).Select($"CodigoAlmacen = '{Almacen.CodigoAlmacen}'")
                        If ConsultaAlma.Count > 0 Then
                            If ConsultaAlma.First.Item("Existencia") > 0 Then
                                ' The low-stock notice only applies when CantidadMinimaStock is
                                ' above zero. Example: with a minimum of 5 and 3 in stock, the
                                ' balloon timer shows MsgPromocion but the sale continues.
                                If Globales.ConfigPOS.CantidadMinimaStock > 0 Then
                                    If ConsultaAlma.First.Item("Existencia") <= Globales.ConfigPOS.CantidadMinimaStock Then
                                        If Globales.GArtVerificado = False Then
                                            MsgPromocion = $"El producto seleccionado esta cercano al stock minimo definido en el almacen: {Almacen.CodigoAlmacen}, Verifique existencia"
                                            TimerNotificacionBallon.Start()
                                        End If
                                    End If
                                    Globales.GArtVerificado = False
                                End If
                            Else
                                ' FacturarNegativo lets an article with zero or negative stock, or
                                ' with no row for this warehouse, be sold anyway. Without it the
                                ' scan is refused.
                                If Globales.ConfigPOS.FacturarNegativo = False Then
                                    FrmMensaje_SoloAceptar.Show($"El producto seleccionado no posee existencia en el almacen: {Almacen.CodigoAlmacen}, por favor verifique", "Información de sistema")
                                    FormActivo = Me
                                    txt_barra.Text = ""
                                    txt_barra.Focus()
                                    Exit Sub
                                End If
                            End If
                        Else
                            If Globales.ConfigPOS.FacturarNegativo = False Then
                                FrmMensaje_SoloAceptar.Show($"El producto seleccionado no posee existencia en el almacen: {Almacen.CodigoAlmacen}, por favor verifique", "Información de sistema")
                                FormActivo = Me
                                txt_barra.Text = ""
                                txt_barra.Focus()
                                Exit Sub
                            End If
                        End If
                    End If

                    ' In the price step below, PrecioFinal is the local net unit price,
                    ' PrecioSinIVA the USD net price, PrecioCambio the local price with tax and
                    ' PrecioUSDCambio the USD price with tax.
                    Dim Cantidad As Decimal = 1
                    Dim PrecioCambio As Decimal = 0
                    Dim PrecioUSDCambio As Decimal = 0
                    Dim PrecioFinal As Decimal = 0
                    Dim PorcIVA As Decimal
                    Dim SubTotal As Decimal = 0
                    Dim CodigoIVA As String
                    Dim PorcDesc As Decimal = 0
                    Dim IvaUSD As Decimal = 0
                    Dim IvaFinalUsd As Decimal = 0
                    Dim MontoDescuento As Decimal = 0
                    Dim MontoDescuentoUSD As Decimal = 0
                    Dim PrecioSinIVA As Decimal = 0
                    Dim Exento As Decimal = 0

                    CodigoIVA = DatosArticulos.Tables(0).Rows(0).Item("Impuesto")
                    PorcIVA = DatosArticulos.Tables(0).Rows(0).Item("PorcImpuesto")
                    ' The promotion type picks the discount percentage. Types "02" and "04" use
                    ' PorcDescProSiCant, "01" and "03" use GPorcDescPro, and anything else gives
                    ' no discount. Amounts are per unit and rounded to 2 places. Example:
                    ' PrecioUsd 12.50 at 10% gives 1.25.
                    Select Case GTienePromocion

                        Case "02"
                            PorcDesc = PorcDescProSiCant
                            MontoDescuentoUSD = FormatNumber((DatosArticulos.Tables(0).Rows(0).Item("PrecioUsd") * PorcDescProSiCant) / 100, 2)
                            MontoDescuento = FormatNumber((DatosArticulos.Tables(0).Rows(0).Item("Precio") * PorcDescProSiCant) / 100, 2)
                            SumaNotaEntrega()

                        Case "04" 'AGRUPADO

                            PorcDesc = PorcDescProSiCant
                            MontoDescuentoUSD = FormatNumber((DatosArticulos.Tables(0).Rows(0).Item("PrecioUsd") * PorcDescProSiCant) / 100, 2)
                            MontoDescuento = FormatNumber((DatosArticulos.Tables(0).Rows(0).Item("Precio") * PorcDescProSiCant) / 100, 2)
                            SumaNotaEntrega()
                        Case "01", "03" ' CUANDO SE HACE DESCUENTO DIRECTO, SE LUEGO DE AQUI
                            PorcDesc = GPorcDescPro
                            MontoDescuentoUSD = FormatNumber((DatosArticulos.Tables(0).Rows(0).Item("PrecioUsd") * GPorcDescPro) / 100, 2)
                            MontoDescuento = FormatNumber((DatosArticulos.Tables(0).Rows(0).Item("Precio") * GPorcDescPro) / 100, 2)
                            SumaNotaEntrega()
                        Case Else
                            PorcDesc = 0
                            MontoDescuentoUSD = FormatNumber(0, 2)
                            MontoDescuento = FormatNumber(0, 2)
                            SumaNotaEntrega()
                    End Select

                    ' A non-weighed article always adds a quantity of 1. A weighed one uses Peso
                    ' only when MontoPeso is set. Otherwise it jumps to the cleanup without adding
                    ' or merging anything, which leaves Indice at -1.
                    If UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable")) = "NO" Then
                        Cantidad = 1
                    Else
                        If MontoPeso = True Then
                            MontoPeso = False
                            Cantidad = Peso
                        Else
                            Peso = 0
                            MontoPeso = False
                            txt_barra.Text = ""
                            txt_barra.Focus()
                            GoTo RestoDatosNoAgregar
                        End If
                    End If


                    ' For promotion type "05", the price with tax in USD is cut with
                    ' Picardecimales and may be raised by one cent when IsRedondearMonto accepts
                    ' it. The net prices are then derived back from that amount.
                    Select Case GTienePromocion

                        Case "05"
                            If CantidadPromo > 0 Then
                                PrecioSinIVA = CantidadPromo
                                PrecioFinal = FormatNumber(CantidadPromo * Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                            Else
                                ' Example: PrecioUsd 10, 16% tax and a rate of 40 give a USD price
                                ' with tax of 11.60, a local price with tax of 464.00, a USD net
                                ' price of 10.00 and, when the price is not fixed, a local net
                                ' price of 400.00.
                                PrecioSinIVA = DatosArticulos.Tables(0).Rows(0).Item("PrecioUsd")
                                If DatosArticulos.Tables(0).Rows(0).Item("PrecioFijo") = True Then
                                    PrecioFinal = DatosArticulos.Tables(0).Rows(0).Item("Precio")
                                Else
                                    PrecioFinal = FormatNumber(DatosArticulos.Tables(0).Rows(0).Item("PrecioUsd") * Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                                End If
                                PrecioUSDCambio = PrecioSinIVA + (PrecioSinIVA * (PorcIVA / 100))
                                If IsRedondearMonto(PrecioUSDCambio) Then
                                    PrecioUSDCambio = Picardecimales(PrecioUSDCambio, 2)
                                    PrecioUSDCambio = PrecioUSDCambio + 0.01D
                                End If
                                PrecioUSDCambio = Picardecimales(PrecioUSDCambio, 6)
                                PrecioCambio = PrecioUSDCambio * Globales.ConfigPOS.TasaCambio.TasaUsd
                                PrecioSinIVA = Picardecimales(PrecioUSDCambio, 2) / (1 + (PorcIVA / 100))
                                If DatosArticulos.Tables(0).Rows(0).Item("PrecioFijo") = True Then
                                    PrecioFinal = DatosArticulos.Tables(0).Rows(0).Item("Precio")
                                Else
                                    PrecioFinal = PrecioSinIVA * Globales.ConfigPOS.TasaCambio.TasaUsd
                                End If
                            End If
                        Case Else
                            ' With PrecioFijo the local price is the source, and the USD figures
                            ' are obtained by dividing by TasaUsd. Example: Precio 400, 16% and a
                            ' rate of 40 give PrecioCambio 464 and PrecioUSDCambio 11.60.
                            If DatosArticulos.Tables(0).Rows(0).Item("PrecioFijo") Then

                                PrecioFinal = DatosArticulos.Tables(0).Rows(0).Item("Precio")
                                PrecioSinIVA = FormatNumber(PrecioFinal / Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                                PrecioCambio = PrecioFinal + (PrecioFinal * (PorcIVA / 100))
                                PrecioUSDCambio = (PrecioFinal + (PrecioFinal * (PorcIVA / 100))) / Globales.ConfigPOS.TasaCambio.TasaUsd

                                ' The one-cent adjustment is applied to the local price with tax
                                ' for articles sold by the unit, and to the USD price with tax for
                                ' weighed articles.
                                If UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable")) = "NO" Then
                                    If Globales.IsRedondearMonto(PrecioCambio) Then
                                        PrecioCambio = Picardecimales(PrecioCambio, 2)
                                        PrecioCambio = PrecioCambio + 0.01D
                                    End If
                                Else
                                    If Globales.IsRedondearMonto(PrecioUSDCambio) Then
                                        PrecioUSDCambio = Picardecimales(PrecioUSDCambio, 2)
                                        PrecioUSDCambio = PrecioUSDCambio + 0.01D
                                    End If
                                End If
                                PrecioUSDCambio = Picardecimales(PrecioUSDCambio, 2)
                                PrecioSinIVA = (PrecioUSDCambio / (1 + (PorcIVA / 100)))

                                ' Articles sold by the unit derive the local net price from the
                                ' adjusted local price with tax (464 / 1.16 = 400). Weighed
                                ' articles keep the catalog Precio and recompute the local price
                                ' with tax from the USD one.
                                If UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable")) = "NO" Then
                                    PrecioFinal = PrecioCambio / (1 + (PorcIVA / 100))
                                Else
                                    PrecioCambio = PrecioUSDCambio * Globales.ConfigPOS.TasaCambio.TasaUsd
                                    PrecioFinal = DatosArticulos.Tables(0).Rows(0).Item("Precio")
                                End If
                            Else

                                ' Without PrecioFijo the USD price is the source. The price with
                                ' tax is PrecioUsd × (1 + tax/100), and the cent adjustment and
                                ' 2-place cut apply only to weighed articles. The local prices
                                ' then follow from multiplying by TasaUsd.
                                PrecioSinIVA = DatosArticulos.Tables(0).Rows(0).Item("PrecioUsd")
                                PrecioFinal = FormatNumber(DatosArticulos.Tables(0).Rows(0).Item("PrecioUsd") * Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                                PrecioUSDCambio = (PrecioSinIVA + (PrecioSinIVA * (PorcIVA / 100)))
                                If UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable")) <> "NO" Then

                                    If Globales.IsRedondearMonto(PrecioUSDCambio) Then
                                        PrecioUSDCambio = Picardecimales(PrecioUSDCambio, 2)
                                        PrecioUSDCambio = PrecioUSDCambio + 0.01D
                                    End If
                                    PrecioUSDCambio = Picardecimales(PrecioUSDCambio, 2)

                                End If
                                PrecioCambio = PrecioUSDCambio * Globales.ConfigPOS.TasaCambio.TasaUsd
                                PrecioSinIVA = PrecioUSDCambio / (1 + (PorcIVA / 100))
                                PrecioFinal = PrecioSinIVA * Globales.ConfigPOS.TasaCambio.TasaUsd
                            End If
                    End Select
                    ' The article's automatic discount applies only when no promotion is active,
                    ' and it is taken from the USD net price. Example: 10.00 at 5% gives 0.50 USD,
                    ' which at a rate of 40 is 20.00 local. That local amount is added to the
                    ' discount shown in txt_descuento.
                    If DatosArticulos.Tables(0).Rows(0).Item("PorcDescAuto") > 0 AndAlso GTienePromocion = "" Then
                        PorcDesc = DatosArticulos.Tables(0).Rows(0).Item("PorcDescAuto")
                        MontoDescuentoUSD = FormatNumber(PrecioSinIVA * (CDec(DatosArticulos.Tables(0).Rows(0).Item("PorcDescAuto")) / 100), 2)
                        MontoDescuento = FormatNumber(MontoDescuentoUSD * Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                        txt_descuento.Text = CDec(RemCurSymbol(txt_descuento.Text)) + MontoDescuento
                    End If

                    ' An article with zero tax accumulates its local amount in Exento and leaves
                    ' IvaUSD and IvaFinalUsd at zero. Example: 10.00 USD net, factor 1, quantity 2
                    ' and a rate of 40 give an Exento of 800.00.
                    If DatosArticulos.Tables(0).Rows(0).Item("PorcImpuesto") = 0 Then
                        SubTotal = PrecioSinIVA * DatosArticulos.Tables(0).Rows(0).Item("FactorUM") * Cantidad
                        Exento = FormatNumber(SubTotal * Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                    Else
                        IvaUSD = (((PrecioSinIVA * Cantidad)) - ((MontoDescuentoUSD * Cantidad))) * DatosArticulos.Tables(0).Rows(0).Item("FactorUM") * (DatosArticulos.Tables(0).Rows(0).Item("PorcImpuesto") / 100)
                        ' Despite its name, IvaFinalUsd is the USD tax converted at TasaUsd and
                        ' rounded to 2 decimals, so MontoImpuesto holds local currency. Example:
                        ' net 10.00 USD, discount 1.00, quantity 2, FactorUM 1 and 16% give IvaUSD
                        ' (20.00 - 2.00) * 0.16 = 2.88; at a rate of 40 that is 115.20.
                        IvaFinalUsd = FormatNumber(IvaUSD * Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                    End If


                    ' True sends the scan to a new LINE row. False means the scan is merged into
                    ' an existing row that matches on article, warehouse, combo, price list and
                    ' unit.
                    If VerificaAgregarNuevaLinea(DatosArticulos, AgregarSerial, AgregarIMEI, Almacen.CodigoAlmacen, "", DatosArticulos.Tables(0).Rows(0).Item("CodigoListaPrecio"), UndMed) Then
' This label is also reached from the merge branch when a type "05" promotion finds no matching
' promoted row.
AgregarLineaNueva:
                        ' For the FormaLibre printer model the number of lines is capped. Reaching
                        ' the cap returns right away, so the line renumbering and AcceptChanges at
                        ' the end of the method do not run for this scan.
                        If UCase(ConfigCaja.ModeloImpresora) = UCase("FormaLibre") And DatosNotaEntrega.Tables("LINE").Rows.Count >= ConfigPOS.CantidadArticulosFormaLibre Then
                            FrmMensaje_SoloAceptar.Show("Ha alcanzado el limite de artículos para el modelo de impresora actual", "Información de sistema")
                            Exit Sub
                        End If
                        Dim Row As DataRow = DatosNotaEntrega.Tables("LINE").NewRow
                        Row("NumFactura") = Lbl_NroEntrega.Text
                        ' An appended row is numbered after the current row count, and a
                        ' reinserted row after its target index. The renumbering loop at the end
                        ' rewrites all these numbers in row order anyway.
                        Row("NumLineas") = If(IndiceAReincertar = -1, DatosNotaEntrega.Tables("LINE").Rows.Count + 1, IndiceAReincertar + 1)
                        Row("CodArticulo") = DatosArticulos.Tables(0).Rows(0).Item("CodArticulo")
                        Row("Descripcion") = DatosArticulos.Tables(0).Rows(0).Item("NomArticulo")
                        Row("Cantidad") = Cantidad
                        ' Columns without the _UM suffix hold amounts for one sale unit, scaled by
                        ' FactorUM. Example: PrecioFinal 400 with FactorUM 12 stores Precio 4800,
                        ' and with a quantity of 2 TotalLinea is 9600.
                        Row("Precio") = PrecioFinal * DatosArticulos.Tables(0).Rows(0).Item("FactorUM")
                        Row("PorcDescuento") = PorcDesc
                        ' The per-unit discount is scaled the same way as TotalLinea, so the
                        ' totals after discount below stay consistent with it.
                        Row("MontoDescuento") = MontoDescuento * DatosArticulos.Tables(0).Rows(0).Item("FactorUM") * Cantidad
                        Row("TotalLinea") = PrecioFinal * DatosArticulos.Tables(0).Rows(0).Item("FactorUM") * Cantidad
                        Row("Exento") = Exento
                        Row("CodigoAlmacen") = Almacen.CodigoAlmacen
                        Row("CodBarra") = DatosArticulos.Tables(0).Rows(0).Item("CodBarra")
                        ' MontoImpuesto receives the local tax figure computed in the exempt or
                        ' taxed step above. For exempt articles it stays 0.
                        Row("MontoImpuesto") = IvaFinalUsd
                        Row("CodImpuesto") = CodigoIVA
                        Row("CodCaja") = ConfigCaja.CodCaja
                        Row("CodApertura") = CodApertura
                        Row("Orden") = Orden
                        Row("PorcImpuesto") = PorcIVA
                        Row("Devolucion") = 0
                        Row("NumNotaCredito") = ""
                        Row("FechaFactura") = Date.Today
                        Row("CodTecnico") = 0
                        Row("NomTecnico") = ""
                        Row("TipoFacturacion") = ""
                        ' The USD net unit price is stored per sale unit. PrecioUsd_UM below keeps
                        ' the figure before FactorUM is applied.
                        Row("PrecioUsd") = PrecioSinIVA * DatosArticulos.Tables(0).Rows(0).Item("FactorUM")
                        Row("TasaUSD") = Globales.ConfigPOS.TasaCambio.TasaUsd
                        Row("TasaEUR") = Globales.ConfigPOS.TasaCambio.TasaEuro
                        Row("TasaCOP") = Globales.ConfigPOS.TasaCambio.TasaPesos
                        Row("TienePromocion") = GTienePromocion
                        Row("CodPromocion") = CodPromocion
                        Row("ModPromocion") = CInt(CDec(GModPromocion))
                        Row("PorcDescPro") = GPorcDescPro
                        Row("CantidadLlevar") = GCantidadLlevar
                        Row("CantidadPagar") = GCantidadPagar
                        Row("CantidadMaximaExistencia") = GCantidadMaximaExistencia
                        Row("TotalLineaUSD") = (PrecioSinIVA * DatosArticulos.Tables(0).Rows(0).Item("FactorUM") * Cantidad)
                        Row("IvaUSD") = IvaUSD
                        Row("DescuentoUSD") = (MontoDescuentoUSD * DatosArticulos.Tables(0).Rows(0).Item("FactorUM") * Cantidad)
                        Row("Serial") = SerialSuministrado
                        Row("Imei") = IMEISuministrado
                        Row("CostoBs") = 0
                        Row("CostoUsd") = 0
                        ' Serial and IMEI tracking are only recorded for articles sold by the
                        ' unit. Weighed lines always get False.
                        Row("ArtSerializado") = If(UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable")) = "NO", AgregarSerial, False)
                        Row("ArtIMEI") = If(UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable")) = "NO", AgregarIMEI, False)
                        Row("CodCombo") = ""
                        Row("AutorizaDesc") = ""
                        Row("AutorizaCambioPrecio") = ""
                        Row("ArtMedible") = CBool(If(UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable")) = "NO", 0, 1))
                        Row("ArtUMVenta") = DatosArticulos.Tables(0).Rows(0).Item("UMVenta")
                        Row("ArtFactorUM") = DatosArticulos.Tables(0).Rows(0).Item("FactorUM")
                        Row("CodigoListaPrecio") = DatosArticulos.Tables(0).Rows(0).Item("CodigoListaPrecio")
                        ' A DBNull tag on the seller box is stored as "-1" so the column never
                        ' receives DBNull from here.
                        Row("CodVendedorPOS") = If(IsDBNull(Txt_Vendedor.Tag), "-1", Txt_Vendedor.Tag)
                        Row("AplicoDescuentoEspecial") = False
                        Row("PrecioUnt") = PrecioCambio * DatosArticulos.Tables(0).Rows(0).Item("FactorUM")
                        Row("PrecioUntUSD") = PrecioUSDCambio * DatosArticulos.Tables(0).Rows(0).Item("FactorUM")
                        Row("CodListaArtAlt") = "" ''LO DE LA LISTA DE ARTICULOS SUGERIDOS...
                        Row("TotalCantidadXUndMed") = Cantidad * DatosArticulos.Tables(0).Rows(0).Item("FactorUM")
                        ' The four _UM columns keep the per-base-unit prices before FactorUM,
                        ' while Precio, PrecioUsd, PrecioUnt and PrecioUntUSD hold them per sale
                        ' unit.
                        Row("Precio_UM") = PrecioFinal
                        Row("PrecioUsd_UM") = PrecioSinIVA
                        Row("PrecioUnt_UM") = PrecioCambio
                        Row("PrecioUntUSD_UM") = PrecioUSDCambio
                        Row("ArtPorLotes") = DatosArticulos.Tables(0).Rows(0).Item("Perecedero")
                        '----
                        Row("TotalLineaDespDesc") = Row("TotalLinea") - Row("MontoDescuento")
                        Row("TotalLineaDespDescUsd") = Row("TotalLineaUSD") - Row("DescuentoUSD")
                        ' The loyalty percentage is the sum of the customer's rate and the
                        ' additional rate. It is applied to the total after the line discount,
                        ' separately for local currency and for USD.
                        Row("PorcDescFidel") = (PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion)
                        Row("MontoDescuentoFidel") = (Row("TotalLineaDespDesc") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100))
                        Row("MontoDescuentoFidelUsd") = (Row("TotalLineaDespDescUsd") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100))
                        Row("TotalLineaDespDescFidel") = Row("TotalLineaDespDesc") - Row("MontoDescuentoFidel")
                        Row("TotalLineaDespDescFidelUsd") = Row("TotalLineaDespDescUsd") - Row("MontoDescuentoFidelUsd")
                        ' The list price comes from the catalog USD price at today's rate,
                        ' whatever promotion or fixed price was applied to the line.
                        Row("PrecioDeLista") = FormatNumber(DatosArticulos.Tables(0).Rows(0).Item("PrecioUsd") * Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                        Row("PrecioDeListaUsd") = DatosArticulos.Tables(0).Rows(0).Item("PrecioUsd")
                        'Descuento por formas de pago
                        Row("PorcDescFormPago") = 0
                        Row("MontoDescuentoFormPago") = 0
                        Row("MontoDescuentoFormPagoUsd") = 0
                        Row("TotalDespDescuentos") = (Row("TotalLineaDespDescFidel") - Row("MontoDescuentoFormPago"))
                        Row("TotalDespDescuentosUsd") = (Row("TotalLineaDespDescFidelUsd") - Row("MontoDescuentoFormPagoUsd"))
                        Row("Garantia") = DatosArticulos.Tables(0).Rows(0).Item("Garantia")
                        Row("TiempoGarantia") = DatosArticulos.Tables(0).Rows(0).Item("TiempoGarantia")
                        'Info impuestos
                        Row("ArtServicio") = CBool(If(DatosArticulos.Tables(0).Rows(0).Item("ArtInv"), 0, 1))
                        Row("AplicaISLR") = CBool(If(DatosArticulos.Tables(0).Rows(0).Item("ArtInv"), 0, 1))
                        Row("CodRetISLR") = ""
                        Row("AplicaRRMM") = DatosArticulos.Tables(0).Rows(0).Item("AplicaRRMM")
                        Row("CodRetRRMM") = ""
                        'Ubicacion
                        Row("Ubicacion") = ""
                        ' Only non-service lines need a location, and only when the warehouse has
                        ' locations enabled.
                        Row("RequiereUbicacion") = If(CBool(Row("ArtServicio")) = False AndAlso Almacen.UbicacionesActivas = True, True, False) ' No aplica ubicacion para servicios
                        '----
                        If IndiceAReincertar = -1 Then
                            DatosNotaEntrega.Tables("LINE").Rows.Add(Row)
                        Else
                            DatosNotaEntrega.Tables("LINE").Rows.InsertAt(Row, IndiceAReincertar)
                        End If


                        SumaNotaEntrega()
                        ' For an appended row the last grid row is taken as the new line. For a
                        ' reinserted one the given index is used. The index is then used for the
                        ' highlighting at the end of the method.
                        Indice = If(IndiceAReincertar = -1, grd_articulos.Rows.Count - 1, IndiceAReincertar)
                        UltimoIndiceGrdAgregadoModificado = Indice
                        ' RFID is passed by reference, so the caller can tell that a line was
                        ' actually added.
                        RFID = True
                        GoTo RestoDatosNoAgregar
                    Else
                        'ya existe articulo en tabla
                        Dim Select_RowsCart As DataRow()

                        ' A type "05" promotion merges only into a row with the same promotion
                        ' code and a ModPromocion above zero. If none exists, a new line is added.
                        ' Other scans merge on article, warehouse, combo, price list and unit
                        ' only.
                        Select Case GTienePromocion
                            Case "05"
                                Select_RowsCart = DatosNotaEntrega.Tables("LINE").Select($"CodArticulo = '{DatosArticulos.Tables(0).Rows(0).Item("CodArticulo")}' And CodigoAlmacen = '{Almacen.CodigoAlmacen}' and CodCombo = '{GCodigoCombo}' and CodPromocion='{CodPromocion}'  and CodigoListaPrecio = '{DatosArticulos.Tables(0).Rows(0).Item("CodigoListaPrecio")}' and ArtUMVenta = '{UndMed}' and CONVERT([ModPromocion],System.Int32)>0")
                                If Select_RowsCart.Length = 0 Then
                                    GoTo AgregarLineaNueva
                                End If
                            Case Else
                                Select_RowsCart = DatosNotaEntrega.Tables("LINE").Select($"CodArticulo = '{DatosArticulos.Tables(0).Rows(0).Item("CodArticulo")}' And CodigoAlmacen = '{Almacen.CodigoAlmacen}' and CodCombo = '{GCodigoCombo}' and CodigoListaPrecio = '{DatosArticulos.Tables(0).Rows(0).Item("CodigoListaPrecio")}' and ArtUMVenta = '{UndMed}' ")
                        End Select
                        If Select_RowsCart.Length > 0 Then
                            ' The grid row with the same key values as the matched LINE row is
                            ' located so its index can be recorded for highlighting.
                            Dim grd_row = (From grdrow In grd_articulos.Rows.OfType(Of DataGridViewRow)() Where grdrow.Cells("CodArticulo").Value = Select_RowsCart.First.Item("CodArticulo") And grdrow.Cells("CodigoAlmacen").Value = Select_RowsCart.First.Item("CodigoAlmacen") And grdrow.Cells("CodCombo").Value = Select_RowsCart.First.Item("CodCombo") And grdrow.Cells("CodigoListaPrecio").Value = Select_RowsCart.First.Item("CodigoListaPrecio") And grdrow.Cells("ArtUMVenta").Value = Select_RowsCart.First.Item("ArtUMVenta") Select grdrow).ToArray.First()
                            Indice = grd_articulos.Rows.IndexOf(grd_row)
                            UltimoIndiceGrdAgregadoModificado = Indice
                            If Select_RowsCart.First.Item("CodArticulo") = DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") Then
                                Dim PrecioTotalNotaActual As Decimal = 0
                                Dim PrecioTotalNotaActualUSD As Decimal = 0
                                Dim CantidadFinal As Decimal = 0
                                Dim CantidadTotalFinalUM As Decimal = 0
                                ' The new quantity's amounts are added to the running totals.
                                ' Discounts are recomputed for the whole quantity and scaled by
                                ' the stored ArtFactorUM. Example: a quantity of 2 plus 1 gives 3,
                                ' TotalLinea 800 becomes 1200, and a unit discount of 40 gives a
                                ' MontoDescuento of 120.
                                PrecioTotalNotaActual = PrecioFinal * Cantidad
                                PrecioTotalNotaActualUSD = PrecioSinIVA * Cantidad
                                CantidadFinal = Select_RowsCart.First.Item("Cantidad") + Cantidad
                                'Si se maneja unidad alternativa
                                CantidadTotalFinalUM = CantidadFinal * Select_RowsCart.First.Item("ArtFactorUM")
                                Select_RowsCart.First.Item("Cantidad") = CantidadFinal
                                ' The stored discount percentage is replaced only when a direct
                                ' promotion percentage is active. Otherwise the row keeps its
                                ' earlier percentage.
                                If GPorcDescPro > 0 Then
                                    Select_RowsCart.First.Item("PorcDescuento") = PorcDesc
                                End If
                                Select_RowsCart.First.Item("TotalLinea") = Select_RowsCart.First.Item("TotalLinea") + (PrecioTotalNotaActual * Select_RowsCart.First.Item("ArtFactorUM"))
                                Select_RowsCart.First.Item("MontoDescuento") = MontoDescuento * CantidadTotalFinalUM
                                Select_RowsCart.First.Item("TotalLineaUSD") = Select_RowsCart.First.Item("TotalLineaUSD") + (PrecioTotalNotaActualUSD * Select_RowsCart.First.Item("ArtFactorUM"))
                                Select_RowsCart.First.Item("DescuentoUSD") = MontoDescuentoUSD * CantidadTotalFinalUM
                                Select_RowsCart.First.Item("ModPromocion") = CInt(CDec(GModPromocion))
                                Select_RowsCart.First.Item("TotalCantidadXUndMed") = Select_RowsCart.First.Item("Cantidad") * Select_RowsCart.First.Item("ArtFactorUM") ''se agrego para llevar control alternativo
                                ' For taxed lines, tax is recomputed from the merged totals, not
                                ' from the per-unit figures used for a new line. Continuing the
                                ' example at 16%, (1200 - 120) × 0.16 = 172.80. Exempt lines add
                                ' this scan's Exento to the existing one.
                                If PorcIVA = 0 Then
                                    Select_RowsCart.First.Item("Exento") = Select_RowsCart.First.Item("Exento") + Exento
                                    Select_RowsCart.First.Item("MontoImpuesto") = 0
                                    Select_RowsCart.First.Item("IVAUSD") = 0
                                Else
                                    Select_RowsCart.First.Item("Exento") = 0
                                    Select_RowsCart.First.Item("MontoImpuesto") = (Select_RowsCart.First.Item("TotalLinea") - Select_RowsCart.First.Item("MontoDescuento")) * (Select_RowsCart.First.Item("PorcImpuesto") / 100)
                                    Select_RowsCart.First.Item("IVAUSD") = (Select_RowsCart.First.Item("TotalLineaUSD") - Select_RowsCart.First.Item("DescuentoUSD")) * (Select_RowsCart.First.Item("PorcImpuesto") / 100)
                                End If
                                ' The discount chain is rebuilt from the merged totals so the
                                ' loyalty and payment-method amounts follow the new quantity.
                                Select_RowsCart.First.Item("TotalLineaDespDesc") = Select_RowsCart.First.Item("TotalLinea") - Select_RowsCart.First.Item("MontoDescuento")
                                Select_RowsCart.First.Item("TotalLineaDespDescUsd") = Select_RowsCart.First.Item("TotalLineaUSD") - Select_RowsCart.First.Item("DescuentoUSD")
                                Select_RowsCart.First.Item("PorcDescFidel") = (PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion)
                                Select_RowsCart.First.Item("MontoDescuentoFidel") = (Select_RowsCart.First.Item("TotalLineaDespDesc") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100))
                                Select_RowsCart.First.Item("MontoDescuentoFidelUsd") = (Select_RowsCart.First.Item("TotalLineaDespDescUsd") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100))
                                Select_RowsCart.First.Item("TotalLineaDespDescFidel") = Select_RowsCart.First.Item("TotalLineaDespDesc") - Select_RowsCart.First.Item("MontoDescuentoFidel")
                                Select_RowsCart.First.Item("TotalLineaDespDescFidelUsd") = Select_RowsCart.First.Item("TotalLineaDespDescUsd") - Select_RowsCart.First.Item("MontoDescuentoFidelUsd")
                                'Descuento por formas de pago
                                Select_RowsCart.First.Item("MontoDescuentoFormPago") = Select_RowsCart.First.Item("TotalLineaDespDesc") * (Select_RowsCart.First.Item("PorcDescFormPago") / 100)
                                Select_RowsCart.First.Item("MontoDescuentoFormPagoUsd") = Select_RowsCart.First.Item("TotalLineaDespDescUsd") * (Select_RowsCart.First.Item("PorcDescFormPago") / 100)
                                Select_RowsCart.First.Item("TotalDespDescuentos") = Select_RowsCart.First.Item("TotalLineaDespDescFidel") - Select_RowsCart.First.Item("MontoDescuentoFormPago")
                                Select_RowsCart.First.Item("TotalDespDescuentosUsd") = Select_RowsCart.First.Item("TotalLineaDespDescFidelUsd") - Select_RowsCart.First.Item("MontoDescuentoFormPagoUsd")
                                SumaNotaEntrega()
                            End If
                            RFID = True
                        End If
                    End If


' Shared cleanup for added, merged and abandoned weighed scans. It clears the weight state, calls
' SumaNotaEntrega again, resets the input box and clears the Descripcion cell selection.
RestoDatosNoAgregar:
                    Peso = 0
                    MontoPeso = False
                    SumaNotaEntrega()
                    txt_barra.Text = ""
                    txt_barra.Focus()
                    For i As Integer = 0 To grd_articulos.RowCount - 1
                        If grd_articulos.Rows(i).Cells("Descripcion").Selected Then
                            grd_articulos.Rows(i).Cells("Descripcion").Selected = False
                        End If
                    Next

                Else
                    ' This branch is reached when the article has no stock rows at all, whatever
                    ' its inventory flag says.
                    FrmMensaje_SoloAceptar.Show("Este articulo no tiene existencia, por favor verifique", "Información de sistema")
                    Peso = 0
                    MontoPeso = False
                    SumaNotaEntrega()
                    txt_barra.Text = ""
                    txt_barra.Focus()
                End If
            Else
                ' When the code cut from a scale barcode is not found, the full scanned code is
                ' tried once. After the reset Codigo equals Codigo1, so a second failure falls
                ' through to the not-found message instead of looping.
                If Codigo.StartsWith(Globales.ConfigBalanza.CodInicio) AndAlso Codigo <> Codigo1 Then
                    Codigo = Codigo1
                    GoTo Refrescar
                Else
                    FrmMensaje_SoloAceptar.Show("El producto seleccionado no existe, por favor verifique", "Información de sistema")
                    Peso = 0
                    MontoPeso = False
                    SumaNotaEntrega()
                    Globales.GArtVerificado = False
                    FormActivo = Me
                    txt_barra.Text = ""
                    txt_barra.Focus()
                    Exit Sub
                End If
            End If
        Else
            FrmMensaje_SoloAceptar.Show("El producto seleccionado no existe, por favor verifique", "Información de sistema")
            Peso = 0
            MontoPeso = False
            SumaNotaEntrega()
            Globales.GArtVerificado = False
            FormActivo = Me
            txt_barra.Text = ""
            txt_barra.Focus()
            Exit Sub
        End If
        '--

        Try

            ' NumLineas is rewritten as 1, 2, 3… in row order, skipping rows marked Deleted. This
            ' closes gaps and duplicates left by deletions or by reinsertion at an index.
            Dim IndiceLine As Integer = 0
            For r As Integer = 0 To DatosNotaEntrega.Tables("LINE").Rows.Count - 1
                If Not DatosNotaEntrega.Tables("LINE").Rows(r).RowState = System.Data.DataRowState.Deleted Then
                    IndiceLine = IndiceLine + 1
                    DatosNotaEntrega.Tables("LINE").Rows(r).Item("NumLineas") = IndiceLine
                End If

            Next

            ' SERIAL, LOTES and UBICACIONES each get their own NroLinea sequence by their own row
            ' order, skipping Deleted rows. The numbering is not tied to NumLineas in LINE. Any
            ' exception in this block is caught, so the steps below still run.
            Dim IndiceSerial As Integer = 0
            If DatosNotaEntrega.Tables("SERIAL").Rows.Count > 0 Then
                For r As Integer = 0 To DatosNotaEntrega.Tables("SERIAL").Rows.Count - 1
                    If Not DatosNotaEntrega.Tables("SERIAL").Rows(r).RowState = System.Data.DataRowState.Deleted Then
                        IndiceSerial = IndiceSerial + 1
                        DatosNotaEntrega.Tables("SERIAL").Rows(r).Item("NroLinea") = IndiceSerial
                    End If

                Next
            End If

            Dim IndiceLote As Integer = 0
            If DatosNotaEntrega.Tables("LOTES").Rows.Count > 0 Then
                For r As Integer = 0 To DatosNotaEntrega.Tables("LOTES").Rows.Count - 1
                    If Not DatosNotaEntrega.Tables("LOTES").Rows(r).RowState = System.Data.DataRowState.Deleted Then
                        IndiceLote = IndiceLote + 1
                        DatosNotaEntrega.Tables("LOTES").Rows(r).Item("NroLinea") = IndiceLote
                    End If

                Next
            End If

            Dim IndiceUbicacion As Integer = 0
            If DatosNotaEntrega.Tables("UBICACIONES").Rows.Count > 0 Then
                For r As Integer = 0 To DatosNotaEntrega.Tables("UBICACIONES").Rows.Count - 1
                    If Not DatosNotaEntrega.Tables("UBICACIONES").Rows(r).RowState = System.Data.DataRowState.Deleted Then
                        IndiceUbicacion = IndiceUbicacion + 1
                        DatosNotaEntrega.Tables("UBICACIONES").Rows(r).Item("NroLinea") = IndiceUbicacion
                    End If

                Next
            End If

        Catch ex As Exception

        End Try

        ' Indice is still -1 when no line was added or merged, and that value is what
        ' PintarCeldasEspeciales receives.
        UltimoIndiceGrdAgregadoModificado = Indice
        PintarCeldasEspeciales(Indice)
        Globales.GArtVerificado = False
        ' AcceptChanges runs after renumbering because the loops above rely on RowState to skip
        ' Deleted rows. Committing removes those rows and marks the rest as Unchanged.
        DatosNotaEntrega.AcceptChanges()
        txt_barra.Focus()
    End Sub


End Class
