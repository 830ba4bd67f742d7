' A price-check form takes an article code, either typed or received from a scale's serial port,
' and looks it up through the web service `Ws` against the selected price list. It works out the
' discount, tax and final price in the base currency, in USD and in pesos, and shows them. When a
' type "07" promotion applies, it also shows the promotional price and strikes out the regular
' one. Activated and Deactivate connect and disconnect the serial port. BuscarProducto does the
' work and leaves per-unit figures in form fields, which the unit-of-measure handler later scales
' without a new lookup.
Imports System.IO

Public Class Frm_VisorPrecio

    ''' <summary>
    ''' Set in Activated from GetCurrentPortManager and used again in Deactivate to release the
    ''' port; Nothing for scale models that have no manager.
    ''' </summary>
    Private _currentSerialPortManager As ISerialPortManager

    ''' <summary>
    ''' These Arial defaults are replaced in Load by the labels' own fonts, and the struck-through
    ''' variants are rebuilt from them there.
    ''' </summary>
    Dim FuentePMVP As New Font("Arial", 12, FontStyle.Bold)
    Dim FuentePMVP_USD As New Font("Arial", 12, FontStyle.Bold)
    Dim FuentePMVP_COP As New Font("Arial", 12, FontStyle.Bold)

    Dim FuentePMVP_tachado As New Font("Arial", 12, FontStyle.Bold)
    Dim FuentePMVP_USD_tachado As New Font("Arial", 12, FontStyle.Bold)
    Dim FuentePMVP_COP_tachado As New Font("Arial", 12, FontStyle.Bold)
    ''' <summary>
    ''' Last lookup result; LlenarComboUM reads its first row for the unit-of-measure group, so it
    ''' must always hold the most recent search, even an empty one.
    ''' </summary>
    Dim datos As New DataSet

    'Precio fuerte
    Dim PrecioFuerte As Double
    Dim PrecioFuerteFormat As String
    Dim ivaFuerte As Double
    Dim ivaFuerteFormat As String
    Dim pvpFuerte As Double
    Dim pvpFuerteFormat As String

    ''' <summary>
    ''' Per-unit figures from the latest search, before quantity and unit factor;
    ''' Cbo_UndMed_SelectionChangeCommitted multiplies these instead of querying again.
    ''' </summary>
    Dim precio As Decimal
    Dim iva As Decimal
    Dim pvp As Decimal
    Dim descuento As Decimal
    ''' <summary>
    ''' Emptied at the start of each search and set from the matched row; the image loaders use it,
    ''' so after a failed search they ask for "".
    ''' </summary>
    Friend CodArticulo As String

    Dim precioUSD As Decimal
    Dim BaseUSD As Decimal
    Dim ivaUSD As Decimal
    Dim descuentoUSD As Decimal
    Dim pvpUSD As Decimal
    Dim precioCOP As Decimal
    Dim ivaCOP As Decimal
    Dim descuentoCOP As Decimal
    Dim pvpCOP As Decimal

    ''' <summary>
    ''' Weight decoded from a scale barcode, otherwise 1; every displayed total is multiplied by it.
    ''' </summary>
    Dim Cantidad As Decimal = 1
    Dim ListasPrecios As New DataSet
    ''' <summary>
    ''' Code of the last successful search (with any weight part already stripped); stays "" until
    ''' the first match, which keeps the price-list handler from searching at load.
    ''' </summary>
    Dim CodigoAnterior As String = ""

    Dim Ds_UndMed As New DataSet
    ''' <summary>
    ''' Multiplier for the chosen unit of measure; LlenarComboUM and the combo handler fall back to
    ''' 1 on any missing data.
    ''' </summary>
    Dim FactorUM As Decimal = 1

    ''' <summary>
    ''' While this form is active, the serial port manager writes into txt_busca and passes each
    ''' message to this form's handler, so scans land here and not in another open form.
    ''' </summary>
    Private Sub Frm_VisorPrecio_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        _currentSerialPortManager = GetCurrentPortManager()
        If _currentSerialPortManager IsNot Nothing Then
            _currentSerialPortManager.ActiveReceiveControl = txt_busca
            _currentSerialPortManager.ActiveProcessFunction = AddressOf ProcessReceivedMessageFrm_VisorPrecio
        End If

        Select Case ConfigBalanza.CodModeloBalanza
            Case "2"
                Exit Sub
            Case "3"

            Case Else
                Exit Select
        End Select
    End Sub

    ''' <summary>
    ''' Clears the receive control only if it still points at txt_busca, so a form that has already
    ''' claimed the port is not unhooked; the process function is cleared either way.
    ''' </summary>
    Private Sub Frm_VisorPrecio_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        If _currentSerialPortManager Is Nothing Then
            _currentSerialPortManager = GetCurrentPortManager()
        End If

        If _currentSerialPortManager IsNot Nothing Then
            If _currentSerialPortManager.ActiveReceiveControl Is txt_busca Then
                _currentSerialPortManager.ActiveReceiveControl = Nothing
            End If
            _currentSerialPortManager.ActiveProcessFunction = Nothing
        End If

        Select Case ConfigBalanza.CodModeloBalanza
            Case "2"
                Exit Sub
            Case "3"
            Case Else
                Exit Select
        End Select
    End Sub

    ''' <summary>
    ''' Scale model "1", "4", and "5" or "6" each map to a singleton manager; every other model, "2"
    ''' and "3" included, gets Nothing and serial input is not hooked.
    ''' </summary>
    Private Function GetCurrentPortManager() As ISerialPortManager
        Select Case ConfigBalanza.CodModeloBalanza
            Case "1"
                Return SerialPortManagerDataLogic.GetInstance()
            Case "4"
                Return SerialPortManagerAclas.GetInstance()
            Case "5", "6"
                Return SerialPortManagerTecniscale.GetInstance()
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Fakes an Enter key press so a scanned code takes exactly the same path as a typed one; Trim
    ''' drops surrounding whitespace such as line endings sent by the device.
    ''' </summary>
    Sub ProcessReceivedMessageFrm_VisorPrecio(message As String)
        Dim CodigoBarra As String = message.Trim()
        txt_busca.Text = CodigoBarra
        txt_busca_KeyDown(txt_busca, New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>
    ''' Only Enter with non-blank text starts a search; blank text just puts focus back. Any
    ''' exception here is swallowed.
    ''' </summary>
    Private Sub txt_busca_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_busca.KeyDown
        Try
            If txt_busca.Text.Trim.Length > 0 Then

                If e.KeyCode = Keys.Enter Then
                    e.Handled = True
                    If String.IsNullOrWhiteSpace(txt_busca.Text) Then
                        e.Handled = True
                        Exit Sub
                    End If
                    BuscarProducto(txt_busca.Text)
                End If

            Else
                txt_busca.Focus()

            End If


        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Resets state, decodes a scale barcode, looks the article up, applies promotions, prices and
    ''' displays it, then refreshes the unit combo and image and clears the search box.
    ''' </summary>
    Sub BuscarProducto(ByVal Codigo As String)

        ' Zeroed first so that a search that fails or throws leaves no figures from the previous
        ' article for the unit-of-measure handler to rescale.
        precio = 0
        iva = 0
        pvp = 0
        descuento = 0
        precioUSD = 0
        BaseUSD = 0
        ivaUSD = 0
        descuentoUSD = 0
        pvpUSD = 0
        CodArticulo = ""
        Dim porcdesc As Decimal = 0

        Lbl_PMVP_Promo.Text = ""
        Lbl_UsdPromo.Text = ""
        Lbl_COP_Promo.Text = ""
        Label5.Visible = False
        Label6.Visible = False
        Label7.Visible = False
        Cantidad = 1

        Try


            '*****************************BASCULA AUTOMATICA******************************************
            Try
                ' Scale barcode path, taken only for codes that start with CodInicio and have
                ' exactly LongCodBarra characters. The full code is tried first. If no row
                ' matches, the weight and article code are cut out. For example, with start 8 and
                ' length 5 for the weight, 2 integer and 3 decimal digits, and start 3 and length
                ' 5 for the article, "2012345012506" gives cant "01250", Cantidad 1.25 and Codigo
                ' "12345". If CDec throws, Codigo stays whole and Cantidad stays 1.
                If Codigo.StartsWith(ConfigBalanza.CodInicio) And Len(Codigo) = ConfigBalanza.LongCodBarra Then

                    datos = Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, GCodListaPrecioActual)

                    '(1) BUSCAR EL ARTICULO CON EL CODIGO COMPLETO
                    '(1) BUSCAR CON EL CODIGO COMPLETO MANUAL (BALANZA SERIAL)
                    If datos.Tables(0).Rows.Count = 0 Then

                        Dim cant As String = Mid(Codigo, ConfigBalanza.PosicionIniPesoArt, ConfigBalanza.LongPesoArt)
                        ' The separator comes from the current culture so that CDec, which parses
                        ' with that culture, reads "01" + separator + "250" as 1.25.
                        Cantidad = CDec(
                        Mid(cant, 1, ConfigBalanza.CantValoresEnteros) &
                      System.Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator.ToString &
                      Mid(cant, ConfigBalanza.CantValoresEnteros + 1, ConfigBalanza.CantValoresDecimales)
                       )
                        'Asigno el Codigo de articulo sin la parte peso
                        Codigo = Mid(Codigo, ConfigBalanza.PosicionIniCodArt, ConfigBalanza.LongCodArt)
                        datos.Tables.Clear()
                    End If

                End If

            Catch
            End Try
            ' The main lookup uses the combo's price list, while the scale probe above used
            ' GCodListaPrecioActual; a full code that matched in the probe is simply looked up
            ' again here.
            datos = Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, Cmb_ListaPrecio.SelectedValue)
            If datos.Tables(0).Rows.Count > 0 Then
                CodigoAnterior = Codigo

                ' When the article has PrecioFijo set, it is read again from the configured Bs
                ' price list, and further down its Precio is the source value.
                If datos.Tables(0).Rows(0).Item("PrecioFijo") = True Then
                    datos = Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, ConfigPOS.ListaPrecio.CodListaDePrecioBs)
                End If

                CodArticulo = datos.Tables(0).Rows(0).Item("CodArticulo")
                If IsDBNull(datos.Tables(0).Rows(0).Item("NomArticulo")) Then
                    lblproducto.Text = ""
                    Txt_Producto.Text = ""
                Else
                    lblproducto.Text = datos.Tables(0).Rows(0).Item("NomArticulo").ToString
                    Txt_Producto.Text = datos.Tables(0).Rows(0).Item("NomArticulo").ToString
                End If

                'Buscar promociones 
                Dim prm As New Promociones()
                Dim nombrepromo As String = ""
                Dim IsPromo As Boolean = False
                Dim TipoProm As String = ""
                Dim CodProm As String = ""
                ' The promotion checks below use the values left in porcdesc, nombrepromo,
                ' IsPromo, TipoProm and CodProm after this call; without a promotion, PorcDescAuto
                ' (or 0 when null) supplies the discount.
                prm.BuscarPromoVisorPrecio(porcdesc, nombrepromo, IsPromo, TipoProm, CodProm, datos, Me)

                If IsPromo Then
                    Lbl_PorcDscto.Text = FormatNumber(porcdesc, 2) & "%"
                    Txt_Promocion.Text = nombrepromo
                Else
                    Txt_Promocion.Text = ""
                    If IsDBNull(datos.Tables(0).Rows(0).Item("PorcDescAuto")) Then
                        porcdesc = 0
                        Lbl_PorcDscto.Text = FormatNumber(0, 2) & "%"
                    Else
                        porcdesc = datos.Tables(0).Rows(0).Item("PorcDescAuto")
                        Lbl_PorcDscto.Text = FormatNumber(porcdesc, 2) & "%"
                    End If

                End If

                If IsDBNull(datos.Tables(0).Rows(0).Item("Precio")) = False Then

                    'Buscar y Llenar la tasa del IVA
                    Dim impuesto As Decimal
                    impuesto = datos.Tables(0).Rows(0).Item("PorcImpuesto")

                    Dim _TasaCambio As Decimal = ConfigPOS.TasaCambio.TasaUsd

                    ' With a fixed price, USD is derived from the base price; otherwise the base
                    ' price is derived from PrecioUsd. For example, PrecioUsd 2.50 at rate 40
                    ' gives precio 100.
                    If datos.Tables(0).Rows(0).Item("PrecioFijo") Then
                        precio = datos.Tables(0).Rows(0).Item("Precio")
                        precioUSD = precio / _TasaCambio
                    Else
                        precioUSD = datos.Tables(0).Rows(0).Item("PrecioUsd")
                        precio = precioUSD * _TasaCambio
                    End If

                    ' Tax is charged on the discounted base. For example, precio 100, porcdesc 10
                    ' and impuesto 16 give descuento 10, iva (100-10)*0.16 = 14.4 and pvp
                    ' 100+14.4-10 = 104.4. The USD figures follow the same formula.
                    descuento = precio * (porcdesc / 100)
                    descuentoUSD = precioUSD * (porcdesc / 100)
                    iva = (precio - descuento) * (impuesto / 100)
                    ivaUSD = (precioUSD - descuentoUSD) * (impuesto / 100)
                    pvpUSD = precioUSD + ivaUSD - descuentoUSD
                    pvp = precio + iva - descuento
                    ' Writes the derived values back so that the cached row holds consistent
                    ' prices in both currencies.
                    datos.Tables(0).Rows(0).Item("Precio") = precio
                    datos.Tables(0).Rows(0).Item("PrecioUsd") = precioUSD

                    Lbl_Precio.Text = FormatCurrency(precio * Cantidad, 2)
                    Lbl_Dscto.Text = FormatCurrency(descuento * Cantidad, 2)
                    Lbl_IVA.Text = FormatCurrency(iva * Cantidad, 2)
                    Lbl_PMVP.Text = FormatCurrency(pvp * Cantidad, 2)

                    ' Pesos are converted from the USD total, not from the base price. For
                    ' example, pvpUSD 2.61 × Cantidad 1.25 = 3.2625, and at TasaPesos 4000 that is
                    ' 13050.
                    Dim pvpUSDxCantidad As Decimal = pvpUSD * Cantidad
                    Dim pvpCOPxCantidad As Decimal = pvpUSDxCantidad * ConfigPOS.TasaCambio.TasaPesos
                    ' Despite the label's name, this shows precioUSD × Cantidad, the USD price
                    ' before discount and tax.
                    Lbl_IVA_Usd.Text = "USD " & Format(precioUSD * Cantidad, "###,##0.00")

                    If ConfigEmpresa.IGTF Then
                        ' The IGTF percentage is added on top of the USD total. For example,
                        ' 3.2625 with PorcIGTF 3 becomes 3.360375, and the pesos figure with IGTF
                        ' is converted from that.
                        Dim pvpUSDxCantidadaIGTF As Decimal = pvpUSDxCantidad * (1 + (ConfigPOS.IGTF.PorcIGTF / 100))
                        Lbl_Usd.Text = "USD " & FormatNumber(pvpUSDxCantidad, 2) & "    (USD + IGTF): " & FormatNumber(pvpUSDxCantidadaIGTF, 2)
                        Lbl_COP.Text = "$ " & Format(pvpCOPxCantidad, "###,###,##0.00") & "    ($ + IGTF): " & Format(pvpUSDxCantidadaIGTF * ConfigPOS.TasaCambio.TasaPesos, "###,###,##0.00")
                    Else
                        Lbl_Usd.Text = "USD " & FormatNumber(pvpUSDxCantidad, 2)
                        Lbl_COP.Text = "$ " & Format(pvpCOPxCantidad, "###,###,##0.00")
                    End If

                End If


                ' For promotion type "07", CodProm is used as a price-list code in a second
                ' lookup. The promo price is that list's Precio plus tax, with no discount, times
                ' Cantidad. A missing table or row leaves the promo labels blank, as they were
                ' cleared at the start.
                If IsPromo AndAlso TipoProm = "07" Then
                    Dim dts As DataSet = Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, CodProm)
                    If dts IsNot Nothing Then
                        If dts.Tables.Count > 0 Then
                            If dts.Tables(0).Rows.Count > 0 Then

                                Dim imppromo As Decimal = dts.Tables(0).Rows(0).Item("PorcImpuesto")
                                Dim precioprom As Decimal = dts.Tables(0).Rows(0).Item("Precio")
                                Dim preciopromoUsd As Decimal = dts.Tables(0).Rows(0).Item("PrecioUsd")
                                Dim ivapromo As Decimal = precioprom * (imppromo / 100)
                                Dim ivapromousd As Decimal = preciopromoUsd * (imppromo / 100)
                                Dim pvpprocmoxcantidad As Decimal = ((preciopromoUsd + ivapromousd) * Cantidad)
                                Dim copcalculado As Decimal = pvpprocmoxcantidad * ConfigPOS.TasaCambio.TasaPesos

                                Lbl_PMVP_Promo.Text = FormatCurrency((precioprom + ivapromo) * Cantidad, 2)
                                Lbl_UsdPromo.Text = FormatNumber((pvpprocmoxcantidad), 2)
                                Lbl_COP_Promo.Text = FormatNumber(copcalculado, 2)
                            End If
                        End If
                    End If
                    ' Label5 follows the same VisibleCOP setting that Load applies to
                    ' Lbl_COP_Promo.
                    Label5.Visible = ConfigPOS.Interfaces.VisibleCOP
                    Label6.Visible = True
                    Label7.Visible = True

                    Lbl_PMVP.Font = FuentePMVP_tachado
                    Lbl_Usd.Font = FuentePMVP_USD_tachado
                    Lbl_COP.Font = FuentePMVP_COP_tachado

                    Lbl_PMVP.Enabled = False
                    Lbl_Usd.Enabled = False
                    Lbl_COP.Enabled = False

                Else
                    ' Normal fonts and enabled state are restored because an earlier promotional
                    ' search may have struck these labels out.
                    Lbl_PMVP.Enabled = True
                    Lbl_Usd.Enabled = True
                    Lbl_COP.Enabled = True

                    Lbl_PMVP.Font = FuentePMVP
                    Lbl_Usd.Font = FuentePMVP_USD
                    Lbl_COP.Font = FuentePMVP_COP
                End If

            Else
                ' No article matched, so the previous article's figures are cleared.
                lblproducto.Text = ""
                Txt_Producto.Text = ""
                Txt_Promocion.Text = ""
                Lbl_PorcDscto.Text = ""
                Lbl_Precio.Text = ""
                Lbl_Dscto.Text = ""
                Lbl_IVA.Text = ""
                Lbl_PMVP.Text = ""
                Lbl_IVA_Usd.Text = ""
                Lbl_Usd.Text = ""
                Lbl_COP.Text = ""

                Lbl_PMVP.Enabled = True
                Lbl_Usd.Enabled = True
                Lbl_COP.Enabled = True

                Lbl_PMVP.Font = FuentePMVP
                Lbl_Usd.Font = FuentePMVP_USD
                Lbl_COP.Font = FuentePMVP_COP
            End If
        Catch ex As Exception
            Lbl_Usd.Text = "USD " & FormatNumber(0, 2)
            Lbl_COP.Text = "$ " & FormatNumber(0, 2)
        End Try

        ' Runs after every search, including failed ones, so FactorUM is always recomputed from
        ' the current datos.
        Try
            If ConfigPOS.VentaPorUndMed Then
                LlenarComboUM()
            End If
        Catch ex As Exception
        End Try
        ' Uses CodArticulo, which is "" when the search found nothing.
        If ConfigPOS.Interfaces.VistaPreviaArticulos Then
            CargarImagenRepositorio()
        End If
        ' The box is emptied so the next scan or typed code replaces, rather than appends to, the
        ' old one.
        txt_busca.Text = ""
        txt_busca.Focus()

    End Sub

    Private Sub txt_busca_Leave(sender As Object, e As System.EventArgs) Handles txt_busca.Leave

    End Sub

    ''' <summary>
    ''' Escape closes the form and F9 triggers the product search button; errors are ignored.
    ''' </summary>
    Private Sub Frm_ListaPrecio_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Escape
                    Me.Close()

                Case Keys.F9 ' buscar productos
                    Btn_Buscarproducto.PerformClick()
            End Select
        Catch
        End Try
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the search form with Show, so it is modeless and this method returns at once.
    ''' </summary>
    Private Sub Btn_Buscarproducto_Click(sender As Object, e As EventArgs) Handles Btn_Buscarproducto.Click
        Dim frm As New Frm_Busqueda
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.Caso = "BUSCARPRODUCTOCONSULTA"
        frm.Text = "Buscar producto"
        frm.Lbl_Buscar.Text = "Código/Nombre"
        frm.Show()
        frm.txt_filtro.Focus()
    End Sub

    ''' <summary>
    ''' The fonts are captured from the designer labels before deriving the struck versions, which
    ''' are 2 points smaller; a 12-point label gives a 10-point struck-out font.
    ''' </summary>
    Private Sub Frm_ListaPrecio_Load(sender As Object, e As EventArgs) Handles Me.Load

        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        Me.FuentePMVP = Lbl_PMVP.Font
        Me.FuentePMVP_USD = Lbl_Usd.Font
        Me.FuentePMVP_COP = Lbl_COP.Font

        Me.FuentePMVP_tachado = New Font(FuentePMVP.FontFamily, FuentePMVP.Size - 2, FuentePMVP.Style Or FontStyle.Strikeout)
        Me.FuentePMVP_USD_tachado = New Font(FuentePMVP_USD.FontFamily, FuentePMVP_USD.Size - 2, FuentePMVP_USD.Style Or FontStyle.Strikeout)
        Me.FuentePMVP_COP_tachado = New Font(FuentePMVP_COP.FontFamily, FuentePMVP_COP.Size - 2, FuentePMVP_COP.Style Or FontStyle.Strikeout)


        If ConfigPOS.Interfaces.VistaPreviaArticulos = True Then
            PictureBox_VistaArt.Visible = True
        Else
            PictureBox_VistaArt.Visible = False
        End If

        If ConfigPOS.Interfaces.VisibleCOP = True Then
            Label12.Visible = True
            Lbl_COP.Visible = True
            Lbl_COP_Promo.Visible = True
        Else
            Label12.Visible = False
            Lbl_COP.Visible = False
            Lbl_COP_Promo.Visible = False
        End If


        If ConfigPOS.ListaPrecio.ManejaListasdePrecios = True Then

            Cmb_ListaPrecio.Visible = True
            Label10.Visible = True
        End If

        '--CARGAR LISTAS DE PRECIOS
        ListasPrecios = Ws.GetListasDePrecioVenta()


        ' The combo is bound whatever ManejaListasdePrecios says; that setting only affects
        ' whether the combo is visible. Binding can change the selected value, but CodigoAnterior
        ' is still "" at this point, so no search runs.
        Cmb_ListaPrecio.DataSource = ListasPrecios.Tables(0)

        ' Indexing Columns by name yields Nothing for a missing column, so reading ColumnName
        ' fails at load if the service omits either column.
        Cmb_ListaPrecio.DisplayMember = Trim(ListasPrecios.Tables(0).Columns("NombreListaPrecio").ColumnName.ToString)
        Cmb_ListaPrecio.ValueMember = Trim(ListasPrecios.Tables(0).Columns("CodigoListaPrecio").ColumnName.ToString)

        If ConfigPOS.VentaPorUndMed Then
            Cbo_UndMed.Visible = True
            Label14.Visible = True
        End If
    End Sub

    Private Sub Frm_ListaPrecio_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Starts the image download and subscribes to its completion event; CargarImagenBase64
    ''' unsubscribes itself when it finishes.
    ''' </summary>
    Private Sub CargarImagenAsincrono()

        Try
            Ws.GetImagenArticuloAsync(CodArticulo, GCodListaPrecioActual, Guid.NewGuid)
            AddHandler Ws.GetImagenArticuloCompleted, AddressOf CargarImagenBase64

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A result starting with "ERROR" (case-insensitive) shows the placeholder resource. Otherwise,
    ''' everything up to the first comma is dropped, so "data:image/png;base64,AAAA" decodes "AAAA";
    ''' with no comma, IndexOf returns -1 and the whole string is decoded.
    ''' </summary>
    Private Sub CargarImagenBase64(ByVal sender As Object, ByVal E As Servicio.GetImagenArticuloCompletedEventArgs)
        Try
            Dim strBase64 As String = E.Result
            If UCase(Mid(strBase64, 1, 5)) = "ERROR" Then
                Try
                    Me.PictureBox_VistaArt.Image = Nothing
                    Me.PictureBox_VistaArt.SizeMode = PictureBoxSizeMode.StretchImage
                    Me.PictureBox_VistaArt.Image = My.Resources.ImagenNoDisponible
                Catch
                    Me.PictureBox_VistaArt.Image = Nothing
                End Try
            Else
                Try
                    Me.PictureBox_VistaArt.Image = Nothing
                    Me.PictureBox_VistaArt.SizeMode = PictureBoxSizeMode.StretchImage
                    Me.PictureBox_VistaArt.Image = Base64ToImage(strBase64.Substring(strBase64.IndexOf(",") + 1))
                Catch
                    Me.PictureBox_VistaArt.Image = Nothing
                End Try
            End If
        Catch ex As Exception

        End Try
        RemoveHandler Ws.GetImagenArticuloCompleted, AddressOf CargarImagenBase64
    End Sub

    ''' <summary>
    ''' The decoded image is copied into a new Bitmap because an image made by Image.FromStream
    ''' needs its stream to stay open, and the Using blocks dispose it. Invalid Base64 throws a
    ''' FormatException, which the callers catch.
    ''' </summary>
    Public Function Base64ToImage(base64String As String) As Image

        ' Convierte la cadena base64 en un array de bytes
        Dim imageBytes As Byte() = Convert.FromBase64String(base64String)

        ' Crea un flujo de memoria para leer los bytes
        Using ms As New MemoryStream(imageBytes, 0, imageBytes.Length)
            ' Convierte los bytes en una imagen
            Using img As Image = System.Drawing.Image.FromStream(ms, True)
                Return New Bitmap(img)
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Any failure while loading leaves the picture box empty rather than showing the previous
    ''' article's image.
    ''' </summary>
    Private Sub CargarImagenRepositorio()
        Try
            Me.PictureBox_VistaArt.Image = Nothing
            Me.PictureBox_VistaArt.SizeMode = PictureBoxSizeMode.StretchImage
            Me.PictureBox_VistaArt.Image = CargarImagenArticulo(CodArticulo)
        Catch
            Me.PictureBox_VistaArt.Image = Nothing
        End Try
    End Sub



    ''' <summary>
    ''' Changing the price list repeats the last successful search. Because it runs through
    ''' BuscarProducto, Cantidad starts again at 1 unless the stored code itself decodes as a scale
    ''' barcode.
    ''' </summary>
    Private Sub Cmb_ListaPrecio_SelectedValueChanged(sender As Object, e As EventArgs) Handles Cmb_ListaPrecio.SelectedValueChanged
        If CodigoAnterior <> "" Then
            BuscarProducto(CodigoAnterior)
        End If
    End Sub

    ''' <summary>
    ''' Rebinds the unit combo to the article's unit group and preselects its sale unit. For PROFIT,
    ''' and for SAP with subtype R3, combo values have the form "CodArticulo-UMVenta", for example
    ''' "12345-KG"; for other ERPs they are UMVenta alone. FactorUM takes the row's factor, or 1 on
    ''' any missing data or error.
    ''' </summary>
    Private Sub LlenarComboUM()
        Try

            ' The combo is bound to the emptied set first so that it shows nothing if the article
            ' has no data.
            Ds_UndMed.Clear()
            Cbo_UndMed.DataSource = Ds_UndMed

            If datos.Tables.Count > 0 Then
                If datos.Tables(0).Rows.Count > 0 Then
                    Ds_UndMed = Ws.GetUnidadesMedidaByGrupoUM(datos.Tables(0).Rows(0).Item("IDGrpUndMedida"))
                    Cbo_UndMed.DataSource = Ds_UndMed.Tables(0)
                    Cbo_UndMed.DisplayMember = Trim(Ds_UndMed.Tables(0).Columns("NombreUndMedida").ColumnName.ToString)
                    Cbo_UndMed.ValueMember = Trim(Ds_UndMed.Tables(0).Columns("Id_UndMd").ColumnName.ToString)
                    Cbo_UndMed.DropDownStyle = ComboBoxStyle.DropDownList

                    Dim ObjBuscado As String
                    Try
                        If ConfigPOS.TipoERP = "PROFIT" OrElse (ConfigPOS.TipoERP = "SAP" AndAlso ConfigPOS.SubTipoERP = "R3") Then
                            ObjBuscado = datos.Tables(0).Rows(0).Item("CodArticulo") & "-" & datos.Tables(0).Rows(0).Item("UMVenta")
                        Else
                            ObjBuscado = datos.Tables(0).Rows(0).Item("UMVenta")

                        End If

                    Catch ex As Exception
                        ObjBuscado = datos.Tables(0).Rows(0).Item("UMVenta")
                    End Try

                    ' Setting SelectedValue in code does not raise SelectionChangeCommitted, so
                    ' the displayed prices are not rescaled until the user picks a unit.
                    Cbo_UndMed.SelectedValue = ObjBuscado

                    FactorUM = datos.Tables(0).Rows(0).Item("FactorUM")
                Else
                    FactorUM = 1
                End If

            Else
                FactorUM = 1
            End If
        Catch ex As Exception
            FactorUM = 1
        End Try
    End Sub

    ''' <summary>
    ''' Rescales the last search's per-unit figures by the chosen unit's FactorUndMd, or by 1 when
    ''' no row matches. For example, pvpUSD 2.61, factor 12 and Cantidad 1 give USD 31.32, and pesos
    ''' are again converted from that USD total.
    ''' </summary>
    Private Sub Cbo_UndMed_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles Cbo_UndMed.SelectionChangeCommitted
        If Ds_UndMed.Tables.Count > 0 Then
            If Ds_UndMed.Tables(0).Rows.Count > 0 Then
                Dim rowsequals() As DataRow = Ds_UndMed.Tables(0).Select(String.Format("Id_UndMd='{0}'", Cbo_UndMed.SelectedValue))
                If rowsequals.Length > 0 Then
                    FactorUM = rowsequals.First.Item("FactorUndMd")
                Else
                    FactorUM = 1
                End If

                Dim _TasaCambio As Decimal = ConfigPOS.TasaCambio.TasaPesos
                Dim pvpUSDxCantidad As Decimal = (pvpUSD * FactorUM) * Cantidad
                Dim pvpCOPxCantidad As Decimal = pvpUSDxCantidad * _TasaCambio

                Lbl_Precio.Text = FormatCurrency((precio * Cantidad) * FactorUM, 2)
                Lbl_Dscto.Text = FormatCurrency((descuento * Cantidad) * FactorUM, 2)
                Lbl_IVA.Text = FormatCurrency((iva * Cantidad) * FactorUM, 2)
                Lbl_PMVP.Text = FormatCurrency((pvp * Cantidad) * FactorUM, 2)
                Lbl_IVA_Usd.Text = "USD " & Format((precioUSD * Cantidad) * FactorUM, "###,##0.00")

                If ConfigEmpresa.IGTF Then
                    Dim pvpUSDxCantidadaIGTF As Decimal = pvpUSDxCantidad * (1 + (ConfigPOS.IGTF.PorcIGTF / 100))
                    Lbl_Usd.Text = "USD " & FormatNumber(pvpUSDxCantidad, 2) & "    (USD + IGTF): " & FormatNumber(pvpUSDxCantidadaIGTF, 2)
                    Lbl_COP.Text = "$ " & Format(pvpCOPxCantidad, "###,###,##0.00") & "    ($ + IGTF): " & Format(pvpUSDxCantidadaIGTF * _TasaCambio, "###,###,##0.00")
                Else
                    Lbl_Usd.Text = "USD " & FormatNumber(pvpUSDxCantidad, 2)
                    Lbl_COP.Text = "$ " & Format(pvpCOPxCantidad, "###,###,##0.00")
                End If

            End If
        End If
    End Sub
End Class
