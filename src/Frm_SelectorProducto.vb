' Modal product-detail dialog for the point of sale. Given an article code, a warehouse and a
' document kind, it shows the article's description, its net and tax-inclusive prices in USD and
' converted currency, its stock per warehouse and per location, and a picture, then lets the user
' type a quantity and add the article to the matching document screen. Show builds a fresh
' instance in the shared FrmSelector, opens it modally and returns the shared IdBoton. Load fills
' the price-list combo and calls CargarData, which reads the article and stock through Ws.
' Accepting validates the article and stock, runs the unit-of-measure choice (VerificarSeleccionUM
' and SeleccionarUndMed, which can replace DatosArticulos), then copies DatosArticulos into the
' target form and calls its lookup once per piece. Globals such as GCodListaPrecioActual,
' GArtVerificado, GCodigoCombo and DatosArticuloRecalculoPromo are shared with other screens.
Imports System.IO
Public Class Frm_SelectorProducto
    ''' <summary>
    ''' Document kind set by Show. Btn_Aceptar_Click matches it against FACTURA, COTIZACION,
    ''' NOTA_DE_ENTREGA and NOTA_DEBITO to pick the target form. Any other value skips every check
    ''' and addition but still ends with IdBoton = 1.
    ''' </summary>
    Public Caso As String = ""
    ''' <summary>
    ''' Article data from the web service. Tables(0) row 0 holds the article (names, prices, tax,
    ''' flags, unit fields) and Tables(1) holds stock rows per warehouse. CargarData fills it, and
    ''' VerificarSeleccionUM edits FactorUM and UMVenta and may have it replaced through
    ''' SeleccionarUndMed. The accept handler hands copies of it to the target form.
    ''' </summary>
    Dim DatosArticulos As New DataSet
    ''' <summary>
    ''' Set by VerificarSeleccionUM when the unit chooser is dismissed. The accept handler checks it
    ''' right after that call and stops without adding anything.
    ''' </summary>
    Dim SeleccionUMCancelada As Boolean
    ''' <summary>
    ''' Shared result read by Show once ShowDialog returns. Only the accept path writes 1 and only
    ''' cancel writes 2, so it holds whatever the last of those handlers stored.
    ''' </summary>
    Shared IdBoton As Integer
    ''' <summary>
    ''' Shared reference to the instance built by the latest Show call. Both button handlers dispose
    ''' this reference rather than Me; it is the same form whenever the dialog was opened through
    ''' Show.
    ''' </summary>
    Shared FrmSelector As Frm_SelectorProducto

    ''' <summary>
    ''' Builds a new dialog instead of reusing the current instance, so each call starts with empty
    ''' fields and a fresh DatosArticulos. The code labels are set before ShowDialog so that Load
    ''' and CargarData can read the article and warehouse codes from them. The call blocks until the
    ''' dialog closes, then returns IdBoton.
    ''' </summary>
    Public Overloads Function Show(ByVal CasoFrm As String, ByVal CodArticulo As String, ByVal CodAlmacen As String) As Integer
        FrmSelector = New Frm_SelectorProducto
        FrmSelector.Caso = CasoFrm
        FrmSelector.Lbl_CodArticulo.Text = CodArticulo
        FrmSelector.Lbl_CodAlmacen.Text = CodAlmacen
        FrmSelector.TopMost = True
        FrmSelector.ShowDialog()
        Return IdBoton
    End Function
    ''' <summary>
    ''' Order matters here. The grid is formatted and the price-list combo is filled before
    ''' CargarData, because CargarData binds the locations grid and selects GCodListaPrecioActual in
    ''' the combo. Timer2 then moves focus to the quantity box 100 ms later, once the form is
    ''' visible; focus requested during Load is not kept by a form that is not shown yet.
    ''' </summary>
    Private Sub Frm_CambioPrecio_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        ' With locations enabled, the per-location grid replaces the single location label, which
        ' CargarData fills from the article's CBM field.
        If ConfigPOS.ManejaUbicaciones Then
            Grd_Ubicaciones.Visible = True
            Lbl_Ubicacion.Visible = False
        Else
            Grd_Ubicaciones.Visible = False
            Lbl_Ubicacion.Visible = True
        End If
        FormatearGrid(Grd_Ubicaciones)
        LlenarCombo()
        CargarData()
        Timer2.Enabled = True
        Timer2.Interval = 100
        Timer2.Start()
    End Sub
    Private Sub LlenarCombo()

        Dim DsListaPrecio As New DataSet
        ' The first table of the result is bound and must carry NombreListaPrecio and
        ' CodigoListaPrecio columns. A missing column makes Columns(...) return Nothing, so
        ' reading ColumnName throws. An empty table makes SelectedIndex = 0 throw. This method has
        ' no Try, so neither error is caught here.
        DsListaPrecio = Ws.GetListasDePrecioVenta
        cmb_ListaPrecio.DataSource = DsListaPrecio.Tables(0)
        cmb_ListaPrecio.DisplayMember = Trim(DsListaPrecio.Tables(0).Columns("NombreListaPrecio").ColumnName.ToString)
        cmb_ListaPrecio.ValueMember = Trim(DsListaPrecio.Tables(0).Columns("CodigoListaPrecio").ColumnName.ToString)
        ' DropDownList keeps the user from typing a value that is not in the list.
        cmb_ListaPrecio.DropDownStyle = ComboBoxStyle.DropDownList
        cmb_ListaPrecio.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Fills every field from one article lookup and one locations lookup. All the work sits in a
    ''' single Try, so a failed service call or a missing table or column stops the fill where it
    ''' happened. The error is then shown on the red banner instead of closing the form.
    ''' </summary>
    Private Sub CargarData()

        Dim DsStoksXUbicacion As New DataSet
        Dim MiNumDoc As String = ""
        ' The number of the recovered document, if one is loaded, is passed to the locations
        ' query. With no recovered rows, an empty string is sent.
        If DatosDocRecuperado.Rows.Count > 0 Then
            MiNumDoc = DatosDocRecuperado.Rows(0)("NumDoc")
        End If
        Try
            ' The article is read with the global GCodListaPrecioActual, not with the combo's
            ' value; the combo is only set to match further down.
            DatosArticulos = Ws.GetArticuloConsultaPrecioByListaPrecio(Lbl_CodArticulo.Text, GCodListaPrecioActual)
            ''Obteniendo los datos del articulo para llenar todos los campos
            If DatosArticulos.Tables.Count > 0 AndAlso DatosArticulos.Tables(0).Rows.Count > 0 Then
                Txt_Descripcion.Text = DatosArticulos.Tables(0).Rows(0).Item("NomArticulo")
                Lbl_GrpArticulo.Text = DatosArticulos.Tables(0).Rows(0).Item("NomGrpArticulo")
                Lbl_Marca.Text = DatosArticulos.Tables(0).Rows(0).Item("NombreMarca")
                Txt_FormaUso.Text = DatosArticulos.Tables(0).Rows(0).Item("DescAdicional")
                Lbl_Ubicacion.Text = DatosArticulos.Tables(0).Rows(0).Item("CBM")
                ' The stock box starts at 0.00. It is replaced only by a positive Existencia from
                ' a Tables(1) row whose CodigoAlmacen equals the warehouse label.
                Txt_Existencia.Text = FormatNumber(0, 2)
                ' Tables(1) must exist. If the result holds only the article table, indexing it
                ' throws and the Catch reports the error.
                If DatosArticulos.Tables(1).Rows.Count > 0 Then
                    ' Scans every stock row. A matching row with zero or negative stock leaves
                    ' 0.00 and the loop continues, so the first positive matching row wins.
                    ' Example: rows for warehouse 01 holding 0 and then 5 display 5.00.
                    For K As Integer = 0 To DatosArticulos.Tables(1).Rows.Count - 1
                        If (DatosArticulos.Tables(1).Rows(K)("CodigoAlmacen") = Lbl_CodAlmacen.Text) Then
                            If DatosArticulos.Tables(1).Rows(K)("Existencia") > 0 Then
                                Txt_Existencia.Text = FormatNumber(DatosArticulos.Tables(1).Rows(K)("Existencia"), 2)
                                Exit For
                            Else
                                Txt_Existencia.Text = FormatNumber(0, 2)
                            End If
                        End If
                    Next
                Else
                    Txt_Existencia.Text = FormatNumber(0, 2)
                End If
                ' The PrecioUsd column is the net price in USD. All displayed prices are rebuilt
                ' from a tax-inclusive amount, so that net and gross agree at two decimals.
                Dim Precio As Decimal = 0D
                Dim PrecioUsd As Decimal = 0D
                Dim MiMonto As Decimal = 0D
                ''Verificando el manejo de impuesto incluido                                       
                Precio = CDec(DatosArticulos.Tables(0).Rows(0).Item("PrecioUsd"))
                PrecioUsd = CDec(FormatNumber((DatosArticulos.Tables(0).Rows(0).Item("PrecioUsd") * ConfigPOS.TasaCambio.TasaUsd), 2))
                ' Gross amount is the net plus PorcImpuesto percent. Example: PrecioUsd 10 and
                ' PorcImpuesto 16 give 10 + 10 * 16 / 100 = 11.6.
                MiMonto = CDec(Precio + Precio * (DatosArticulos.Tables(0).Rows(0).Item("PorcImpuesto") / 100))
                ' When IsRedondearMonto accepts the amount, PicarDecimales cuts it to two decimals
                ' and one cent is added on top.
                If IsRedondearMonto(CDec(MiMonto)) Then
                    MiMonto = PicarDecimales(MiMonto, 2)
                    MiMonto += 0.01D
                End If
                ' Runs on both branches, so MiMonto always continues in the two-decimal form
                ' returned by PicarDecimales.
                MiMonto = PicarDecimales(MiMonto, 2)
                ' The net price is derived back from the final gross rather than taken from the
                ' column, so any added cent is spread into it. Continuing the example, 11.6 / (1 +
                ' 16 / 100) = 10.
                Precio = CDec(MiMonto / (1 + (DatosArticulos.Tables(0).Rows(0).Item("PorcImpuesto") / 100)))
                ' Converted net is the USD net times TasaUsd. With TasaUsd 36, the example shows
                ' 360.00 in Txt_Precio, and Txt_PMVP shows 11.6 * 36 = 417.60.
                PrecioUsd = Precio * ConfigPOS.TasaCambio.TasaUsd
                Txt_Precio.Text = FormatNumber((PrecioUsd), 2)
                Txt_PMVP.Text = FormatNumber(MiMonto * ConfigPOS.TasaCambio.TasaUsd, 2)
                Txt_PrecioUSD.Text = FormatNumber(Precio, 2)
                ' Unlike the other three price boxes, this one receives the Decimal as is, without
                ' FormatNumber, so its text shows whatever scale MiMonto carries.
                Txt_PMVP_USD.Text = MiMonto
                ' Makes the combo show the price list the prices were read with.
                cmb_ListaPrecio.SelectedValue = GCodListaPrecioActual
                CargarImagenRepositorio()
                ' For a found article, the locations are read with its own code, after all article
                ' fields are filled.
                DsStoksXUbicacion = Ws.GetUbicacionesArticuloByAlmacen(Lbl_CodArticulo.Text, Lbl_CodAlmacen.Text, MiNumDoc)
            Else
                ' When no article row came back, the locations query still runs, but with a fixed
                ' literal article code instead of Lbl_CodArticulo. Every field is then reset to
                ' blank or 0.00.
                DsStoksXUbicacion = Ws.GetUbicacionesArticuloByAlmacen("XIIJXIJWIIW", Lbl_CodAlmacen.Text, MiNumDoc)
                Txt_Descripcion.Text = ""
                Lbl_GrpArticulo.Text = ""
                Lbl_Marca.Text = ""
                Txt_FormaUso.Text = ""
                Lbl_Ubicacion.Text = ""
                Txt_Existencia.Text = FormatNumber(0, 2)
                Txt_Precio.Text = FormatNumber(0, 2)
                Txt_PMVP.Text = FormatNumber(0, 2)
                Txt_PrecioUSD.Text = FormatNumber(0, 2)
                Txt_PMVP_USD.Text = FormatNumber(0, 2)
                ' -1 clears the combo's selection.
                cmb_ListaPrecio.SelectedIndex = -1
                ' Falls back to the bundled no-image picture. If loading that resource fails, the
                ' picture box is left empty.
                Try
                    PictureBox_PreviewProductos.Image = Nothing
                    PictureBox_PreviewProductos.SizeMode = PictureBoxSizeMode.StretchImage
                    PictureBox_PreviewProductos.Image = My.Resources.ImagenNoDisponible
                Catch
                    PictureBox_PreviewProductos.Image = Nothing
                End Try
            End If

            ''LLENAR EL GRID DE UBICACIONES
            If DsStoksXUbicacion.Tables.Count > 0 Then
                ' The grid is bound only when the locations result has at least one row; otherwise
                ' it keeps whatever it held after FormatearGrid.
                If DsStoksXUbicacion.Tables(0).Rows.Count > 0 Then
                    Grd_Ubicaciones.DataSource = DsStoksXUbicacion.Tables(0)
                    ' All columns are hidden first. That way, whatever else the service returns,
                    ' only the location code, name and stock end up visible, plus the reserved and
                    ' available columns when ReservarMercancia is on.
                    For J As Integer = 0 To Grd_Ubicaciones.Columns.Count - 1
                        Grd_Ubicaciones.Columns.Item(J).Visible = False
                    Next
                    Grd_Ubicaciones.Columns("CodUbicacion").Visible = True
                    Grd_Ubicaciones.Columns("NomUbicacion").Visible = True
                    Grd_Ubicaciones.Columns("Existencia").Visible = True
                    If ConfigPOS.ReservarMercancia() Then
                        Grd_Ubicaciones.Columns("Exist_Reservado").Visible = True
                        Grd_Ubicaciones.Columns("Exist_Disponible").Visible = True
                    End If
                    ' Headers, formats and alignment are set for Exist_Reservado and
                    ' Exist_Disponible even when they stay hidden, so the result must include
                    ' those columns. A missing one makes Columns(name) return Nothing, and the
                    ' Catch shows the error.
                    Grd_Ubicaciones.Columns("CodUbicacion").HeaderText = "Cód. Ubicación"
                    Grd_Ubicaciones.Columns("NomUbicacion").HeaderText = "Ubicación"
                    Grd_Ubicaciones.Columns("Existencia").HeaderText = "Existencia"
                    Grd_Ubicaciones.Columns("Exist_Reservado").HeaderText = "Exist. Reservada"
                    Grd_Ubicaciones.Columns("Exist_Disponible").HeaderText = "Exist. Disponible"
                    Grd_Ubicaciones.Columns("NomUbicacion").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    Grd_Ubicaciones.Columns("NomUbicacion").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    ' Stock columns use the N format with NumDecimalesCantidad decimals (for
                    ' example N3 for three decimals) and are right aligned.
                    Grd_Ubicaciones.Columns("Existencia").DefaultCellStyle.Format = String.Format("N{0}", ConfigPOS.Interfaces.NumDecimalesCantidad)
                    Grd_Ubicaciones.Columns("Exist_Reservado").DefaultCellStyle.Format = String.Format("N{0}", ConfigPOS.Interfaces.NumDecimalesCantidad)
                    Grd_Ubicaciones.Columns("Exist_Disponible").DefaultCellStyle.Format = String.Format("N{0}", ConfigPOS.Interfaces.NumDecimalesCantidad)
                    Grd_Ubicaciones.Columns("Existencia").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Grd_Ubicaciones.Columns("Exist_Reservado").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Grd_Ubicaciones.Columns("Exist_Disponible").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            End If
        Catch ex As Exception
            ' Type 1 shows the text on a red banner for 10 seconds; the dialog stays open.
            MensajeLocal("Error al cargar los datos del artículo: " & ex.Message, 1)
        End Try
    End Sub
    ''' <summary>
    ''' Validates the quantity and the article, then adds the article to the form named by Caso.
    ''' Every failed check exits early with focus back on the quantity box, so the dialog stays open
    ''' and IdBoton is unchanged. Only a run that reaches the end sets IdBoton = 1 and closes the
    ''' dialog. The four Case blocks follow the same steps and differ only in the target form and in
    ''' the stock checks noted below.
    ''' </summary>
    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click

        Dim UndMed As String = ""
        ' Covers the case where CargarData found no article. Nothing can be added, and the checks
        ' below read Tables(0).Rows(0) without further guards.
        If DatosArticulos.Tables.Count = 0 OrElse DatosArticulos.Tables(0).Rows.Count = 0 Then
            MensajeLocal("No se encontraron datos del artículo", 1)
            Txt_Cantidad.Focus()
            Exit Sub
        End If
        Select Case Caso
            Case "FACTURA"
                ' Comparisons bind tighter than Not, so this reads as: unless the article is
                ' weighable (Pesable not NO) and a scale is connected. Only in that case is the
                ' typed quantity not checked, because the weight then comes through the barcode
                ' path further down.
                If Not (Not UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO" AndAlso ConfigCaja.BalanzaConetada) Then
                    ' An empty box and a value of 0 are both rejected. Text that CDec cannot
                    ' convert throws, since this handler has no Try.
                    If Txt_Cantidad.TextLength = 0 Then
                        MensajeLocal("Debe ingresar la cantidad", 1)
                        Txt_Cantidad.Focus()
                        Exit Sub
                    Else
                        If CDec(Txt_Cantidad.Text) = CDec(0) Then
                            MensajeLocal("El precio debe ser mayor a cero", 1)
                            Txt_Cantidad.Focus()
                            Exit Sub
                        End If
                    End If
                End If

                ' ArtVent, Bloqueado and Precio are read from the article row as the service
                ' returned it. Precio here is the raw column, not the price computed in
                ' CargarData.
                If DatosArticulos.Tables(0).Rows(0).Item("ArtVent") = False Then
                    FrmMensaje_SoloAceptar.Show("Artículo no disponible para su venta", "Información de sistema")
                    Txt_Cantidad.Focus()
                    Exit Sub
                End If
                If DatosArticulos.Tables(0).Rows(0).Item("Bloqueado") = True Then
                    FrmMensaje_SoloAceptar.Show("El artículo se encuentra bloquedo", "Información de sistema")
                    Txt_Cantidad.Focus()
                    Exit Sub
                End If
                If DatosArticulos.Tables(0).Rows(0).Item("Precio") = 0 Then
                    FrmMensaje_SoloAceptar.Show("El producto seleccionado no posee precio, por favor verifique", "Información de sistema")
                    Txt_Cantidad.Focus()
                    Exit Sub
                End If

                ' Combos skip the unit-of-measure step, so for them UndMed stays empty and
                ' FactorUM keeps the service value.
                If DatosArticulos.Tables(0).Rows(0).Item("NomGrpArticulo") <> "COMBO" Then VerificarSeleccionUM(UndMed)
                ' Only VerificarSeleccionUM sets this flag. A dismissed unit chooser stops here,
                ' with the dialog still open.
                If SeleccionUMCancelada Then Exit Sub
                ' Stock is checked only for inventory articles, meaning ArtInv is true.
                If DatosArticulos.Tables(0).Rows(0).Item("ArtInv") Then
                    Dim CantidadStock As Decimal = 0D
                    ' The requested amount in base units is the typed quantity times FactorUM,
                    ' which VerificarSeleccionUM set either to 1 or to the chosen unit's factor.
                    ' Example: 3 boxes with FactorUM 12 need 36 units of stock.
                    CantidadStock = CDec(Txt_Cantidad.Text) * CDec(DatosArticulos.Tables(0).Rows(0).Item("FactorUM"))
                    ' Only the first stock row for this warehouse is used here, whereas the
                    ' display loop in CargarData can pick a later positive row for the same
                    ' warehouse.
                    Dim pExistenciaRow() As DataRow = DatosArticulos.Tables(1).Select(String.Format("CodigoAlmacen = '{0}'", Lbl_CodAlmacen.Text))
                    If pExistenciaRow.Count > 0 Then
                        If pExistenciaRow.First.Item("Existencia") > 0 Then
                            ' The low-stock warning applies only when CantidadMinimaStock is above
                            ' 0 and stock is positive but at or below that minimum.
                            If ConfigPOS.CantidadMinimaStock > 0 Then
                                If (pExistenciaRow.First.Item("Existencia") <= ConfigPOS.CantidadMinimaStock) Then
                                    ' A True GArtVerificado, set elsewhere, suppresses the warning
                                    ' for this accept.
                                    If GArtVerificado = False Then
                                        ' The warning text goes through Frm_Main.MsgPromocion and
                                        ' is shown as a balloon by LLamarGlobo, with this dialog
                                        ' as the active form. The dialog is then put back on top.
                                        Frm_Main.MsgPromocion = $"El producto seleccionado esta cercano al stock minimo definido en el almacen: {Lbl_CodAlmacen.Text}, Verifique existencia"
                                        Frm_Main.FormActivo = Me
                                        Frm_Main.LLamarGlobo(Frm_Main, Frm_Main.MsgPromocion, "Información de sistema", Me, False)
                                        Me.TopMost = True
                                        Me.BringToFront()
                                    End If
                                End If
                                ' Cleared whenever a minimum is configured and stock is positive,
                                ' even when stock is above the minimum, so a suppression lasts for
                                ' one accept only.
                                GArtVerificado = False
                            End If

                            ' Selling past the available stock is blocked unless FacturarNegativo
                            ' is on; with it on, the addition goes ahead. Example: 36 units needed
                            ' against 20 in stock is blocked.
                            If CantidadStock > pExistenciaRow.First.Item("Existencia") Then
                                If ConfigPOS.FacturarNegativo = False Then
                                    FrmMensaje_SoloAceptar.Show("El producto seleccionado recae en stock negativo, por favor verifique", "Información de sistema")
                                    Txt_Existencia.Text = FormatNumber(pExistenciaRow.First.Item("Existencia"), 2)
                                    Me.TopMost = True
                                    Me.BringToFront()
                                    Txt_Cantidad.Focus()
                                    Exit Sub
                                End If
                            End If
                        Else
                            ' Zero or negative stock is also blocked unless FacturarNegativo
                            ' allows it. The stock box is refreshed with the actual value.
                            If ConfigPOS.FacturarNegativo = False Then
                                FrmMensaje_SoloAceptar.Show($"El producto seleccionado no posee existencia en el almacen: {Lbl_CodAlmacen.Text}, por favor verifique", "Información de sistema")
                                Txt_Existencia.Text = FormatNumber(pExistenciaRow.First.Item("Existencia"), 2)
                                Me.TopMost = True
                                Me.BringToFront()
                                Txt_Cantidad.Focus()
                                Exit Sub
                            End If
                        End If
                    Else
                        ' Having no stock row for the warehouse is treated like zero stock.
                        If ConfigPOS.FacturarNegativo = False Then
                            FrmMensaje_SoloAceptar.Show($"El producto seleccionado no posee existencia en el almacen: {Lbl_CodAlmacen.Text}, por favor verifique", "Información de sistema")
                            Txt_Existencia.Text = FormatNumber(0, 2)
                            Me.TopMost = True
                            Me.BringToFront()
                            Txt_Cantidad.Focus()
                            Exit Sub
                        End If
                    End If
                End If
                ' The text converts implicitly to Decimal. It counts pieces for combos and
                ' non-weighable articles, and is the weight for weighable articles without a
                ' scale.
                Dim Piezas As Decimal = 0D
                Piezas = Txt_Cantidad.Text
                ' Uses the group shown in the label, which CargarData filled from NomGrpArticulo.
                If Lbl_GrpArticulo.Text = "COMBO" Then
                    GCodigoCombo = Lbl_CodArticulo.Text
                    GNombreCombo = Txt_Descripcion.Text
                    ' Above 1, the combo is added once per loop pass. With a Decimal counter, 3
                    ' gives three passes and 2.5 gives two (1 and 2). Any value of 1 or less,
                    ' fractions included, adds it once.
                    If Piezas > 1 Then
                        For Z As Decimal = 1 To Piezas
                            ' Each pass hands fresh copies of the article data to Frm_Main and to
                            ' DatosArticuloRecalculoPromo, and sets the combo globals again. This
                            ' way every ConsultarLineaCombo call starts from the same values,
                            ' whatever the previous call changed.
                            Frm_Main.DatosArticulos = Me.DatosArticulos.Copy
                            DatosArticuloRecalculoPromo = Me.DatosArticulos.Copy
                            GCodigoCombo = Lbl_CodArticulo.Text
                            GNombreCombo = Txt_Descripcion.Text
                            Frm_Main.ConsultarLineaCombo(Lbl_CodArticulo.Text)
                        Next
                    Else
                        Frm_Main.DatosArticulos = Me.DatosArticulos.Copy
                        DatosArticuloRecalculoPromo = Me.DatosArticulos.Copy
                        GCodigoCombo = Lbl_CodArticulo.Text
                        GNombreCombo = Txt_Descripcion.Text
                        Frm_Main.ConsultarLineaCombo(Lbl_CodArticulo.Text)
                    End If
                    ' Cleared after adding so the combo code does not carry over to later lines;
                    ' GNombreCombo is left as set.
                    GCodigoCombo = ""
                Else
                    ' Non-weighable articles are added through BuscarProducto with the chosen
                    ' unit. Above 1 piece, it is called once per loop pass, and the data is copied
                    ' only once, before the loop.
                    If UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable")) = "NO" Then
                        If Piezas > 1 Then
                            Frm_Main.DatosArticulos = Me.DatosArticulos.Copy
                            DatosArticuloRecalculoPromo = Me.DatosArticulos.Copy
                            ' Peso 0 and MontoPeso False make BuscarProducto treat the call as a
                            ' piece-based addition.
                            Frm_Main.Peso = 0D
                            Frm_Main.MontoPeso = False
                            For Z As Decimal = 1 To Piezas
                                Frm_Main.FormActivo = Me
                                Frm_Main.BuscarProducto(Lbl_CodArticulo.Text, UndMed)
                            Next
                        Else
                            Frm_Main.FormActivo = Me
                            Frm_Main.DatosArticulos = Me.DatosArticulos.Copy
                            DatosArticuloRecalculoPromo = Me.DatosArticulos.Copy
                            Frm_Main.Peso = 0D
                            Frm_Main.MontoPeso = False
                            Frm_Main.BuscarProducto(Lbl_CodArticulo.Text, UndMed)
                        End If
                    Else
                        ' Weighable with a scale: the code is placed in the main screen's barcode
                        ' box and that box's KeyDown handler is invoked directly with Enter. The
                        ' article then goes through the same path as a scanned code, and the typed
                        ' quantity is not used.
                        If ConfigCaja.BalanzaConetada Then
                            Frm_Main.txt_barra.Text = Lbl_CodArticulo.Text
                            Frm_Main.Txt_barra_KeyDown(Frm_Main.txt_barra.Text, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Enter))
                        Else
                            Frm_Main.FormActivo = Me
                            Frm_Main.DatosArticulos = Me.DatosArticulos.Copy
                            DatosArticuloRecalculoPromo = Me.DatosArticulos.Copy
                            ' Weighable without a scale: the typed quantity is passed as the
                            ' weight, and MontoPeso True flags it.
                            Frm_Main.Peso = CDec(Txt_Cantidad.Text)
                            Frm_Main.MontoPeso = True
                            Frm_Main.BuscarProducto(Lbl_CodArticulo.Text, UndMed)
                        End If
                    End If

                    ' Reset after every non-combo addition so the weight settings on the shared
                    ' form do not carry into its next lookup.
                    Frm_Main.Peso = 0D
                    Frm_Main.MontoPeso = False
                End If
                ' Brings the dialog back in front of the form that was just updated, before the
                ' closing steps after End Select.
                TopMost = True
                Activate()
                Focus()
                BringToFront()
                Txt_Cantidad.Focus()

            ' Same validation and adding steps as FACTURA, aimed at Frm_Cotizacion. The inventory
            ' branch below is empty, so quotes never check stock or warn about low stock.
            Case "COTIZACION"
                If Not (Not UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO" AndAlso ConfigCaja.BalanzaConetada) Then
                    If Txt_Cantidad.TextLength = 0 Then
                        MensajeLocal("Debe ingresar la cantidad", 1)
                        Txt_Cantidad.Focus()
                        Exit Sub
                    Else
                        If CDec(Txt_Cantidad.Text) = CDec(0) Then
                            MensajeLocal("El precio debe ser mayor a cero", 1)
                            Txt_Cantidad.Focus()
                            Exit Sub
                        End If
                    End If
                End If

                If DatosArticulos.Tables(0).Rows(0).Item("ArtVent") = False Then
                    FrmMensaje_SoloAceptar.Show("Artículo no disponible para su venta", "Información de sistema")
                    Txt_Cantidad.Focus()
                    Exit Sub
                End If
                If DatosArticulos.Tables(0).Rows(0).Item("Bloqueado") = True Then
                    FrmMensaje_SoloAceptar.Show("El artículo se encuentra bloquedo", "Información de sistema")
                    Txt_Cantidad.Focus()
                    Exit Sub
                End If
                If DatosArticulos.Tables(0).Rows(0).Item("Precio") = 0 Then
                    FrmMensaje_SoloAceptar.Show("El producto seleccionado no posee precio, por favor verifique", "Información de sistema")
                    Txt_Cantidad.Focus()
                    Exit Sub
                End If

                If DatosArticulos.Tables(0).Rows(0).Item("NomGrpArticulo") <> "COMBO" Then VerificarSeleccionUM(UndMed)
                If SeleccionUMCancelada Then Exit Sub
                If DatosArticulos.Tables(0).Rows(0).Item("ArtInv") Then

                End If
                Dim Piezas As Decimal = 0D
                Piezas = Txt_Cantidad.Text
                If Lbl_GrpArticulo.Text = "COMBO" Then
                    GCodigoCombo = Lbl_CodArticulo.Text
                    GNombreCombo = Txt_Descripcion.Text
                    If Piezas > 1 Then
                        For Z As Decimal = 1 To Piezas
                            Frm_Cotizacion.DatosArticulos = Me.DatosArticulos.Copy
                            DatosArticuloRecalculoPromo = Me.DatosArticulos.Copy
                            GCodigoCombo = Lbl_CodArticulo.Text
                            GNombreCombo = Txt_Descripcion.Text
                            Frm_Cotizacion.ConsultarLineaCombo(Lbl_CodArticulo.Text)
                        Next
                    Else
                        Frm_Cotizacion.DatosArticulos = Me.DatosArticulos.Copy
                        DatosArticuloRecalculoPromo = Me.DatosArticulos.Copy
                        GCodigoCombo = Lbl_CodArticulo.Text
                        GNombreCombo = Txt_Descripcion.Text
                        Frm_Cotizacion.ConsultarLineaCombo(Lbl_CodArticulo.Text)
                    End If
                    GCodigoCombo = ""
                Else
                    If UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable")) = "NO" Then
                        If Piezas > 1 Then
                            Frm_Cotizacion.DatosArticulos = Me.DatosArticulos.Copy
                            DatosArticuloRecalculoPromo = Me.DatosArticulos.Copy
                            Frm_Cotizacion.Peso = 0D
                            Frm_Cotizacion.MontoPeso = False
                            For Z As Decimal = 1 To Piezas
                                Frm_Cotizacion.FormActivo = Me
                                Frm_Cotizacion.BuscarProducto(Lbl_CodArticulo.Text, UndMed)
                            Next
                        Else
                            Frm_Cotizacion.FormActivo = Me
                            Frm_Cotizacion.DatosArticulos = Me.DatosArticulos.Copy
                            DatosArticuloRecalculoPromo = Me.DatosArticulos.Copy
                            Frm_Cotizacion.Peso = 0D
                            Frm_Cotizacion.MontoPeso = False
                            Frm_Cotizacion.BuscarProducto(Lbl_CodArticulo.Text, UndMed)
                        End If
                    Else
                        If ConfigCaja.BalanzaConetada Then
                            Frm_Cotizacion.txt_barra.Text = Lbl_CodArticulo.Text
                            Frm_Cotizacion.txt_barra_KeyDown(Frm_Cotizacion.txt_barra.Text, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Enter))
                        Else
                            Frm_Cotizacion.FormActivo = Me
                            Frm_Cotizacion.DatosArticulos = Me.DatosArticulos.Copy
                            DatosArticuloRecalculoPromo = Me.DatosArticulos.Copy
                            Frm_Cotizacion.Peso = CDec(Txt_Cantidad.Text)
                            Frm_Cotizacion.MontoPeso = True
                            Frm_Cotizacion.BuscarProducto(Lbl_CodArticulo.Text, UndMed)
                        End If
                    End If
                    Frm_Cotizacion.Peso = 0D
                    Frm_Cotizacion.MontoPeso = False
                End If
                TopMost = True
                Activate()
                Focus()
                BringToFront()
                Txt_Cantidad.Focus()

            ' Same steps as FACTURA, aimed at Frm_NotaDeEntrega, with the full stock checks. The
            ' low-stock case only marks this dialog as the active form and brings it to the front,
            ' with no balloon message.
            Case "NOTA_DE_ENTREGA"
                If Not (Not UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO" AndAlso ConfigCaja.BalanzaConetada) Then
                    If Txt_Cantidad.TextLength = 0 Then
                        MensajeLocal("Debe ingresar la cantidad", 1)
                        Txt_Cantidad.Focus()
                        Exit Sub
                    Else
                        If CDec(Txt_Cantidad.Text) = CDec(0) Then
                            MensajeLocal("El precio debe ser mayor a cero", 1)
                            Txt_Cantidad.Focus()
                            Exit Sub
                        End If
                    End If
                End If

                If DatosArticulos.Tables(0).Rows(0).Item("ArtVent") = False Then
                    FrmMensaje_SoloAceptar.Show("Artículo no disponible para su venta", "Información de sistema")
                    Txt_Cantidad.Focus()
                    Exit Sub
                End If
                If DatosArticulos.Tables(0).Rows(0).Item("Bloqueado") = True Then
                    FrmMensaje_SoloAceptar.Show("El artículo se encuentra bloquedo", "Información de sistema")
                    Txt_Cantidad.Focus()
                    Exit Sub
                End If
                If DatosArticulos.Tables(0).Rows(0).Item("Precio") = 0 Then
                    FrmMensaje_SoloAceptar.Show("El producto seleccionado no posee precio, por favor verifique", "Información de sistema")
                    Txt_Cantidad.Focus()
                    Exit Sub
                End If

                If DatosArticulos.Tables(0).Rows(0).Item("NomGrpArticulo") <> "COMBO" Then VerificarSeleccionUM(UndMed)
                If SeleccionUMCancelada Then Exit Sub
                If DatosArticulos.Tables(0).Rows(0).Item("ArtInv") Then
                    Dim CantidadStock As Decimal = 0D
                    CantidadStock = CDec(Txt_Cantidad.Text) * CDec(DatosArticulos.Tables(0).Rows(0).Item("FactorUM"))
                    Dim pExistenciaRow() As DataRow = DatosArticulos.Tables(1).Select(String.Format("CodigoAlmacen = '{0}'", Lbl_CodAlmacen.Text))
                    If pExistenciaRow.Count > 0 Then
                        If pExistenciaRow.First.Item("Existencia") > 0 Then
                            If ConfigPOS.CantidadMinimaStock > 0 Then
                                If (pExistenciaRow.First.Item("Existencia") <= ConfigPOS.CantidadMinimaStock) Then
                                    If GArtVerificado = False Then
                                        Frm_NotaDeEntrega.FormActivo = Me
                                        Me.TopMost = True
                                        Me.BringToFront()
                                    End If
                                End If
                                GArtVerificado = False
                            End If

                            If CantidadStock > pExistenciaRow.First.Item("Existencia") Then
                                If ConfigPOS.FacturarNegativo = False Then
                                    FrmMensaje_SoloAceptar.Show("El producto seleccionado recae en stock negativo, por favor verifique", "Información de sistema")
                                    Txt_Existencia.Text = FormatNumber(pExistenciaRow.First.Item("Existencia"), 2)
                                    Me.TopMost = True
                                    Me.BringToFront()
                                    Txt_Cantidad.Focus()
                                    Exit Sub
                                End If
                            End If
                        Else
                            If ConfigPOS.FacturarNegativo = False Then
                                FrmMensaje_SoloAceptar.Show($"El producto seleccionado no posee existencia en el almacen: {Lbl_CodAlmacen.Text}, por favor verifique", "Información de sistema")
                                Txt_Existencia.Text = FormatNumber(pExistenciaRow.First.Item("Existencia"), 2)
                                Me.TopMost = True
                                Me.BringToFront()
                                Txt_Cantidad.Focus()
                                Exit Sub
                            End If
                        End If
                    Else
                        If ConfigPOS.FacturarNegativo = False Then
                            FrmMensaje_SoloAceptar.Show($"El producto seleccionado no posee existencia en el almacen: {Lbl_CodAlmacen.Text}, por favor verifique", "Información de sistema")
                            Txt_Existencia.Text = FormatNumber(0, 2)
                            Me.TopMost = True
                            Me.BringToFront()
                            Txt_Cantidad.Focus()
                            Exit Sub
                        End If
                    End If
                End If
                Dim Piezas As Decimal = 0D
                Piezas = Txt_Cantidad.Text
                If Lbl_GrpArticulo.Text = "COMBO" Then
                    GCodigoCombo = Lbl_CodArticulo.Text
                    GNombreCombo = Txt_Descripcion.Text
                    If Piezas > 1 Then
                        For Z As Decimal = 1 To Piezas
                            Frm_NotaDeEntrega.DatosArticulos = Me.DatosArticulos.Copy
                            DatosArticuloRecalculoPromo = Me.DatosArticulos.Copy
                            GCodigoCombo = Lbl_CodArticulo.Text
                            GNombreCombo = Txt_Descripcion.Text
                            Frm_NotaDeEntrega.ConsultarLineaCombo(Lbl_CodArticulo.Text)
                        Next
                    Else
                        Frm_NotaDeEntrega.DatosArticulos = Me.DatosArticulos.Copy
                        DatosArticuloRecalculoPromo = Me.DatosArticulos.Copy
                        GCodigoCombo = Lbl_CodArticulo.Text
                        GNombreCombo = Txt_Descripcion.Text
                        Frm_NotaDeEntrega.ConsultarLineaCombo(Lbl_CodArticulo.Text)
                    End If
                    GCodigoCombo = ""
                Else
                    If UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable")) = "NO" Then
                        If Piezas > 1 Then
                            Frm_NotaDeEntrega.DatosArticulos = Me.DatosArticulos.Copy
                            DatosArticuloRecalculoPromo = Me.DatosArticulos.Copy
                            Frm_NotaDeEntrega.Peso = 0D
                            Frm_NotaDeEntrega.MontoPeso = False
                            For Z As Decimal = 1 To Piezas
                                Frm_NotaDeEntrega.FormActivo = Me
                                Frm_NotaDeEntrega.BuscarProducto(Lbl_CodArticulo.Text, UndMed)
                            Next
                        Else
                            Frm_NotaDeEntrega.FormActivo = Me
                            Frm_NotaDeEntrega.DatosArticulos = Me.DatosArticulos.Copy
                            DatosArticuloRecalculoPromo = Me.DatosArticulos.Copy
                            Frm_NotaDeEntrega.Peso = 0D
                            Frm_NotaDeEntrega.MontoPeso = False
                            Frm_NotaDeEntrega.BuscarProducto(Lbl_CodArticulo.Text, UndMed)
                        End If
                    Else
                        If ConfigCaja.BalanzaConetada Then
                            Frm_NotaDeEntrega.txt_barra.Text = Lbl_CodArticulo.Text
                            Frm_NotaDeEntrega.txt_barra_KeyDown(Frm_NotaDeEntrega.txt_barra.Text, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Enter))
                        Else
                            Frm_NotaDeEntrega.FormActivo = Me
                            Frm_NotaDeEntrega.DatosArticulos = Me.DatosArticulos.Copy
                            DatosArticuloRecalculoPromo = Me.DatosArticulos.Copy
                            Frm_NotaDeEntrega.Peso = CDec(Txt_Cantidad.Text)
                            Frm_NotaDeEntrega.MontoPeso = True
                            Frm_NotaDeEntrega.BuscarProducto(Lbl_CodArticulo.Text, UndMed)
                        End If
                    End If
                    Frm_NotaDeEntrega.Peso = 0D
                    Frm_NotaDeEntrega.MontoPeso = False
                End If
                TopMost = True
                Activate()
                Focus()
                BringToFront()
                Txt_Cantidad.Focus()

            ' Same steps as NOTA_DE_ENTREGA, aimed at Frm_NotaDebito, including the stock checks
            ' and the silent low-stock branch.
            Case "NOTA_DEBITO"
                If Not (Not UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO" AndAlso ConfigCaja.BalanzaConetada) Then
                    If Txt_Cantidad.TextLength = 0 Then
                        MensajeLocal("Debe ingresar la cantidad", 1)
                        Txt_Cantidad.Focus()
                        Exit Sub
                    Else
                        If CDec(Txt_Cantidad.Text) = CDec(0) Then
                            MensajeLocal("El precio debe ser mayor a cero", 1)
                            Txt_Cantidad.Focus()
                            Exit Sub
                        End If
                    End If
                End If

                If DatosArticulos.Tables(0).Rows(0).Item("ArtVent") = False Then
                    FrmMensaje_SoloAceptar.Show("Artículo no disponible para su venta", "Información de sistema")
                    Txt_Cantidad.Focus()
                    Exit Sub
                End If
                If DatosArticulos.Tables(0).Rows(0).Item("Bloqueado") = True Then
                    FrmMensaje_SoloAceptar.Show("El artículo se encuentra bloquedo", "Información de sistema")
                    Txt_Cantidad.Focus()
                    Exit Sub
                End If
                If DatosArticulos.Tables(0).Rows(0).Item("Precio") = 0 Then
                    FrmMensaje_SoloAceptar.Show("El producto seleccionado no posee precio, por favor verifique", "Información de sistema")
                    Txt_Cantidad.Focus()
                    Exit Sub
                End If

                If DatosArticulos.Tables(0).Rows(0).Item("NomGrpArticulo") <> "COMBO" Then VerificarSeleccionUM(UndMed)
                If SeleccionUMCancelada Then Exit Sub
                If DatosArticulos.Tables(0).Rows(0).Item("ArtInv") Then
                    Dim CantidadStock As Decimal = 0D
                    CantidadStock = CDec(Txt_Cantidad.Text) * CDec(DatosArticulos.Tables(0).Rows(0).Item("FactorUM"))
                    Dim pExistenciaRow() As DataRow = DatosArticulos.Tables(1).Select(String.Format("CodigoAlmacen = '{0}'", Lbl_CodAlmacen.Text))
                    If pExistenciaRow.Count > 0 Then
                        If pExistenciaRow.First.Item("Existencia") > 0 Then
                            If ConfigPOS.CantidadMinimaStock > 0 Then
                                If (pExistenciaRow.First.Item("Existencia") <= ConfigPOS.CantidadMinimaStock) Then
                                    If GArtVerificado = False Then
                                        Frm_NotaDebito.FormActivo = Me
                                        Me.TopMost = True
                                        Me.BringToFront()
                                    End If
                                End If
                                GArtVerificado = False
                            End If

                            If CantidadStock > pExistenciaRow.First.Item("Existencia") Then
                                If ConfigPOS.FacturarNegativo = False Then
                                    FrmMensaje_SoloAceptar.Show("El producto seleccionado recae en stock negativo, por favor verifique", "Información de sistema")
                                    Txt_Existencia.Text = FormatNumber(pExistenciaRow.First.Item("Existencia"), 2)
                                    Me.TopMost = True
                                    Me.BringToFront()
                                    Txt_Cantidad.Focus()
                                    Exit Sub
                                End If
                            End If
                        Else
                            If ConfigPOS.FacturarNegativo = False Then
                                FrmMensaje_SoloAceptar.Show($"El producto seleccionado no posee existencia en el almacen: {Lbl_CodAlmacen.Text}, por favor verifique", "Información de sistema")
                                Txt_Existencia.Text = FormatNumber(pExistenciaRow.First.Item("Existencia"), 2)
                                Me.TopMost = True
                                Me.BringToFront()
                                Txt_Cantidad.Focus()
                                Exit Sub
                            End If
                        End If
                    Else
                        If ConfigPOS.FacturarNegativo = False Then
                            FrmMensaje_SoloAceptar.Show($"El producto seleccionado no posee existencia en el almacen: {Lbl_CodAlmacen.Text}, por favor verifique", "Información de sistema")
                            Txt_Existencia.Text = FormatNumber(0, 2)
                            Me.TopMost = True
                            Me.BringToFront()
                            Txt_Cantidad.Focus()
                            Exit Sub
                        End If
                    End If
                End If
                Dim Piezas As Decimal = 0D
                Piezas = Txt_Cantidad.Text
                If Lbl_GrpArticulo.Text = "COMBO" Then
                    GCodigoCombo = Lbl_CodArticulo.Text
                    GNombreCombo = Txt_Descripcion.Text
                    If Piezas > 1 Then
                        For Z As Decimal = 1 To Piezas
                            Frm_NotaDebito.DatosArticulos = Me.DatosArticulos.Copy
                            DatosArticuloRecalculoPromo = Me.DatosArticulos.Copy
                            GCodigoCombo = Lbl_CodArticulo.Text
                            GNombreCombo = Txt_Descripcion.Text
                            Frm_NotaDebito.ConsultarLineaCombo(Lbl_CodArticulo.Text)
                        Next
                    Else
                        Frm_NotaDebito.DatosArticulos = Me.DatosArticulos.Copy
                        DatosArticuloRecalculoPromo = Me.DatosArticulos.Copy
                        GCodigoCombo = Lbl_CodArticulo.Text
                        GNombreCombo = Txt_Descripcion.Text
                        Frm_NotaDebito.ConsultarLineaCombo(Lbl_CodArticulo.Text)
                    End If
                    GCodigoCombo = ""
                Else
                    If UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable")) = "NO" Then
                        If Piezas > 1 Then
                            Frm_NotaDebito.DatosArticulos = Me.DatosArticulos.Copy
                            DatosArticuloRecalculoPromo = Me.DatosArticulos.Copy
                            Frm_NotaDebito.Peso = 0D
                            Frm_NotaDebito.MontoPeso = False
                            For Z As Decimal = 1 To Piezas
                                Frm_NotaDebito.FormActivo = Me
                                Frm_NotaDebito.BuscarProducto(Lbl_CodArticulo.Text, UndMed)
                            Next
                        Else
                            Frm_NotaDebito.FormActivo = Me
                            Frm_NotaDebito.DatosArticulos = Me.DatosArticulos.Copy
                            DatosArticuloRecalculoPromo = Me.DatosArticulos.Copy
                            Frm_NotaDebito.Peso = 0D
                            Frm_NotaDebito.MontoPeso = False
                            Frm_NotaDebito.BuscarProducto(Lbl_CodArticulo.Text, UndMed)
                        End If
                    Else
                        If ConfigCaja.BalanzaConetada Then
                            Frm_NotaDebito.txt_barra.Text = Lbl_CodArticulo.Text
                            Frm_NotaDebito.txt_barra_KeyDown(Frm_NotaDebito.txt_barra.Text, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Enter))
                        Else
                            Frm_NotaDebito.FormActivo = Me
                            Frm_NotaDebito.DatosArticulos = Me.DatosArticulos.Copy
                            DatosArticuloRecalculoPromo = Me.DatosArticulos.Copy
                            Frm_NotaDebito.Peso = CDec(Txt_Cantidad.Text)
                            Frm_NotaDebito.MontoPeso = True
                            Frm_NotaDebito.BuscarProducto(Lbl_CodArticulo.Text, UndMed)
                        End If
                    End If
                    Frm_NotaDebito.Peso = 0D
                    Frm_NotaDebito.MontoPeso = False
                End If
                TopMost = True
                Activate()
                Focus()
                BringToFront()
                Txt_Cantidad.Focus()
        End Select
        ' Reached after any Caso, including values that match no Case; those add nothing but still
        ' report acceptance.
        IdBoton = 1
        ' Disposing the instance created by Show ends its ShowDialog call, so Show returns the 1
        ' just stored.
        FrmSelector.Dispose()
    End Sub
    ''' <summary>
    ''' Cancel adds nothing and makes Show return 2.
    ''' </summary>
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        IdBoton = 2
        FrmSelector.Dispose()
    End Sub
    ''' <summary>
    ''' Shows the text on the banner panel: type 1 in red for 10 seconds, type 2 in green for 5
    ''' seconds, and any other Tipo does nothing. The parameter shares its name with the panel
    ''' control, which is why the panel is reached through Me.Mensaje.
    ''' </summary>
    Friend Sub MensajeLocal(ByVal Mensaje As String, ByVal Tipo As Integer)

        Select Case Tipo
            Case 1 ''Mensaje de error
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Color.Red

                Etiqueta.Text = Mensaje
                Etiqueta.ForeColor = Color.White
                Timer1.Enabled = True
                Timer1.Interval = 10000

                Timer1.Start()
            Case 2 ''Mensaje de éxito
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Color.Green

                Etiqueta.Text = Mensaje
                Etiqueta.ForeColor = Color.White
                Timer1.Enabled = True
                Timer1.Interval = 5000
                Timer1.Start()

        End Select
    End Sub
    ''' <summary>
    ''' One-shot: hides the banner and stops, so each MensajeLocal call shows the banner once for
    ''' its interval.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Mensaje.Visible = False
        Timer1.Stop()
    End Sub
    ''' <summary>
    ''' One-shot timer started by Load. It selects the form, selects the whole quantity text and
    ''' focuses the box, so typing replaces what is there.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        Timer2.Stop()
        MyBase.Select()
        Txt_Cantidad.SelectAll()
        Txt_Cantidad.Focus()
    End Sub
    ''' <summary>
    ''' Form-level shortcuts: F2 accepts and Escape cancels through PerformClick, running the same
    ''' handlers as the buttons. Keys typed in child controls reach this handler only when the
    ''' form's KeyPreview is on.
    ''' </summary>
    Private Sub Texto_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Aceptar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub
    ''' <summary>
    ''' SoloNum filters the key first. Enter is then marked handled and triggers accept, so pressing
    ''' Enter in the quantity box adds the article.
    ''' </summary>
    Private Sub Txt_nombre_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Cantidad.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Btn_Aceptar.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' A typed period becomes a comma, so decimals typed from the keyboard end up with a comma
    ''' whichever key is pressed.
    ''' </summary>
    Private Sub txt_filtro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_Cantidad.KeyPress
        If e.KeyChar.ToString = "." Then
            e.KeyChar = ","
        End If
    End Sub
    ''' <summary>
    ''' Starts the image request and then subscribes CargarImagenBase64 to its completion event.
    ''' CargarImagenBase64 unsubscribes itself, so each request adds one handler that is removed
    ''' once it completes. Errors while starting the request are ignored.
    ''' </summary>
    Private Sub CargarImagenAsincrono()
        Try
            Ws.GetImagenArticuloAsync(Lbl_CodArticulo.Text, GCodListaPrecioActual, Guid.NewGuid)
            AddHandler Ws.GetImagenArticuloCompleted, AddressOf CargarImagenBase64
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Completion handler for the image request. A result whose first five characters read ERROR,
    ''' in any case, shows the bundled no-image picture; any other text is decoded as base64.
    ''' </summary>
    Private Sub CargarImagenBase64(sender As Object, E As Servicio.GetImagenArticuloCompletedEventArgs)
        Try
            ' Reading Result throws when the async call failed. The outer Catch absorbs that, and
            ' the handler is still removed below.
            Dim RespuestaTexto As String = E.Result
            If UCase(Mid(RespuestaTexto, 1, 5)) = "ERROR" Then
                Try
                    PictureBox_PreviewProductos.Image = Nothing
                    PictureBox_PreviewProductos.SizeMode = PictureBoxSizeMode.StretchImage
                    PictureBox_PreviewProductos.Image = My.Resources.ImagenNoDisponible
                Catch
                    PictureBox_PreviewProductos.Image = Nothing
                End Try
            Else
                Try
                    PictureBox_PreviewProductos.Image = Nothing
                    PictureBox_PreviewProductos.SizeMode = PictureBoxSizeMode.StretchImage
                    ' Everything up to and including the first comma is dropped, so a header
                    ' ending in a comma, like the one in a data URI, is not decoded. With no
                    ' comma, IndexOf gives -1, the start becomes 0 and the whole text is decoded.
                    PictureBox_PreviewProductos.Image = Base64ToImage(RespuestaTexto.Substring(RespuestaTexto.IndexOf(",") + 1))
                Catch
                    'En caso de que intente cargar una imagen en base64 nula
                    PictureBox_PreviewProductos.Image = Nothing
                End Try
            End If
        Catch ex As Exception
        End Try
        ' Unsubscribing after each completion keeps a later request from firing this handler more
        ' than once.
        RemoveHandler Ws.GetImagenArticuloCompleted, AddressOf CargarImagenBase64
    End Sub
    ''' <summary>
    ''' Turns base64 text into an Image. Invalid base64 makes FromBase64String throw
    ''' FormatException; the callers shown here wrap the call in Try.
    ''' </summary>
    Public Function Base64ToImage(base64String As String) As Image
        ' Convertir base64 a bytes
        Dim imageBytes As Byte() = Convert.FromBase64String(base64String)

        Using ms As New MemoryStream(imageBytes, 0, imageBytes.Length)
            ' Crear la imagen desde el stream
            Using imageOrigen As Image = Image.FromStream(ms, True)
                ' Image.FromStream needs its stream open for the image's lifetime. Copying the
                ' pixels into a new Bitmap gives an image that stays valid after both Using blocks
                ' dispose the stream and the source image.
                Dim imageResult As Image = New Bitmap(imageOrigen)

                Return imageResult
            End Using
        End Using
    End Function
    ''' <summary>
    ''' Loads the picture through CargarImagenArticulo for the article code; any error leaves the
    ''' picture box empty.
    ''' </summary>
    Private Sub CargarImagenRepositorio()
        Try
            PictureBox_PreviewProductos.Image = Nothing
            PictureBox_PreviewProductos.SizeMode = PictureBoxSizeMode.StretchImage
            PictureBox_PreviewProductos.Image = CargarImagenArticulo(Lbl_CodArticulo.Text)
        Catch
            PictureBox_PreviewProductos.Image = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' This sets UndMed from UMVenta. When the article's group has more than one unit and
    ''' PreguntarUndMedAgregar is on, the user chooses first. If the user cancels, UndMed keeps its
    ''' incoming value, FactorUM is not changed and SeleccionUMCancelada stops the accept handler.
    ''' </summary>
    Private Sub VerificarSeleccionUM(ByRef UndMed As String)
        SeleccionUMCancelada = False
        ' With sales by unit of measure turned off, the selling unit is used and FactorUM is
        ' forced to 1, so the stock check compares the typed quantity directly with stock.
        If ConfigPOS.VentaPorUndMed = False Then
            UndMed = DatosArticulos.Tables(0).Rows(0).Item("UMVenta")
            DatosArticulos.Tables(0).Rows(0).Item("FactorUM") = 1
            Exit Sub
        End If
        Dim DsUnidadesMedida As New DataSet
        ' Units are looked up by the article's unit group. With an empty result or a single unit,
        ' UMVenta is used without asking.
        DsUnidadesMedida = Ws.GetUnidadesMedidaByGrupoUM(DatosArticulos.Tables(0).Rows(0).Item("IDGrpUndMedida"))
        If DsUnidadesMedida.Tables.Count > 0 Then
            If DsUnidadesMedida.Tables(0).Rows.Count > 1 Then
                If ConfigPOS.PreguntarUndMedAgregar Then
                    ' DatosArticulos is passed ByRef, and SeleccionarUndMed may swap in a freshly
                    ' fetched DataSet. UMVenta here, and the FactorUM used later by the stock
                    ' check, then come from that new set.
                    If SeleccionarUndMed(DatosArticulos) Then
                        UndMed = DatosArticulos.Tables(0).Rows(0).Item("UMVenta")
                    Else
                        SeleccionUMCancelada = True
                        Txt_Cantidad.Focus()
                        Exit Sub
                    End If
                Else
                    UndMed = DatosArticulos.Tables(0).Rows(0).Item("UMVenta")
                End If
            Else
                UndMed = DatosArticulos.Tables(0).Rows(0).Item("UMVenta")
            End If
        Else
            UndMed = DatosArticulos.Tables(0).Rows(0).Item("UMVenta")
        End If
    End Sub
    ''' <summary>
    ''' Opens the unit selector for the article. On acceptance, it writes the chosen unit and its
    ''' factor into DsArticulo's article row, reloading the article first when the unit differs.
    ''' Declared without a return type, it returns True on acceptance and False otherwise.
    ''' </summary>
    Private Function SeleccionarUndMed(ByRef DsArticulo As DataSet)
        Dim DrUndMdAlt As DataRow
        Dim GrupoDeArticulos As String
        ' For the ERP settings tested here, the group key is the article code and the selling unit
        ' joined by a dash (A100 and UND give A100-UND). For any other setting, it is the
        ' IDGrpUndMedida value.
        If ConfigPOS.TipoERP = "PROFIT" OrElse (ConfigPOS.TipoERP = "SAP" AndAlso ConfigPOS.SubTipoERP = "R3") Then
            GrupoDeArticulos = DsArticulo.Tables(0).Rows(0)("CodArticulo") & "-" & DsArticulo.Tables(0).Rows(0)("UMVenta")
        Else
            GrupoDeArticulos = DsArticulo.Tables(0).Rows(0)("IDGrpUndMedida")
        End If

        Dim DsResultArticulo As New DataSet
        ' Default selling unit from the service; it is used only when the ERP test below fails.
        DsResultArticulo = Ws.GetUndMedidaDeVentaDefaultByCodigo(DsArticulo.Tables(0).Rows(0)("CodArticulo"))
        Dim UMArticulo As String
        Try
            If ConfigPOS.TipoERP = "PROFIT" OrElse (ConfigPOS.TipoERP = "SAP" AndAlso ConfigPOS.SubTipoERP = "R3") Then
                UMArticulo = DsArticulo.Tables(0).Rows(0)("CodArticulo") & "-" & DsArticulo.Tables(0).Rows(0)("UMVenta")
            Else
                UMArticulo = DsResultArticulo.Tables(0).Rows(0).Item("UMVenta")
            End If
        Catch EX As Exception
            ' If the default lookup yields no table or no row, the article's own UMVenta is the
            ' fallback.
            UMArticulo = DsArticulo.Tables(0).Rows(0).Item("UMVenta")
        End Try

        Dim ListaPrecio As String = ""
        ListaPrecio = DsArticulo.Tables(0).Rows(0).Item("CodigoListaPrecio")
        ' The selector receives the group id, the key built above, the current unit and the row's
        ' price list. The chosen unit's row is read from DrUndMdAlt afterwards, and a result of 1
        ' means the user accepted.
        Dim iRes As Integer = Frm_UndMedAltSelect2.Show(DsArticulo.Tables(0).Rows(0)("IDGrpUndMedida"), GrupoDeArticulos, DrUndMdAlt, UMArticulo, ListaPrecio)

        If (iRes = 1) Then
            If ConfigPOS.TipoERP = "PROFIT" OrElse (ConfigPOS.TipoERP = "SAP" AndAlso ConfigPOS.SubTipoERP = "R3") Then
                ' Choosing a unit other than the current one causes a fresh article read with the
                ' same price list, which also replaces the caller's DataSet. Keeping the same unit
                ' keeps the existing data.
                If DrUndMdAlt("Id_UndMd") <> UMArticulo Then
                    DsArticulo = Ws.GetArticuloConsultaPrecioByListaPrecio(DsArticulo.Tables(0).Rows(0)("CodArticulo"), ListaPrecio)
                End If
                ' This branch stores the selector's Id_UMProfit value as the selling unit; the
                ' other branch stores Id_UndMd.
                DsArticulo.Tables(0).Rows(0).Item("UMVenta") = DrUndMdAlt("Id_UMProfit")
            Else
                If DrUndMdAlt("Id_UndMd") <> UMArticulo Then
                    DsArticulo = Ws.GetArticuloConsultaPrecioByListaPrecio(DsArticulo.Tables(0).Rows(0)("CodArticulo"), ListaPrecio)
                End If
                ''Se toma en cuenta la unidad de medida seleccionada, como "Stock"
                DsArticulo.Tables(0).Rows(0).Item("UMVenta") = DrUndMdAlt("Id_UndMd")
            End If

            ' FactorUndMd becomes the factor that turns the typed quantity into base units.
            ' AcceptChanges then commits the edited row, so the DataSet reports no pending changes
            ' when it is copied to the target form.
            DsArticulo.Tables(0).Rows(0).Item("FactorUM") = DrUndMdAlt("FactorUndMd")
            DsArticulo.AcceptChanges()
            Return True
        Else
            Return False
        End If
    End Function


End Class
