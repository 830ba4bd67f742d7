' Turns one scanned or typed article code into a line of the quotation held in the "LINE" table of
' DatosCotizacion. The code is first resolved to article data, which may mean splitting a scale
' barcode into an article code and a weight. The article must then pass sale, block, price and
' stock checks. Next come the unit prices in local currency and dollars, with tax and discounts,
' before a new row is added or inserted, or the quantity is added to a matching row. Weight passes
' between calls through the Peso and MontoPeso fields, and promotion details through Globales
' fields that BuscarPromocionAplicar fills. Most exits refresh totals with SumaCotizacion, and
' paths that reach the end also renumber lines and repaint the touched grid row.
Imports EVSAZA.Reportes
Imports System.Globalization
Imports DevComponents.DotNetBar
Imports System.Net.Mail
Imports System.Security.Permissions
Imports System.Net.Mime

Partial Public Class Frm_Cotizacion
    Inherits System.Windows.Forms.Form


#Region "FUNCIONES Y PROCEDIMIENTOS"

    ''' <summary>
    ''' Codigo is a barcode or article code. IndiceAReincertar is -1 to append the line, or
    ''' otherwise the table position to insert it at. RFID is set True when a line is added or
    ''' merged, or when the promotion step takes over the scan.
    ''' </summary>
    Public Sub BuscarProducto(Codigo As String, Optional UndMed As String = "", Optional ByRef RFID As Boolean = False, Optional Pesado As Decimal = 0, Optional IndiceAReincertar As Integer = -1)

        ' Promotion globals are reset on every call so that a previous scan's promotion cannot be
        ' copied onto this line. GCantidadMaximaExistencia uses -1 rather than 0 as its cleared
        ' value.
        Globales.CodPromocion = ""
        Globales.GTienePromocion = ""
        Globales.GModPromocion = "0"
        Globales.GPorcDescPro = 0
        PorcDescProSiCant = 0
        Globales.GCantidadLlevar = 0
        Globales.GCantidadPagar = 0
        Globales.GCantidadMaximaExistencia = -1
        Dim PrecioPromoPesable As Decimal = 0

        'Limpiar data de combos
        Globales.GCodigoCombo = ""
        ' These flags go to VerificaAgregarNuevaLinea and later to the row's ArtSerializado and
        ' ArtIMEI columns, but only for non-weighable articles.
        Dim SerialArticulo As Boolean = False
        Dim ImeiSerialArticulo As Boolean = False
        Dim ArtTieneIMEI As Boolean = False
        Globales.GArtVerificado = False
        ' Stays -1 when no grid row is added or merged, and that is the value
        ' PintarCeldasEspeciales then receives at the end.
        Dim Indice As Integer = -1
        ' MontoPeso already True on entry means a weight is in hand. The article is reloaded and
        ' control jumps straight to pricing, skipping the sale, block, combo, promotion, price and
        ' stock checks.
        If MontoPeso = True Then
            ObtenerDatosArticulo(Codigo)
            ' When the POS does not sell by unit of measure, the sale unit is forced and FactorUM
            ' is set to 1 in the loaded row. Every later multiplication by FactorUM then leaves
            ' amounts unchanged.
            If Globales.ConfigPOS.VentaPorUndMed = False Then
                UndMed = DatosArticulos.Tables(0).Rows(0)("UMVenta")
                DatosArticulos.Tables(0).Rows(0)("FactorUM") = 1
            Else
                ' On failure the weight state is dropped so that the next scan does not reuse it.
                If VerificarUnidadMedidaAlternativa(UndMed) = False Then
                    Peso = 0
                    MontoPeso = False
                    txt_barra.Text = ""
                    txt_barra.Focus()
                    Exit Sub
                End If
            End If
            ' Jumps to the pricing step, inside the stock check.
            GoTo Continuar
        Else
            ' On a normal scan the weight starts at zero and can only come from the scale barcode
            ' below or from the weight dialog.
            Peso = 0
            MontoPeso = False
            'Condicional para buscar por codigo de balanza con el codigo del articulo, 
            'ya que en algunos ingresa el codigo del articulo, pero esta asociado al de balanza
            Codigo1 = Codigo
            Try
                ' A scale barcode starts with CodInicio and has exactly LongCodBarra characters.
                ' The whole code is first tried as an article in the current price list, and it is
                ' split only if no row comes back.
                If Codigo.StartsWith(Globales.ConfigBalanza.CodInicio) And Len(Codigo) = CDbl(Globales.ConfigBalanza.LongCodBarra) Then
                    DatosArticulos = Globales.Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, Globales.GCodListaPrecioActual)
                    If DatosArticulos.Tables(0).Rows.Count = 0 Then
                        ' Mid is 1-based. For example, with weight digits "01250",
                        ' CantValoresEnteros 2 and CantValoresDecimales 3, the text becomes "01" +
                        ' separator + "250", which is 1.250 in the current culture.
                        Dim pesoColum As String = Mid(Codigo, Globales.ConfigBalanza.PosicionIniPesoArt, Globales.ConfigBalanza.LongPesoArt)
                        Peso = CDec(Mid(pesoColum, 1, Globales.ConfigBalanza.CantValoresEnteros) & CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator.ToString &
                                        Mid(pesoColum, Globales.ConfigBalanza.CantValoresEnteros + 1, Globales.ConfigBalanza.CantValoresDecimales))
                        ' Codigo now holds only the embedded article part. The original text stays
                        ' in Codigo1 for the retry below.
                        Codigo = Mid(Codigo, Globales.ConfigBalanza.PosicionIniCodArt, Globales.ConfigBalanza.LongCodArt)
                        ' The tables are cleared so that the empty result of the whole-code lookup
                        ' is not read as the article; ObtenerDatosArticulo reloads them next.
                        DatosArticulos.Tables.Clear()
                    End If
                End If
            Catch
                'Si ocurre un error en el if de arriba dejamos seguir el conde como esta, 
                'ya que va a ingresar a los else que buscan por codigo de articulo
            End Try
        End If

' Retry target: if the split code finds nothing, the lookup runs again here with the original
' code.
Prueba:
        ObtenerDatosArticulo(Codigo)
        ' No tables at all is handled by the outer Else as a missing product; tables with no rows
        ' go to the inner Else, which may retry first.
        If DatosArticulos.Tables.Count > 0 Then
            If DatosArticulos.Tables(0).Rows.Count > 0 Then
                ' Articles not for sale and blocked articles are rejected before any weight prompt
                ' or promotion lookup.
                If DatosArticulos.Tables(0).Rows(0)("ArtVent") = False Then
                    FrmMensaje_SoloAceptar.Show("Artículo no disponible para su venta", "Información de sistema")
                    FormActivo = Me
                    Me.txt_barra.Text = ""
                    Me.txt_barra.Focus()
                    Exit Sub
                End If
                If DatosArticulos.Tables(0).Rows(0)("Bloqueado") = True Then
                    FrmMensaje_SoloAceptar.Show("El artículo se encuentra bloquedo", "Información de sistema")
                    FormActivo = Me
                    Me.txt_barra.Text = ""
                    Me.txt_barra.Focus()
                    Exit Sub
                End If
                ' Any Pesable value other than "NO", in any letter case, marks a weighable
                ' article.
                If Not UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO" Then
                    ' Without a weight, Frm_Monto is set up with Caso "PESOCOTIZACION". It is
                    ' shown modally only if it was not yet created; an existing instance is just
                    ' brought to the front and reset.
                    If Peso = 0 Then
                        If Frm_Monto.Created = False Then
                            Frm_Monto.StartPosition = FormStartPosition.CenterScreen
                            Frm_Monto.TopMost = True
                            Frm_Monto.Text = "Ingrese Peso"
                            Frm_Monto.txt_filtro.MaxLength = 10
                            Frm_Monto.Lbl_nombre.Text = "Peso"
                            Frm_Monto.PermiteDecimal = True
                            Frm_Monto.Caso = "PESOCOTIZACION"
                            Frm_Monto.Label1.Text = DatosArticulos.Tables(0).Rows(0)("NomArticulo")
                            Frm_Monto.txt_filtro.Text = ""
                            Frm_Monto.txt_filtro.Enabled = True
                            Frm_Monto.txt_filtro.SelectAll()
                            Frm_Monto.txt_filtro.Focus()
                            Frm_Monto.ShowDialog()
                        Else
                            Frm_Monto.BringToFront()
                            Frm_Monto.TopMost = True
                            Frm_Monto.Text = "Ingrese Peso"
                            Frm_Monto.txt_filtro.MaxLength = 10
                            Frm_Monto.Lbl_nombre.Text = "Peso"
                            Frm_Monto.PermiteDecimal = True
                            Frm_Monto.Caso = "PESOCOTIZACION"
                            Frm_Monto.Label1.Text = DatosArticulos.Tables(0).Rows(0)("NomArticulo")
                            Frm_Monto.txt_filtro.Text = ""
                            Frm_Monto.txt_filtro.Enabled = True
                            Frm_Monto.txt_filtro.SelectAll()
                            Frm_Monto.txt_filtro.Focus()
                        End If

                        ' If no weight has been set by this point, the scan stops with this form
                        ' marked active and nothing is added.
                        If Peso = 0 Then
                            FormActivo = Me
                            Exit Sub
                        End If
                    Else
                        ' Marks the weight as in hand; the quantity step below reads it and clears
                        ' it.
                        MontoPeso = True
                    End If
                End If

                'Validar si el articulo escaneado es un combo
                If DatosArticulos.Tables(0).Rows(0)("NomGrpArticulo") = "COMBO" Then
                    ' The combo code and name are placed in globals for ConsultarLineaCombo. The
                    ' code is cleared afterwards because the matching filters below use
                    ' GCodigoCombo. Combos never reach the single-line logic.
                    Globales.GCodigoCombo = DatosArticulos.Tables(0).Rows(0)("CodArticulo")
                    Globales.GNombreCombo = DatosArticulos.Tables(0).Rows(0)("NomArticulo")
                    ConsultarLineaCombo(DatosArticulos.Tables(0).Rows(0)("CodArticulo"))
                    FormActivo = Me
                    Globales.GCodigoCombo = ""
                    txt_barra.Text = ""
                    Exit Sub
                End If

                ' The same unit-of-measure handling as on the re-entry path, now for a fresh scan.
                If Globales.ConfigPOS.VentaPorUndMed = False Then
                    UndMed = DatosArticulos.Tables(0).Rows(0)("UMVenta")
                    DatosArticulos.Tables(0).Rows(0)("FactorUM") = 1
                Else
                    ' A failed alternative unit clears the barcode box and ends the scan.
                    If VerificarUnidadMedidaAlternativa(UndMed) = False Then
                        Peso = 0
                        MontoPeso = False
                        txt_barra.Text = ""
                        txt_barra.Focus()
                        Exit Sub
                    End If
                End If

                'VERIFICAR SI TIENE PROMOCION ACTIVO PARA CARGAR PRECIO PROMO SEGUN VENDEDOR
                Dim VerificarPromoDesc As Boolean = False
                ' The seller code is "-1" when Txt_Vendedor.Tag is DBNull. The promotion lookup
                ' works on the quotation data, the grid and the article data, and may fill the
                ' Globales promotion fields used below.
                Dim PromocionObj As Promociones = New Promociones
                PromocionObj.BuscarPromocionAplicar(DatosCotizacion, Grd_Articulos, DatosArticulos, PorcDescProSiCant, Almacen, Lbl_Ncotizacion.Text, "", If(IsDBNull(Txt_Vendedor.Tag), "-1", Txt_Vendedor.Tag), Peso, Me, FormActivo, VerificarPromoDesc)
                ' When the promotion step reports it took over, no line is built here; the scan
                ' only gets the common cleanup at Exit_Sub.
                If VerificarPromoDesc = True Then
                    RFID = True
                    GoTo Exit_Sub
                End If

                ' A zero list price stops the scan before any line is created.
                If DatosArticulos.Tables(0).Rows(0)("Precio") = 0 Then
                    FrmMensaje_SoloAceptar.Show("El producto seleccionado no posee precio, por favor verifique", "Información de sistema")
                    FormActivo = Me
                    Me.txt_barra.Text = ""
                    Me.txt_barra.Focus()
                    Exit Sub
                End If

                ' Without rows in the second table, an inventory article is rejected for lack of
                ' stock, unless negative billing is allowed.
                If DatosArticulos.Tables(1).Rows.Count > 0 OrElse Not CBool(DatosArticulos.Tables(0).Rows(0)("ArtInv")) OrElse ConfigPOS.FacturarNegativo Then
' Re-entry target for a scan whose weight was entered earlier; it skips the existence test above.
Continuar:
                    If DatosArticulos.Tables(0).Rows(0)("ArtInv") Then

                    Else

                    End If

                    ' Quantity is 1 unless a weight replaces it below. Decimal locals set to
                    ' Nothing start at 0.
                    Dim CantDec As Decimal = 1
                    Dim ExentoUsd As Decimal = Nothing
                    Dim IvaUSD As Decimal = Nothing
                    Dim Exento As Decimal = Nothing
                    Dim Iva As Decimal = Nothing
                    Dim PorcIva As Decimal
                    Dim MontoDesc As Decimal = Nothing
                    Dim PorcDesc As Decimal = Nothing
                    Dim TxtDescuentoUsd As Decimal = 0

                    Dim PrecioUndxUM As Decimal = 0
                    Dim PrecioUSDUndxUM As Decimal = 0

                    Dim PrecioUntConIva As Decimal = 0
                    Dim PrecioUntConIvaUsd As Decimal = 0

                    ' Tax code and rate come from the article row. A rate of 0 selects the exempt
                    ' branch further down.
                    Dim TxtImpuesto As String = DatosArticulos.Tables(0).Rows(0)("Impuesto")
                    PorcIva = DatosArticulos.Tables(0).Rows(0)("PorcImpuesto")

                    ' Per-unit discount by promotion type. "02" and "04" use PorcDescProSiCant,
                    ' "01" and "03" use GPorcDescPro, and anything else gives no discount.
                    ' MontoDesc is taken from PrecioUsd and TxtDescuentoUsd from the local Precio.
                    ' With PrecioUsd 10, Precio 360 and 15%, they are 1.50 and 54.00.
                    Select Case Globales.GTienePromocion
                        Case "02"
                            PorcDesc = PorcDescProSiCant
                            MontoDesc = FormatNumber(((DatosArticulos.Tables(0).Rows(0)("PrecioUsd") * PorcDescProSiCant) / 100), 2)
                            TxtDescuentoUsd = FormatNumber(((DatosArticulos.Tables(0).Rows(0)("Precio") * PorcDescProSiCant) / 100), 2)
                            SumaCotizacion()

                        Case "04"
                            PorcDesc = PorcDescProSiCant
                            MontoDesc = FormatNumber(((DatosArticulos.Tables(0).Rows(0)("PrecioUsd") * PorcDescProSiCant) / 100), 2)
                            TxtDescuentoUsd = FormatNumber(((DatosArticulos.Tables(0).Rows(0)("Precio") * PorcDescProSiCant) / 100), 2)
                            SumaCotizacion()

                        Case "01", "03"
                            PorcDesc = Globales.GPorcDescPro
                            MontoDesc = FormatNumber(((DatosArticulos.Tables(0).Rows(0)("PrecioUsd") * Globales.GPorcDescPro) / 100), 2)
                            TxtDescuentoUsd = FormatNumber(((DatosArticulos.Tables(0).Rows(0)("Precio") * Globales.GPorcDescPro) / 100), 2)
                            SumaCotizacion()

                        Case Else
                            PorcDesc = Nothing
                            MontoDesc = FormatNumber(0, 2)
                            TxtDescuentoUsd = FormatNumber(0, 2)
                            SumaCotizacion()
                    End Select
                    ' Weighable articles take the weight as their quantity. Without one, the
                    ' weight state is cleared and control leaves through Exit_Sub without a line.
                    If UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO" Then
                        CantDec = 1
                    Else
                        If MontoPeso Then
                            MontoPeso = False
                            CantDec = Peso
                        Else
                            Peso = 0
                            MontoPeso = False
                            txt_barra.Text = ""
                            txt_barra.Focus()
                            GoTo Exit_Sub
                        End If
                    End If

                    ' Pricing builds a tax-inclusive unit price, trims it to cents, and backs the
                    ' net price out of it. That way net × (1 + rate) gives back the displayed
                    ' gross.
                    Select Case Globales.GTienePromocion
                        Case "05"
                            ' A promotional weighable dollar price, when above zero, is used as
                            ' the net price, and the local price is that times the dollar rate.
                            If PrecioPromoPesable > 0 Then
                                PrecioUSDUndxUM = PrecioPromoPesable
                                PrecioUndxUM = FormatNumber((PrecioPromoPesable * Globales.ConfigPOS.TasaCambio.TasaUsd), 2)
                            Else
                                PrecioUSDUndxUM = DatosArticulos.Tables(0).Rows(0)("PrecioUsd")
                                If DatosArticulos.Tables(0).Rows(0)("PrecioFijo") = True Then
                                    PrecioUndxUM = DatosArticulos.Tables(0).Rows(0)("Precio")
                                Else
                                    PrecioUndxUM = FormatNumber((DatosArticulos.Tables(0).Rows(0)("PrecioUsd") * Globales.ConfigPOS.TasaCambio.TasaUsd), 2)
                                End If
                                ' Example at 16%: a net of 9.99 gives a gross of 11.5884. Cut to
                                ' 11.58, it backs out to a net of 11.58 / 1.16 = 9.98276.
                                PrecioUntConIvaUsd = PrecioUSDUndxUM + (PrecioUSDUndxUM * (PorcIva / 100))

                                ' When IsRedondearMonto accepts the amount, it is cut to two
                                ' decimals by Picardecimales and raised by one cent.
                                If IsRedondearMonto(PrecioUntConIvaUsd) Then
                                    PrecioUntConIvaUsd = Picardecimales(PrecioUntConIvaUsd, 2)
                                    PrecioUntConIvaUsd = PrecioUntConIvaUsd + 0.01D
                                End If
                                ' Six decimals are kept for the local conversion, but the net
                                ' dollar price below is derived from the two-decimal gross.
                                PrecioUntConIvaUsd = Picardecimales(PrecioUntConIvaUsd, 6)
                                PrecioUntConIva = (PrecioUntConIvaUsd * Globales.ConfigPOS.TasaCambio.TasaUsd)
                                PrecioUSDUndxUM = Picardecimales(PrecioUntConIvaUsd, 2) / (1 + (PorcIva / 100))
                                If DatosArticulos.Tables(0).Rows(0)("PrecioFijo") = True Then
                                    PrecioUndxUM = DatosArticulos.Tables(0).Rows(0)("Precio")
                                Else
                                    PrecioUndxUM = (PrecioUSDUndxUM * Globales.ConfigPOS.TasaCambio.TasaUsd)
                                End If
                            End If

                        Case Else
                            ' With a fixed price the local Precio is authoritative, and the dollar
                            ' figures are derived by dividing by the dollar rate.
                            If DatosArticulos.Tables(0).Rows(0)("PrecioFijo") Then
                                PrecioUndxUM = DatosArticulos.Tables(0).Rows(0)("Precio")
                                PrecioUSDUndxUM = FormatNumber((PrecioUndxUM / Globales.ConfigPOS.TasaCambio.TasaUsd), 2)
                                PrecioUntConIva = (PrecioUndxUM + (PrecioUndxUM * (PorcIva / 100)))

                                PrecioUntConIvaUsd = ((PrecioUndxUM + (PrecioUndxUM * (PorcIva / 100))) / Globales.ConfigPOS.TasaCambio.TasaUsd)
                                ' Non-weighable articles get the cent adjustment on the local
                                ' gross, and weighable ones on the dollar gross.
                                If UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO" Then
                                    If IsRedondearMonto(PrecioUntConIva) Then
                                        PrecioUntConIva = Picardecimales(PrecioUntConIva, 2)
                                        PrecioUntConIva = PrecioUntConIva + 0.01D
                                    End If
                                Else
                                    If IsRedondearMonto(PrecioUntConIvaUsd) Then
                                        PrecioUntConIvaUsd = Picardecimales(PrecioUntConIvaUsd, 2)
                                        PrecioUntConIvaUsd = PrecioUntConIvaUsd + 0.01D
                                    End If
                                End If
                                PrecioUntConIvaUsd = Picardecimales(PrecioUntConIvaUsd, 2)

                                PrecioUSDUndxUM = PrecioUntConIvaUsd / (1 + (PorcIva / 100))
                                ' For non-weighable articles the local net is backed out of the
                                ' local gross. For weighable ones the local gross is rebuilt from
                                ' the dollar gross, and the list Precio stays as the net.
                                If UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO" Then
                                    PrecioUndxUM = PrecioUntConIva / (1 + (PorcIva / 100))
                                Else
                                    PrecioUntConIva = (PrecioUntConIvaUsd * Globales.ConfigPOS.TasaCambio.TasaUsd)
                                    PrecioUndxUM = DatosArticulos.Tables(0).Rows(0)("Precio")
                                End If
                            Else

                                ' Without a fixed price the dollar price is authoritative, and
                                ' local amounts are the dollar figures times the dollar rate.
                                PrecioUSDUndxUM = DatosArticulos.Tables(0).Rows(0)("PrecioUsd")
                                PrecioUndxUM = FormatNumber((DatosArticulos.Tables(0).Rows(0)("PrecioUsd") * Globales.ConfigPOS.TasaCambio.TasaUsd), 2)
                                PrecioUntConIvaUsd = PrecioUSDUndxUM + (PrecioUSDUndxUM * (PorcIva / 100))


                                ' Only weighable articles have their dollar gross cut to cents
                                ' here; non-weighable ones keep the unrounded gross.
                                If UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO" Then
                                Else
                                    If IsRedondearMonto(PrecioUntConIvaUsd) Then
                                        PrecioUntConIvaUsd = Picardecimales(PrecioUntConIvaUsd, 2)
                                        PrecioUntConIvaUsd = PrecioUntConIvaUsd + 0.01D
                                    End If
                                    PrecioUntConIvaUsd = Picardecimales(PrecioUntConIvaUsd, 2)
                                End If
                                PrecioUntConIva = (PrecioUntConIvaUsd * Globales.ConfigPOS.TasaCambio.TasaUsd)
                                PrecioUSDUndxUM = PrecioUntConIvaUsd / (1 + (PorcIva / 100))
                                PrecioUndxUM = (PrecioUSDUndxUM * Globales.ConfigPOS.TasaCambio.TasaUsd)
                            End If
                    End Select

                    ' The automatic article discount applies only when no promotion was found. It
                    ' is taken on the net dollar unit price and converted to local currency for
                    ' the on-screen discount box. For example, net 10.00 at 5% and a rate of 36
                    ' gives 0.50 dollars and adds 18.00 to the box.
                    If DatosArticulos.Tables(0).Rows(0)("PorcDescAuto") > 0 AndAlso Globales.GTienePromocion = "" Then
                        PorcDesc = DatosArticulos.Tables(0).Rows(0)("PorcDescAuto")
                        MontoDesc = FormatNumber(((PrecioUSDUndxUM * (CDec(DatosArticulos.Tables(0).Rows(0)("PorcDescAuto")) / 100))), 2)
                        TxtDescuentoUsd = FormatNumber((MontoDesc * Globales.ConfigPOS.TasaCambio.TasaUsd), 2)
                        txt_descuento.Text = CDec(RemCurSymbol(txt_descuento.Text)) + TxtDescuentoUsd
                    End If

                    ' Exempt articles record their whole net amount as Exento, and taxed ones
                    ' record tax instead; each line fills only one of the two.
                    If DatosArticulos.Tables(0).Rows(0)("PorcImpuesto") = 0 Then
                        ' Example: a net of 4.00, FactorUM 1 and a weight of 2.5 give an exempt
                        ' amount of 10.00 dollars before conversion.
                        ExentoUsd = PrecioUSDUndxUM * DatosArticulos.Tables(0).Rows(0)("FactorUM") * CantDec
                        Exento = FormatNumber(ExentoUsd * Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                    Else
                        ' Tax is charged on the net amount after discount, times FactorUM. For
                        ' example, net 10, discount 1, quantity 2, factor 1 at 16% gives (20 - 2)
                        ' × 0.16 = 2.88 dollars.
                        IvaUSD = ((PrecioUSDUndxUM * CantDec) - (MontoDesc * CantDec)) * DatosArticulos.Tables(0).Rows(0)("FactorUM") * (DatosArticulos.Tables(0).Rows(0)("PorcImpuesto") / 100)
                        ' The local tax is the dollar tax times the dollar rate, formatted to two
                        ' decimals.
                        Iva = FormatNumber(IvaUSD * Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                    End If

                    ' A True result builds a separate row. Otherwise the Else branch looks for a
                    ' matching row to add the quantity to.
                    If VerificaAgregarNuevaLinea(DatosArticulos, SerialArticulo, ImeiSerialArticulo, Almacen.CodigoAlmacen, "", DatosArticulos.Tables(0).Rows(0)("CodigoListaPrecio"), UndMed) = True Then
' Also reached from the merge branch when a type "05" promotion has no matching row yet.
NuevaLinea:
                        Dim NewRow As DataRow
                        NewRow = DatosCotizacion.Tables("LINE").NewRow
                        NewRow("NumFactura") = Lbl_Ncotizacion.Text
                        ' An appended row is numbered count + 1 and an inserted row index + 1. The
                        ' loop at the end renumbers every row anyway.
                        NewRow("NumLineas") = If(IndiceAReincertar = -1, DatosCotizacion.Tables("LINE").Rows.Count + 1, IndiceAReincertar + 1)
                        NewRow("CodArticulo") = DatosArticulos.Tables(0).Rows(0)("CodArticulo")
                        NewRow("Descripcion") = DatosArticulos.Tables(0).Rows(0)("NomArticulo")
                        NewRow("Cantidad") = CantDec
                        ' Row prices are per sale unit, so they are multiplied by FactorUM, while
                        ' the _UM columns keep the per-base-unit values. A net of 2.00 with
                        ' FactorUM 12 and quantity 3 gives Precio 24.00, TotalLinea 72.00 and
                        ' TotalCantidadXUndMed 36.
                        NewRow("Precio") = (PrecioUndxUM * DatosArticulos.Tables(0).Rows(0)("FactorUM"))
                        NewRow("PorcDescuento") = PorcDesc
                        ' The local discount comes from TxtDescuentoUsd and the dollar discount
                        ' from MontoDesc, both scaled by FactorUM and quantity.
                        NewRow("MontoDescuento") = (TxtDescuentoUsd * DatosArticulos.Tables(0).Rows(0)("FactorUM") * CantDec)
                        NewRow("TotalLinea") = ((PrecioUndxUM * DatosArticulos.Tables(0).Rows(0)("FactorUM")) * CantDec)
                        NewRow("Exento") = Exento
                        NewRow("CodigoAlmacen") = Almacen.CodigoAlmacen
                        NewRow("CodBarra") = DatosArticulos.Tables(0).Rows(0)("CodBarra")
                        NewRow("MontoImpuesto") = Iva
                        NewRow("CodImpuesto") = TxtImpuesto
                        NewRow("CodCaja") = Globales.ConfigCaja.CodCaja
                        NewRow("CodApertura") = Globales.CodApertura
                        NewRow("Orden") = Globales.Orden
                        NewRow("PorcImpuesto") = PorcIva
                        NewRow("Devolucion") = 0
                        NewRow("NumNotaCredito") = ""
                        NewRow("FechaFactura") = Date.Today
                        NewRow("CodTecnico") = 0
                        NewRow("NomTecnico") = ""
                        NewRow("TipoFacturacion") = ""
                        NewRow("PrecioUsd") = (PrecioUSDUndxUM * DatosArticulos.Tables(0).Rows(0)("FactorUM"))
                        ' Exchange rates are stored on the row so its amounts can be read against
                        ' the rates in force when it was added.
                        NewRow("TasaUSD") = Globales.ConfigPOS.TasaCambio.TasaUsd
                        NewRow("TasaEUR") = Globales.ConfigPOS.TasaCambio.TasaEuro
                        NewRow("TasaCOP") = Globales.ConfigPOS.TasaCambio.TasaPesos
                        ' The promotion fields filled earlier are copied onto the row so that
                        ' later recalculations know which promotion it carries.
                        NewRow("TienePromocion") = Globales.GTienePromocion
                        NewRow("CodPromocion") = Globales.CodPromocion
                        NewRow("ModPromocion") = Convert.ToInt32(CDec(Globales.GModPromocion))
                        NewRow("PorcDescPro") = Globales.GPorcDescPro
                        NewRow("CantidadLlevar") = Globales.GCantidadLlevar
                        NewRow("CantidadPagar") = Globales.GCantidadPagar
                        NewRow("CantidadMaximaExistencia") = Globales.GCantidadMaximaExistencia
                        NewRow("TotalLineaUSD") = ((PrecioUSDUndxUM * DatosArticulos.Tables(0).Rows(0)("FactorUM")) * CantDec)
                        NewRow("IvaUSD") = IvaUSD
                        NewRow("DescuentoUSD") = MontoDesc * DatosArticulos.Tables(0).Rows(0)("FactorUM") * CantDec
                        NewRow("Serial") = ""
                        NewRow("Imei") = ""
                        NewRow("CostoBs") = 0
                        NewRow("CostoUsd") = 0
                        ' Serial and IMEI tracking flags are kept only for non-weighable articles;
                        ' weighable rows always store False.
                        NewRow("ArtSerializado") = If(UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO", SerialArticulo, False)
                        NewRow("ArtIMEI") = If(UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO", ImeiSerialArticulo, False)
                        NewRow("CodCombo") = ""
                        NewRow("AutorizaDesc") = ""
                        NewRow("AutorizaCambioPrecio") = ""
                        NewRow("ArtMedible") = CBool(If(UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO", 0, 1))
                        NewRow("ArtUMVenta") = DatosArticulos.Tables(0).Rows(0)("UMVenta")
                        NewRow("ArtFactorUM") = DatosArticulos.Tables(0).Rows(0)("FactorUM")
                        NewRow("CodigoListaPrecio") = DatosArticulos.Tables(0).Rows(0)("CodigoListaPrecio")
                        NewRow("CodVendedorPOS") = If(IsDBNull(Txt_Vendedor.Tag), "-1", Txt_Vendedor.Tag)
                        NewRow("AplicoDescuentoEspecial") = False
                        NewRow("PrecioUnt") = (PrecioUntConIva * DatosArticulos.Tables(0).Rows(0)("FactorUM"))
                        NewRow("PrecioUntUSD") = (PrecioUntConIvaUsd * DatosArticulos.Tables(0).Rows(0)("FactorUM"))
                        NewRow("CodListaArtAlt") = ""
                        NewRow("TotalCantidadXUndMed") = (CantDec * DatosArticulos.Tables(0).Rows(0)("FactorUM"))
                        NewRow("Precio_UM") = PrecioUndxUM
                        NewRow("PrecioUsd_UM") = PrecioUSDUndxUM
                        NewRow("PrecioUnt_UM") = PrecioUntConIva
                        NewRow("PrecioUntUSD_UM") = PrecioUntConIvaUsd
                        NewRow("ArtPorLotes") = DatosArticulos.Tables(0).Rows(0)("Perecedero")
                        ' Discounts are applied in a chain: line total minus discount, then minus
                        ' the loyalty percentage (client plus additional), then minus the
                        ' payment-method discount, which is 0 when a row is created. For example,
                        ' 100 with a discount of 10 and 5% loyalty gives 90, then 85.50, then
                        ' 85.50.
                        NewRow("TotalLineaDespDesc") = NewRow("TotalLinea") - NewRow("MontoDescuento")
                        NewRow("TotalLineaDespDescUsd") = NewRow("TotalLineaUSD") - NewRow("DescuentoUSD")
                        NewRow("PorcDescFidel") = (PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion)
                        NewRow("MontoDescuentoFidel") = NewRow("TotalLineaDespDesc") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100)
                        NewRow("MontoDescuentoFidelUsd") = NewRow("TotalLineaDespDescUsd") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100)
                        NewRow("TotalLineaDespDescFidel") = NewRow("TotalLineaDespDesc") - NewRow("MontoDescuentoFidel")
                        NewRow("TotalLineaDespDescFidelUsd") = NewRow("TotalLineaDespDescUsd") - NewRow("MontoDescuentoFidelUsd")
                        ' The list price is stored apart from PrecioUsd, which may have been
                        ' adjusted by the cent rounding above.
                        NewRow("PrecioDeLista") = FormatNumber(DatosArticulos.Tables(0).Rows(0)("PrecioUsd") * Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                        NewRow("PrecioDeListaUsd") = DatosArticulos.Tables(0).Rows(0)("PrecioUsd")
                        NewRow("PorcDescFormPago") = 0
                        NewRow("MontoDescuentoFormPago") = 0
                        NewRow("MontoDescuentoFormPagoUsd") = 0
                        NewRow("TotalDespDescuentos") = NewRow("TotalLineaDespDescFidel") - NewRow("MontoDescuentoFormPago")
                        NewRow("TotalDespDescuentosUsd") = NewRow("TotalLineaDespDescFidelUsd") - NewRow("MontoDescuentoFormPagoUsd")
                        NewRow("Garantia") = DatosArticulos.Tables(0).Rows(0)("Garantia")
                        NewRow("TiempoGarantia") = DatosArticulos.Tables(0).Rows(0)("TiempoGarantia")
                        ' Non-inventory articles are flagged as services and as subject to ISLR.
                        NewRow("ArtServicio") = CBool(If(DatosArticulos.Tables(0).Rows(0)("ArtInv"), 0, 1))
                        NewRow("AplicaISLR") = CBool(If(DatosArticulos.Tables(0).Rows(0)("ArtInv"), 0, 1))
                        NewRow("CodRetISLR") = ""
                        NewRow("AplicaRRMM") = DatosArticulos.Tables(0).Rows(0)("AplicaRRMM")
                        NewRow("CodRetRRMM") = ""

                        'Almacenar la linea que se agrego    
                        If IndiceAReincertar = -1 Then DatosCotizacion.Tables("LINE").Rows.Add(NewRow) Else DatosCotizacion.Tables("LINE").Rows.InsertAt(NewRow, IndiceAReincertar)
                        ' Totals are refreshed before any weight promotion is recalculated, so the
                        ' recalculation sees the new row.
                        SumaCotizacion()
                        'VERIFICAR SI EL ARTICULO QUE SE ESTA AGREGANDO TIENE PROMOCION, A PESAR DE QUE EN LA TABLA SE DEBE VERIFICAR ANTES DE LA AGREGA EL ARTICULO
                        'SE VALIDA EN EL CASO DE QUE LA PROMOCION DE 50% SEGUNDO, NO TENGO LA CANTIDAD NECESARIA, ESTO PORQUE EN LA TABLA SI ENTRE DOS ARTICULOS Y CANTIDAD 5
                        'EN VIDEOS SE PRUEBA PARA VER EL DETALLADO DEL USO
                        'UNO VALIDA CADA ELEMENTO DE LA LINEA SI *PROM CONCIDE CON LA CONDICION(PROMO 50% 2DO), SEGUN ESO ACTUALIZA Y TAMBIEN VALIDA PROMOS (2X1..ETC)

                        If Not UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO" Then
                            ' Weighable rows carrying a promotion other than "05" have their
                            ' promotion and discount recalculated for the weight just added.
                            If Globales.GTienePromocion <> "" Then
                                If Globales.GTienePromocion <> "05" Then
                                    Dim Cancelado As Boolean = False
                                    ' An appended row is taken as the last grid row, and an
                                    ' inserted one as the row at its index. This relies on grid
                                    ' rows being in the same order as the LINE rows.
                                    Dim IndexUltimaLinea As Integer = If(IndiceAReincertar = -1, Grd_Articulos.RowCount, IndiceAReincertar + 1)
                                    Dim PromocionRecalculo As Promociones = New Promociones
                                    PromocionRecalculo.RecalcularPromocionXCambioCantidad(Globales.GTienePromocion, Peso, DatosCotizacion, Grd_Articulos.Rows(IndexUltimaLinea - 1), 0, Me, Cancelado)

                                    PromocionRecalculo.RecalcularDescuentoPromoArtPesable(Grd_Articulos.Rows(IndexUltimaLinea - 1))
                                    SumaCotizacion()
                                End If
                            End If
                        End If
                        ' Records which grid row was touched so PintarCeldasEspeciales can
                        ' highlight it at the end.
                        Indice = If(IndiceAReincertar = -1, Grd_Articulos.Rows.Count - 1, IndiceAReincertar)
                        UltimoIndiceGrdAgregadoModificado = Indice
                        ' Tells the caller through the ByRef flag that the scan produced a line.
                        RFID = True
                        GoTo Exit_Sub
                    Else
                        ' Merging looks for a row with the same article, warehouse, combo code,
                        ' price list and sale unit. For type "05" promotions, the row must also
                        ' have the same promotion code and a ModPromocion above 0.
                        Dim FilasLinea As DataRow()
                        Select Case Globales.GTienePromocion
                            Case "05"
                                FilasLinea = DatosCotizacion.Tables("LINE").Select(String.Format("CodArticulo = '{0}' And CodigoAlmacen = '{1}' and CodCombo = '{2}' and CodPromocion='{3}'  and CodigoListaPrecio = '{4}' and ArtUMVenta = '{5}' and CONVERT([ModPromocion],System.Int32)>0",
                                                  DatosArticulos.Tables(0).Rows(0)("CodArticulo"), Almacen.CodigoAlmacen, Globales.GCodigoCombo, Globales.CodPromocion, DatosArticulos.Tables(0).Rows(0)("CodigoListaPrecio"), UndMed))
                                ' No row under the same promotion means the article gets its own
                                ' new row.
                                If FilasLinea.Length = 0 Then GoTo NuevaLinea
                            Case Else
                                FilasLinea = DatosCotizacion.Tables("LINE").Select(String.Format("CodArticulo = '{0}' And CodigoAlmacen = '{1}' and CodCombo = '{2}' and CodigoListaPrecio = '{3}' and ArtUMVenta = '{4}' ",
                                                  DatosArticulos.Tables(0).Rows(0)("CodArticulo"), Almacen.CodigoAlmacen, Globales.GCodigoCombo, DatosArticulos.Tables(0).Rows(0)("CodigoListaPrecio"), UndMed))
                        End Select

                        ' With no match outside the "05" case, nothing is added and RFID keeps its
                        ' value; control falls through to Exit_Sub.
                        If FilasLinea.Length > 0 Then
                            ' The grid row is found by article code only, taking the first match.
                            Dim MiFila As DataGridViewRow = (From grdrow As DataGridViewRow In Grd_Articulos.Rows.OfType(Of DataGridViewRow)()
                                                             Where grdrow.Cells("CodArticulo").Value = FilasLinea.First.Item("CodArticulo")
                                                             Select grdrow).ToArray().First
                            Indice = Grd_Articulos.Rows.IndexOf(MiFila)
                            UltimoIndiceGrdAgregadoModificado = Indice
                            If FilasLinea.First.Item("CodArticulo") = DatosArticulos.Tables(0).Rows(0)("CodArticulo") Then
                                Dim PrecioUndSinIva As Decimal = 0
                                Dim PrecioUndUsdSinIva As Decimal = 0
                                Dim NuevaCant As Decimal = 0
                                Dim CantOriginalAmodificar As Decimal = 0

                                ' Line totals grow by the increment's amount only. Discounts are
                                ' recomputed over the full new quantity, so a different per-unit
                                ' discount replaces the old one on every unit.
                                PrecioUndSinIva = PrecioUndxUM * CantDec
                                PrecioUndUsdSinIva = PrecioUSDUndxUM * CantDec
                                ' Example: quantity 2 plus 1 with FactorUM 1, a unit price of 50
                                ' and a unit discount of 5 gives Cantidad 3, TotalLinea up by 50
                                ' and MontoDescuento 15.
                                NuevaCant = FilasLinea.First.Item("Cantidad") + CantDec
                                CantOriginalAmodificar = NuevaCant * FilasLinea.First.Item("ArtFactorUM")
                                FilasLinea.First.Item("Cantidad") = NuevaCant
                                ' The percentage on the row changes only when a promotion
                                ' percentage above zero is active.
                                If Globales.GPorcDescPro > 0 Then
                                    FilasLinea.First.Item("PorcDescuento") = PorcDesc
                                End If

                                FilasLinea.First.Item("TotalLinea") += (PrecioUndSinIva * FilasLinea.First.Item("ArtFactorUM"))
                                FilasLinea.First.Item("MontoDescuento") = (TxtDescuentoUsd * CantOriginalAmodificar)
                                FilasLinea.First.Item("TotalLineaUSD") += (PrecioUndUsdSinIva * FilasLinea.First.Item("ArtFactorUM"))
                                FilasLinea.First.Item("DescuentoUSD") = (MontoDesc * CantOriginalAmodificar)
                                FilasLinea.First.Item("ModPromocion") = Convert.ToInt32(CDec(Globales.GModPromocion))

                                FilasLinea.First.Item("TotalCantidadXUndMed") = (FilasLinea.First.Item("Cantidad") * FilasLinea.First.Item("ArtFactorUM"))

                                ' Exempt amounts accumulate, while tax is recomputed from the
                                ' updated line total less the discount, so earlier rounding does
                                ' not build up.
                                If PorcIva = 0 Then
                                    FilasLinea.First.Item("Exento") += Exento
                                    FilasLinea.First.Item("MontoImpuesto") = 0
                                    FilasLinea.First.Item("IVAUSD") = 0
                                Else
                                    FilasLinea.First.Item("Exento") = 0
                                    FilasLinea.First.Item("MontoImpuesto") = ((FilasLinea.First.Item("TotalLinea") - FilasLinea.First.Item("MontoDescuento")) * (FilasLinea.First.Item("PorcImpuesto") / 100))
                                    FilasLinea.First.Item("IVAUSD") = ((FilasLinea.First.Item("TotalLineaUSD") - FilasLinea.First.Item("DescuentoUSD")) * (FilasLinea.First.Item("PorcImpuesto") / 100))
                                End If

                                ' Rebuilds the same discount chain as for a new row. The
                                ' payment-method discount uses the row's existing percentage.
                                FilasLinea.First.Item("TotalLineaDespDesc") = FilasLinea.First.Item("TotalLinea") - FilasLinea.First.Item("MontoDescuento")
                                FilasLinea.First.Item("TotalLineaDespDescUsd") = FilasLinea.First.Item("TotalLineaUSD") - FilasLinea.First.Item("DescuentoUSD")
                                FilasLinea.First.Item("PorcDescFidel") = (PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion)
                                FilasLinea.First.Item("MontoDescuentoFidel") = FilasLinea.First.Item("TotalLineaDespDesc") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100)
                                FilasLinea.First.Item("MontoDescuentoFidelUsd") = FilasLinea.First.Item("TotalLineaDespDescUsd") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100)
                                FilasLinea.First.Item("TotalLineaDespDescFidel") = FilasLinea.First.Item("TotalLineaDespDesc") - FilasLinea.First.Item("MontoDescuentoFidel")
                                FilasLinea.First.Item("TotalLineaDespDescFidelUsd") = FilasLinea.First.Item("TotalLineaDespDescUsd") - FilasLinea.First.Item("MontoDescuentoFidelUsd")
                                FilasLinea.First.Item("MontoDescuentoFormPago") = FilasLinea.First.Item("TotalLineaDespDesc") * (FilasLinea.First.Item("PorcDescFormPago") / 100)
                                FilasLinea.First.Item("MontoDescuentoFormPagoUsd") = FilasLinea.First.Item("TotalLineaDespDescUsd") * (FilasLinea.First.Item("PorcDescFormPago") / 100)
                                FilasLinea.First.Item("TotalDespDescuentos") = FilasLinea.First.Item("TotalLineaDespDescFidel") - FilasLinea.First.Item("MontoDescuentoFormPago")
                                FilasLinea.First.Item("TotalDespDescuentosUsd") = FilasLinea.First.Item("TotalLineaDespDescFidelUsd") - FilasLinea.First.Item("MontoDescuentoFormPagoUsd")

                                SumaCotizacion()

                                If Not UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO" Then
                                    If Globales.GTienePromocion <> "" Then
                                        If Globales.GTienePromocion <> "05" Then
                                            Dim Cancelado As Boolean = False
                                            ' The grid index is looked up again by article code,
                                            ' because the merged row may not be the last one.
                                            Dim IndexUltimaLinea = (From GrdRow As DataGridViewRow In Grd_Articulos.Rows.OfType(Of DataGridViewRow)()
                                                                    Where GrdRow.Cells("CodArticulo").Value = FilasLinea.First.Item("CodArticulo")
                                                                    Select GrdRow.Index).ToArray().First

                                            Dim PromocionRecalculo As Promociones = New Promociones
                                            PromocionRecalculo.RecalcularPromocionXCambioCantidad(Globales.GTienePromocion, Peso, DatosCotizacion, Grd_Articulos.Rows(IndexUltimaLinea), 0, Me, Cancelado)

                                            PromocionRecalculo.RecalcularDescuentoPromoArtPesable(Grd_Articulos.Rows(IndexUltimaLinea))
                                            SumaCotizacion()
                                        End If
                                    End If
                                End If
                            End If
                            ' Any matched row counts as a handled scan for the caller.
                            RFID = True
                        End If
                    End If
' Common exit for added, merged or promotion-handled scans and for weighable scans without a
' weight. It clears the weight state, refreshes totals, resets the input and unselects description
' cells.
Exit_Sub:
                    Peso = 0
                    MontoPeso = False
                    SumaCotizacion()
                    Me.txt_barra.Text = ""
                    Me.txt_barra.Focus()
                    For i As Integer = 0 To Grd_Articulos.RowCount - 1
                        If Grd_Articulos.Rows(i).Cells("Descripcion").Selected = True Then Grd_Articulos.Rows(i).Cells("Descripcion").Selected = False
                    Next
                Else
                    ' An inventory article without stock rows, when negative billing is off, is
                    ' refused. The line numbering below still runs.
                    FrmMensaje_SoloAceptar.Show("Este articulo no tiene existencia, por favor verifique", "Información de sistema")
                    Peso = 0
                    MontoPeso = False
                    SumaCotizacion()
                    Me.txt_barra.Text = ""
                    Me.txt_barra.Focus()
                End If
            Else
                ' Retries once with the original text when a scale barcode split led to an unknown
                ' article. After the retry Codigo equals Codigo1, so the condition fails and the
                ' loop ends.
                If Codigo.StartsWith(Globales.ConfigBalanza.CodInicio) AndAlso Codigo <> Codigo1 Then
                    Codigo = Codigo1
                    GoTo Prueba
                End If
                ' Unknown article: the weight and verification state are cleared and the method
                ' returns without renumbering or repainting.
                FrmMensaje_SoloAceptar.Show("El producto seleccionado no existe, por favor verifique", "Información de sistema")
                Peso = 0
                MontoPeso = False
                SumaCotizacion()
                Globales.GArtVerificado = False
                FormActivo = Me
                Me.txt_barra.Text = ""
                Me.txt_barra.Focus()
                Exit Sub
            End If
        Else
            ' Same handling as an unknown article, for when the lookup returned no tables at all.
            FrmMensaje_SoloAceptar.Show("El producto seleccionado no existe, por favor verifique", "Información de sistema")
            Peso = 0
            MontoPeso = False
            SumaCotizacion()
            Globales.GArtVerificado = False
            FormActivo = Me
            Me.txt_barra.Text = ""
            Me.txt_barra.Focus()
            Exit Sub
        End If

        ' Renumbers NumLineas from 1 in table order, skipping rows marked deleted, so inserts and
        ' removals leave no gaps. Any exception is ignored so the remaining steps still run.
        Try
            Dim NumLinea As Integer = 0
            For j As Integer = 0 To DatosCotizacion.Tables("LINE").Rows.Count - 1
                If Not DatosCotizacion.Tables("LINE").Rows(j).RowState = DataRowState.Deleted Then
                    NumLinea += 1
                    DatosCotizacion.Tables("LINE").Rows(j)("NumLineas") = NumLinea
                End If
            Next
        Catch ex As Exception
        End Try
        ' Indice is -1 when no grid row was added or merged on this pass.
        UltimoIndiceGrdAgregadoModificado = Indice
        PintarCeldasEspeciales(Indice)
        Globales.GArtVerificado = False
        ' Commits the row changes, so deleted rows are removed and added or edited rows become
        ' Unchanged for later comparisons.
        DatosCotizacion.AcceptChanges()
        Me.txt_barra.Focus()

    End Sub
#End Region

End Class
