' Drives a customer-facing window that mirrors the current sale from Frm_Main. It reads the visor
' settings from the Ws service, moves itself to a second monitor when one exists, and shows the
' sale lines, totals, exchange rates, a scrolling promotion banner and an image carousel.
' Visor_Load loads the configuration first, because the logo, colours, grid styling and carousel
' timers all read ConfigVisor afterwards. Timer1 calls SumaTotal every 100 ms to copy totals from
' Frm_Main, while Mostrar and LimpiarValores handle per-item updates and clearing. Timer5 and
' Timer6 alternate to advance the carousel through a shared counter, Timer2 scrolls the promotion
' labels, and Darformato and the CellPainting handler lay out and draw the grid scaled by
' ObtenerFactorEscala.
Imports System.Drawing.Drawing2D
Imports KLK_ComponentesVisuales.UI

Public Class Frm_Visor

    ''' <summary>
    ''' Article code whose repository image is shown when article previews are enabled; Mostrar
    ''' replaces it only when a code is passed, so a call without one reuses the previous code.
    ''' </summary>
    Public CodArticulo As String = ""
    ''' <summary>
    ''' Settings filled by CargerConfiguracionPantalla; TiempoCarrusel holds seconds until
    ''' Visor_Load converts it to milliseconds, and the Matiz fields may hold empty strings until
    ''' FormatoPantalla replaces non-numeric ones.
    ''' </summary>
    Dim ConfigVisor As New ConfiguracionVisorSecundario
    ''' <summary>
    ''' Image paths relative to the ImagenCarrusel folder, filled by CargarCarrusel.
    ''' </summary>
    Dim ImagenesCarrusel As New List(Of String)
    ''' <summary>
    ''' Index of the next carousel image, shared by Timer5_Tick and Timer6_Tick; each tick uses it
    ''' and then increments it, and it wraps to 0 once it passes the last entry.
    ''' </summary>
    Dim ContadorCarrusel As Integer
    ''' <summary>
    ''' Row whose first visible cell gets a crimson strip in grd_articulos_CellPainting; -1 matches
    ''' no row.
    ''' </summary>
    Private IndiceUltimoAgregado As Integer = -1

    ''' <summary>
    ''' Factor de escala para adaptar el visor a pantallas de distinto tamaño.
    ''' Se basa en el Width actual del form respecto al tamaño de diseño (800).
    ''' Retorna un valor entre 1.0 (mínimo) y 1.2 (máximo) para no pasarse.
    ''' </summary>
    Private Function ObtenerFactorEscala() As Single
        ' Example: a 1920-pixel-wide form gives 2.4, which is clamped to 1.2; a 640-pixel form
        ' gives 0.8, which is raised to 1.0.
        Dim factor As Single = CSng(Me.Width / 800.0)
        If factor < 1.0F Then factor = 1.0F   ' No reducir por debajo del diseño original
        If factor > 1.2F Then factor = 1.2F    ' Evitar que se vea exagerado en monitores grandes
        Return factor
    End Function

    Private Sub Visor_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)

        ' La ventana se muestra por defecto en el segundo monitor (escritorio extendido).
        Try
            ' Any failure while positioning is ignored, leaving the form at its default placement.
            Dim screens = Screen.AllScreens
            If screens.Length > 1 Then
                ' A manual start position is needed for Location to take effect; the state is set
                ' to Normal before Maximized so the maximize applies on the screen at the new
                ' location.
                Me.StartPosition = FormStartPosition.Manual
                Me.Location = Screen.AllScreens(1).WorkingArea.Location
                Me.WindowState = FormWindowState.Normal
                Me.WindowState = FormWindowState.Maximized
            End If
        Catch ex As Exception
        End Try

        ' The peso rate label and its caption are shown only when the interface setting enables
        ' them.
        If Globales.ConfigPOS.Interfaces.VisibleCOP = False Then
            Label5.Visible = False
            Lbl_TasaCOP.Visible = False
        Else
            Label5.Visible = True
            Lbl_TasaCOP.Visible = True
        End If

        Try
            ' Configuration must be loaded before the logo, carousel timing and colours below,
            ' which all read ConfigVisor.
            CargerConfiguracionPantalla()
            Try
                PiB_Logo.SizeMode = PictureBoxSizeMode.StretchImage
                ' A missing or unreadable logo file falls back to the embedded resource image.
                PiB_Logo.Image = Image.FromFile(My.Application.Info.DirectoryPath & "\" & ConfigVisor.Logo)
            Catch ex As Exception
                PiB_Logo.SizeMode = PictureBoxSizeMode.StretchImage
                PiB_Logo.Image = My.Resources.KLKPOS_PNG1
            End Try


            ' Converts the configured seconds to milliseconds and uses 10 seconds for anything of
            ' one second or less: 5 becomes 5000, while 1 or 0 becomes 10000. The result stays
            ' above 1000, which CargarCarrusel relies on when it subtracts 1000 for Timer6.
            If ConfigVisor.TiempoCarrusel * 1000 > 1000 Then
                ConfigVisor.TiempoCarrusel = ConfigVisor.TiempoCarrusel * 1000
            Else
                ConfigVisor.TiempoCarrusel = 10000
            End If
            ' The carousel is started from TimerCargaInicial's tick, so the folder scan runs on a
            ' later tick after this handler returns.
            TimerCargaInicial.Start()
            Try
                PiB_Carrusel.SizeMode = PictureBoxSizeMode.StretchImage
                ' Until the carousel starts, the default image is shown; if it cannot be loaded
                ' the box is left empty.
                PiB_Carrusel.Image = Image.FromFile(My.Application.Info.DirectoryPath & "\" & ConfigVisor.ImagenDefault)
            Catch ex As Exception
                PiB_Carrusel.SizeMode = PictureBoxSizeMode.StretchImage
                PiB_Carrusel.Image = Nothing
            End Try
            ' Exceptions from loading or formatting are swallowed so the window still opens with
            ' whatever was applied.
            FormatoPantalla()
        Catch ex As Exception

        End Try

        ' ===== Formatear encabezados del grid del visor cliente =====
        FormatearGrid(grd_articulos)
        grd_articulos.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(ConfigVisor.Matiz_R, ConfigVisor.Matiz_G, ConfigVisor.Matiz_B)
        grd_articulos.ColumnHeadersDefaultCellStyle.ForeColor = If(GetBrightness(grd_articulos.ColumnHeadersDefaultCellStyle.BackColor.ToArgb().ToString("X6")) > 128, Color.Black, Color.White)
        ' The grid is bound directly to the second table of Frm_Main's invoice dataset, so sale
        ' lines appear here as that table changes.
        grd_articulos.DataSource = Frm_Main.DatosFactura.Tables(1)

        ' ===== Aplicar formato y escala AL FINAL (con las columnas ya cargadas) =====
        Darformato()

        CargarTasa()

        ' Timer1 refreshes the totals every 100 ms for as long as it runs.
        Timer1.Enabled = True
        Timer1.Interval = 100
        Timer1.Start()

    End Sub

    ''' <summary>
    ''' Reads only the first row of the visor configuration. When the service returns no table or no
    ''' rows, or throws, the same defaults are applied; the empty Matiz values are later replaced in
    ''' FormatoPantalla, and TiempoCarrusel 10 becomes 10000 ms in Visor_Load.
    ''' </summary>
    Private Sub CargerConfiguracionPantalla()
        Try
            Dim Ds_Configuracion As New DataSet
            Ds_Configuracion = Ws.GetConfiguracionVisorPresiosSelectAll
            If Ds_Configuracion.Tables.Count > 0 Then
                If Ds_Configuracion.Tables(0).Rows.Count > 0 Then
                    ConfigVisor.Carrusel = Ds_Configuracion.Tables(0).Rows(0).Item("Carrusel")
                    ConfigVisor.TiempoCarrusel = Ds_Configuracion.Tables(0).Rows(0).Item("TiempoCarrusel")
                    ConfigVisor.Logo = Ds_Configuracion.Tables(0).Rows(0).Item("Logo")
                    ConfigVisor.ImagenDefault = Ds_Configuracion.Tables(0).Rows(0).Item("ImagenDefault")
                    ConfigVisor.Matiz_R = Ds_Configuracion.Tables(0).Rows(0).Item("Matiz_R")
                    ConfigVisor.Matiz_G = Ds_Configuracion.Tables(0).Rows(0).Item("Matiz_G")
                    ConfigVisor.Matiz_B = Ds_Configuracion.Tables(0).Rows(0).Item("Matiz_B")
                    ConfigVisor.BannerTexto = Ds_Configuracion.Tables(0).Rows(0).Item("BannerTexto")
                Else
                    ConfigVisor.Carrusel = False
                    ConfigVisor.TiempoCarrusel = 10
                    ConfigVisor.Logo = "Logo.Png"
                    ConfigVisor.ImagenDefault = ""
                    ConfigVisor.Matiz_R = ""
                    ConfigVisor.Matiz_G = ""
                    ConfigVisor.Matiz_B = ""
                    ConfigVisor.BannerTexto = False
                End If
            Else
                ConfigVisor.Carrusel = False
                ConfigVisor.TiempoCarrusel = 10
                ConfigVisor.Logo = "Logo.Png"
                ConfigVisor.ImagenDefault = ""
                ConfigVisor.Matiz_R = ""
                ConfigVisor.Matiz_G = ""
                ConfigVisor.Matiz_B = ""
                ConfigVisor.BannerTexto = False
            End If
        Catch ex As Exception
            ConfigVisor.Carrusel = False
            ConfigVisor.TiempoCarrusel = 10
            ConfigVisor.Logo = "Logo.Png"
            ConfigVisor.ImagenDefault = ""
            ConfigVisor.Matiz_R = ""
            ConfigVisor.Matiz_G = ""
            ConfigVisor.Matiz_B = ""
            ConfigVisor.BannerTexto = False
        End Try
    End Sub

    ''' <summary>
    ''' One-shot timer: it stops itself, so the carousel is loaded once per form load.
    ''' </summary>
    Private Sub TimerCargaInicial_Tick(sender As Object, e As EventArgs) Handles TimerCargaInicial.Tick
        TimerCargaInicial.Stop()
        If ConfigVisor.Carrusel Then
            CargarCarrusel()
        End If
    End Sub

    ''' <summary>
    ''' Scans ImagenCarrusel and its subfolders, keeps files whose extension is in FormatoImagen,
    ''' and starts the Timer5/Timer6 cycle. If the folder does not exist, GetFiles throws, the
    ''' exception is swallowed and no carousel timer is started.
    ''' </summary>
    Private Sub CargarCarrusel()
        Try
            Dim ruta As String
            '' Obtener directorio de archivos
            ruta = My.Application.Info.DirectoryPath & "\ImagenCarrusel\"
            Dim files As String() = Nothing
            ' Files are accepted by upper-cased extension, which includes the leading dot.
            ' FormatoImagen therefore has to hold entries such as ".JPG". The path relative to the
            ' ImagenCarrusel root is stored, and it is later rebuilt against that root.
            files = System.IO.Directory.GetFiles(ruta, "*.*", System.IO.SearchOption.AllDirectories)
            For Each f As String In files
                Dim fileExtension As String = System.IO.Path.GetExtension(f)
                If FormatoImagen.Contains(fileExtension.ToUpper) Then
                    ImagenesCarrusel.Add(f.Substring(ruta.Length))
                End If
            Next
            ''CARGA INICIAL
            ContadorCarrusel = 0
            ' The counter restarts at the first image, and Timer5 uses the full configured
            ' interval.
            Timer5.Interval = ConfigVisor.TiempoCarrusel
            Timer5.Enabled = True
            Timer5.Start()
            '-------DISPARO PARA TIMER 6


            Timer6.Interval = ConfigVisor.TiempoCarrusel - 1000
            ' Setting Enabled also starts Timer6, so both timers run from here; after that, each
            ' tick stops its own timer and starts the other. In steady state, with a 5000 ms
            ' setting, an image shown by Timer5 stays 4 seconds and one shown by Timer6 stays 5
            ' seconds.
            Timer6.Enabled = True

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows the article's own image in the carousel box; any failure leaves the box empty.
    ''' </summary>
    Public Sub CargarImagenRepositorio(CodArticulo As String)
        Try
            PiB_Carrusel.Image = Nothing
            PiB_Carrusel.SizeMode = PictureBoxSizeMode.StretchImage
            PiB_Carrusel.Image = Globales.CargarImagenArticulo(CodArticulo)
        Catch ex As Exception
            PiB_Carrusel.Image = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Shows the image at ContadorCarrusel, or ImagenDefault when no images were found, then hands
    ''' control to Timer6. With an empty list Count - 1 is -1, so the counter is reset to 0 on every
    ''' tick.
    ''' </summary>
    Private Sub Timer5_Tick(sender As Object, e As EventArgs) Handles Timer5.Tick
        Dim Imagen As Boolean = False
        ' The outgoing image is kept so it can be disposed once the box holds a different one,
        ' releasing its file and memory.
        Dim anterior As Image = PiB_Carrusel.Image
        If ContadorCarrusel > ImagenesCarrusel.Count - 1 Then
            ContadorCarrusel = 0
        End If
        Try
            ' Obtener directorio de archivos
            Try
                PiB_Carrusel.SizeMode = PictureBoxSizeMode.StretchImage
                If ImagenesCarrusel.Count > 0 Then
                    PiB_Carrusel.Image = Image.FromFile(My.Application.Info.DirectoryPath & "\ImagenCarrusel\" & ImagenesCarrusel(ContadorCarrusel))
                Else
                    PiB_Carrusel.Image = Image.FromFile(My.Application.Info.DirectoryPath & "\ImagenCarrusel\" & ConfigVisor.ImagenDefault)
                End If
                ' Reached only when the load succeeds; a missing file or any other error leaves
                ' Imagen False, and the built-in placeholder image is shown instead.
                Imagen = True
            Catch ex As IO.FileNotFoundException
            End Try
        Catch ex As Exception

        End Try
        If Imagen = False Then
            Try
                PiB_Carrusel.Image = Nothing
                PiB_Carrusel.SizeMode = PictureBoxSizeMode.StretchImage
                PiB_Carrusel.Image = My.Resources.ImagenNoDisponible
            Catch ex As Exception
                PiB_Carrusel.Image = Nothing
            End Try
        End If
        ' Disposing only when the reference changed avoids disposing the image that is still
        ' displayed.
        If anterior IsNot Nothing AndAlso anterior IsNot PiB_Carrusel.Image Then anterior.Dispose()
        ContadorCarrusel += 1
        ' The interval is reset to the configured time because LimpiarValores shortens it to 1000
        ' ms to show an image soon after a sale is cleared.
        Timer5.Stop()
        Timer5.Interval = ConfigVisor.TiempoCarrusel
        Timer6.Start()
    End Sub
    ''' <summary>
    ''' Mirrors Timer5_Tick with the same counter and fallbacks, then stops itself and restarts
    ''' Timer5, completing the alternation.
    ''' </summary>
    Private Sub Timer6_Tick(sender As Object, e As EventArgs) Handles Timer6.Tick
        Dim Imagen As Boolean = False
        Dim anterior As Image = PiB_Carrusel.Image
        If ContadorCarrusel > ImagenesCarrusel.Count - 1 Then
            ContadorCarrusel = 0
        End If
        Try
            ' Obtener directorio de archivos
            Try
                PiB_Carrusel.SizeMode = PictureBoxSizeMode.StretchImage
                If ImagenesCarrusel.Count > 0 Then
                    PiB_Carrusel.Image = Image.FromFile(My.Application.Info.DirectoryPath & "\ImagenCarrusel\" & ImagenesCarrusel(ContadorCarrusel))
                Else
                    PiB_Carrusel.Image = Image.FromFile(My.Application.Info.DirectoryPath & "\ImagenCarrusel\" & ConfigVisor.ImagenDefault)
                End If
                Imagen = True
            Catch ex As IO.FileNotFoundException
            End Try
        Catch ex As Exception
        End Try
        If Imagen = False Then
            Try
                PiB_Carrusel.Image = Nothing
                PiB_Carrusel.SizeMode = PictureBoxSizeMode.StretchImage
                PiB_Carrusel.Image = My.Resources.ImagenNoDisponible
            Catch ex As Exception
                PiB_Carrusel.Image = Nothing
            End Try
        End If
        If anterior IsNot Nothing AndAlso anterior IsNot PiB_Carrusel.Image Then anterior.Dispose()
        ContadorCarrusel += 1
        Timer6.Stop()
        Timer5.Start()
    End Sub

    '' ==============Damos formato a la pantalla ========================
    Private Sub FormatoPantalla()
        ' Tint components that are not numeric, including the empty strings set as defaults, are
        ' replaced by fixed fallback values; FromArgb requires each component to be within 0 to
        ' 255.
        If IsNumeric(ConfigVisor.Matiz_R) = False Then
            ConfigVisor.Matiz_R = 6
        End If
        If IsNumeric(ConfigVisor.Matiz_G) = False Then
            ConfigVisor.Matiz_G = 1
        End If
        If IsNumeric(ConfigVisor.Matiz_B) = False Then
            ConfigVisor.Matiz_B = 103
        End If
        Panel1.BackColor = Color.FromArgb(ConfigVisor.Matiz_R, ConfigVisor.Matiz_G, ConfigVisor.Matiz_B)
        ' Reloads the logo and disposes the image set in Visor_Load when it is replaced.
        Dim logoAnterior As Image = PiB_Logo.Image
        Try
            PiB_Logo.SizeMode = PictureBoxSizeMode.StretchImage
            PiB_Logo.Image = Image.FromFile(My.Application.Info.DirectoryPath & "\" & ConfigVisor.Logo)
        Catch ex As Exception
            PiB_Logo.SizeMode = PictureBoxSizeMode.StretchImage
            PiB_Logo.Image = My.Resources.KLKPOS_PNG1
        End Try
        If logoAnterior IsNot Nothing AndAlso logoAnterior IsNot PiB_Logo.Image Then logoAnterior.Dispose()
        ' ToArgb includes alpha, so the hex string has eight digits; GetBrightness keeps only the
        ' red, green and blue bytes.
        Dim Hex As String = Panel1.BackColor.ToArgb().ToString("X6")
        ' A brightness above 128 gets black captions and rate labels, otherwise white, so they
        ' stay readable on Panel1.
        If GetBrightness(Hex) > 128 Then
            Label7.ForeColor = Color.Black
            Label4.ForeColor = Color.Black
            Label5.ForeColor = Color.Black
            Lbl_TasaUsd.ForeColor = Color.Black
            Lbl_TasaEur.ForeColor = Color.Black
            Lbl_TasaCOP.ForeColor = Color.Black
        Else
            Label7.ForeColor = Color.White
            Label4.ForeColor = Color.White
            Label5.ForeColor = Color.White
            Lbl_TasaUsd.ForeColor = Color.White
            Lbl_TasaEur.ForeColor = Color.White
            Lbl_TasaCOP.ForeColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Formats the three exchange rates with two decimals; if reading them fails, the labels keep
    ''' their previous text.
    ''' </summary>
    Public Sub CargarTasa()
        Try
            Lbl_TasaUsd.Text = FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2)
            Lbl_TasaEur.Text = FormatNumber(ConfigPOS.TasaCambio.TasaEuro, 2)
            Lbl_TasaCOP.Text = FormatNumber(ConfigPOS.TasaCambio.TasaPesos, 2)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Called by Timer1 every 100 ms and by Mostrar. Copies the totals and current article text
    ''' from Frm_Main, scrolls to the last line and highlights discounted or promoted prices.
    ''' </summary>
    Public Sub SumaTotal()
        CargarTasa()
        ' Currency symbols are stripped from Frm_Main's text before conversion; the main total is
        ' reformatted as two-decimal currency with VenezuelaFormat and the dollar total with two
        ' decimals.
        Lbl_Total.Text = CDec(RemCurSymbol(Frm_Main.txt_total.Text)).ToString("C2", VenezuelaFormat)
        Lbl_TotalUsd.Text = FormatNumber(RemCurSymbol(Frm_Main.Txt_TotalUSD.Text), 2)
        Txt_Producto.Text = Frm_Main.lbl_articulo.Text
        Try
            ' The last row index is taken from Frm_Main's grid and applied to this grid, so both
            ' are expected to hold the same number of rows; an out-of-range index throws and is
            ' ignored.
            If Frm_Main.grd_articulos.Rows.Count - 1 > -1 Then
                If Me.grd_articulos.RowCount > 0 Then
                    ' Establecer la CurrentCell en la primera celda de la última fila
                    Me.grd_articulos.CurrentCell = Me.grd_articulos.Item("Descripcion", Frm_Main.grd_articulos.Rows.Count - 1)
                    ' Hacer que la última fila sea la primera visible en el Grid
                    Me.grd_articulos.FirstDisplayedScrollingRowIndex = Frm_Main.grd_articulos.Rows.Count - 1
                End If
            End If
        Catch ex As Exception
        End Try
        '==========================================
        '==========  RESALTADO DE PRECIOS ==========
        Try
            ' Rows with a positive PorcDescuento get light-green price cells. Each highlight pass
            ' has its own Try, so an exception in one pass does not skip the other.
            Dim FilasDescuento As DataGridViewRow() = (From Row In grd_articulos.Rows.OfType(Of DataGridViewRow)()
                                                       Where Row.Cells("PorcDescuento").Value > 0
                                                       Select Row).ToArray()
            For Each Fila As DataGridViewRow In FilasDescuento
                Fila.Cells("Precio").Style.BackColor = Color.LightGreen
                Fila.Cells("PrecioUSD").Style.BackColor = Color.LightGreen
            Next
        Catch ex As Exception

        End Try

        Try
            ' Rows with a non-empty TienePromocion value get the same highlight as discounted
            ' rows.
            Dim FilasPromocion As DataGridViewRow() = (From Row In grd_articulos.Rows.OfType(Of DataGridViewRow)()
                                                       Where Row.Cells("TienePromocion").Value <> ""
                                                       Select Row).ToArray()
            For Each Fila As DataGridViewRow In FilasPromocion
                Fila.Cells("Precio").Style.BackColor = Color.LightGreen
                Fila.Cells("PrecioUSD").Style.BackColor = Color.LightGreen
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Muestra o Actualiza Informacion sobre la venta en el Monitor Secundario
    ''' </summary>
    ''' <param name="Total">Importe total de la compra</param>    
    ''' <param name="Codigo">[OPCIONAL] Codigo del producto o servicio</param>
    ''' <param name="Descripcion">[OPCIONAL] Nombre o descripcion del producto o servicio</param>
    ''' <param name="Precio">[OPCIONAL] Precio unitario del producto o servicio</param>
    ''' <param name="LastIndiceArtcAgr">Indice del ultimo articulo añadido a la lista de articulos</param>
    Public Sub Mostrar(Total As Decimal, TotalUsd As Decimal, Optional Codigo As String = Nothing, Optional Descripcion As String = Nothing, Optional Precio As Decimal = -1, Optional LastIndiceArtcAgr As Integer = -1, Optional MensagePromo As String = "")
        ' Darformato runs again after rebinding, so the column layout applies to the grid as
        ' bound.
        Darformato()
        Try
            FormatearGridVisor(grd_articulos)
            grd_articulos.DataSource = Frm_Main.DatosFactura.Tables(1)
            Darformato()
            ' Codigo and Descripcion are applied only when passed, so omitting them keeps the
            ' previous article code and text.
            If IsNothing(Codigo) = False Then CodArticulo = Codigo

            If IsNothing(Descripcion) = False Then Txt_Producto.Text = Descripcion

            SumaTotal()

            ' With a row index, the grid selects and scrolls to that row; an index beyond the grid
            ' throws, and the rest of Mostrar is skipped.
            If LastIndiceArtcAgr > -1 Then
                grd_articulos.CurrentCell = grd_articulos.Item("Descripcion", LastIndiceArtcAgr)
                grd_articulos.FirstDisplayedScrollingRowIndex = LastIndiceArtcAgr
                If ConfigVisor.BannerTexto Then
                    Dim ds_promo As New DataSet
                    ' The banner text comes from the promotion header for the row's CodPromocion
                    ' and replaces MensagePromo when a record is found; otherwise the passed
                    ' message is used.
                    ds_promo = Ws.GetPromocionHdrSelect(grd_articulos.Rows(LastIndiceArtcAgr).Cells("CodPromocion").Value)
                    If ds_promo.Tables.Count > 0 Then
                        If ds_promo.Tables(0).Rows.Count > 0 Then
                            MensagePromo = ds_promo.Tables(0).Rows(0).Item("MensajePromo")
                        End If
                    End If
                    Timer2.Stop()
                    ' The banner restarts at x = 4. When the label is wider than the form, a
                    ' second copy is placed 2 pixels after it so Timer2 can scroll them as a loop;
                    ' on a 1000-pixel form, a 1500-pixel label gets its copy at x = 1506.
                    Lbl_Promocion.Location = New System.Drawing.Point(4, Lbl_Promocion.Location.Y)
                    Lbl_Promocion.Text = MensagePromo
                    If Lbl_Promocion.Width > Me.Size.Width Then
                        Lbl_Promo2.Visible = True
                    Else
                        Lbl_Promo2.Visible = False
                    End If
                    Lbl_Promo2.Location = New System.Drawing.Point(Lbl_Promocion.Right + 2, Lbl_Promocion.Location.Y)
                    Lbl_Promo2.Text = MensagePromo
                    Timer2.Start()
                End If
            End If
            ' With article previews enabled, both carousel timers stop and the article's image
            ' stays shown until LimpiarValores restarts the carousel.
            If Globales.ConfigPOS.Interfaces.VistaPreviaArticulos Then
                Timer5.Stop()
                Timer6.Stop()
                CargarImagenRepositorio(CodArticulo)
            Else
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clears the displayed sale and rebinds and re-formats the grid. When the carousel is enabled,
    ''' it restarts with a 1-second first interval, which Timer5_Tick then resets to the configured
    ''' time.
    ''' </summary>
    Public Sub LimpiarValores()
        Txt_Producto.Text = ""
        Lbl_Total.Text = ""
        Lbl_TotalUsd.Text = ""

        Lbl_Promocion.Text = ""
        FormatearGridVisor(grd_articulos)
        grd_articulos.DataSource = Frm_Main.DatosFactura.Tables(1)
        Darformato()
        If ConfigVisor.Carrusel Then
            Timer6.Stop()
            Timer5.Interval = 1000
            Timer5.Start()
        End If

    End Sub

    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click

    End Sub

    ''' <summary>
    ''' Formatea el Grid pasado por parametros con estilos de colores  
    ''' </summary>
    ''' <param name="DgView">El DataGridView que desea formatear</param>
    Private Sub FormatearGridVisor(ByVal DgView As DataGridView)
        ' Builds the header style from the configured tint with contrasting text; it needs numeric
        ' Matiz values, which FormatoPantalla ensures when it runs first.
        Dim oStiloColumna As New DataGridViewCellStyle()
        DgView.EnableHeadersVisualStyles = False

        oStiloColumna.BackColor = Color.FromArgb(ConfigVisor.Matiz_R, ConfigVisor.Matiz_G, ConfigVisor.Matiz_B)
        oStiloColumna.ForeColor = If(GetBrightness(oStiloColumna.BackColor.ToArgb().ToString("X6")) > 128, Color.Black, Color.White)

        DgView.DefaultCellStyle.BackColor = Color.FromArgb(234, 241, 246)
        DgView.DefaultCellStyle.ForeColor = Color.Black
        DgView.DefaultCellStyle.SelectionBackColor = Color.FromArgb(254, 240, 158)
        DgView.DefaultCellStyle.SelectionForeColor = Color.Black
        DgView.BackgroundColor = Color.White
        DgView.CellBorderStyle = DataGridViewCellBorderStyle.Raised
        DgView.RowHeadersVisible = False
        DgView.ColumnHeadersDefaultCellStyle = oStiloColumna
        DgView.MultiSelect = False
    End Sub

    ''' <summary>
    ''' Hides every column, then shows and sizes four: Descripcion, Cantidad, and either the dollar
    ''' or the local Precio and TotalLinea columns, chosen by Frm_Main.swithBS. The bound table must
    ''' contain all of them, since a missing name returns Nothing and the property access throws.
    ''' </summary>
    Public Sub Darformato()
        ' ===== OCULTAR columnas existentes del grid =====
        For Each column As DataGridViewColumn In grd_articulos.Columns
            column.Visible = False
        Next

        grd_articulos.ScrollBars = ScrollBars.Both

        ' ===== Variables de control y escala =====
        Dim mostrarDolares As Boolean = Frm_Main.swithBS.Checked
        ' Worked example at scale 1.2: Descripcion minimum width 312, Cantidad 72, price 126,
        ' subtotal 138, header height 41 and row height 58 pixels, with a 10.8-point header font.
        Dim escala As Single = ObtenerFactorEscala()

        ' ===== DESCRIPCION (columna principal) =====
        Dim colDescripcion As DataGridViewColumn = grd_articulos.Columns("Descripcion")
        colDescripcion.Visible = True
        colDescripcion.DisplayIndex = 0
        colDescripcion.HeaderText = "Descripción"
        ' Fill lets the description take the width left over by the fixed-width columns.
        colDescripcion.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        colDescripcion.MinimumWidth = CInt(260 * escala)
        colDescripcion.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' ===== CANTIDAD =====
        Dim colCantidad As DataGridViewColumn = grd_articulos.Columns("Cantidad")
        colCantidad.Visible = True
        colCantidad.DisplayIndex = 1
        colCantidad.Width = CInt(60 * escala)
        colCantidad.HeaderText = "Cantidad"
        ' Quantity decimals follow the POS setting; a setting of 3 gives the format N3.
        colCantidad.DefaultCellStyle.Format = "N" & Globales.ConfigPOS.Interfaces.NumDecimalesCantidad
        colCantidad.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' ===== PRECIO (USD o moneda local según toggle) =====
        If mostrarDolares Then
            Dim colPrecio As DataGridViewColumn = grd_articulos.Columns("PrecioUSD")
            colPrecio.Visible = True
            colPrecio.DisplayIndex = 2
            colPrecio.Width = CInt(105 * escala)
            colPrecio.HeaderText = "Precio USD"
            colPrecio.DefaultCellStyle.Format = "C2"
            colPrecio.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            colPrecio = Nothing

            Dim colSubtotal As DataGridViewColumn = grd_articulos.Columns("TotalLineaUSD")
            colSubtotal.Visible = True
            colSubtotal.DisplayIndex = 3
            colSubtotal.Width = CInt(115 * escala)
            colSubtotal.HeaderText = "SubTotal USD"
            colSubtotal.DefaultCellStyle.Format = "C2"
            colSubtotal.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            colSubtotal = Nothing
        Else
            Dim colPrecio As DataGridViewColumn = grd_articulos.Columns("Precio")
            colPrecio.Visible = True
            colPrecio.DisplayIndex = 2
            colPrecio.Width = CInt(105 * escala)
            colPrecio.HeaderText = "Precio"
            colPrecio.DefaultCellStyle.Format = "C2"
            colPrecio.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            colPrecio = Nothing

            Dim colSubtotal As DataGridViewColumn = grd_articulos.Columns("TotalLinea")
            colSubtotal.Visible = True
            colSubtotal.DisplayIndex = 3
            colSubtotal.Width = CInt(115 * escala)
            colSubtotal.HeaderText = "SubTotal"
            colSubtotal.DefaultCellStyle.Format = "C2"
            colSubtotal.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            colSubtotal = Nothing
        End If

        ' ===== ESTILOS DEL GRID =====
        grd_articulos.EnableHeadersVisualStyles = False

        ' ===== ALTURAS DE FILAS (escaladas) =====
        grd_articulos.ColumnHeadersHeight = CInt(34 * escala)
        Dim filaAlto As Integer = CInt(48 * escala)
        grd_articulos.RowTemplate.Height = filaAlto

        ' Existing rows are resized too, because RowTemplate applies only to rows added
        ' afterwards.
        For Each fila As DataGridViewRow In grd_articulos.Rows
            fila.Height = filaAlto
        Next
        ' ===== COLORES CORPORATIVOS =====
        ' Header: Azul corporativo oscuro
        Dim fontSize As Single = 9 * escala
        ' Replaces the grid's header style as a whole, so headers use this dark blue with white
        ' bold Segoe UI text.
        Dim headerStyle As New DataGridViewCellStyle With {
            .BackColor = Color.FromArgb(0, 38, 151),
            .ForeColor = Color.White,
            .Font = New Font("Segoe UI", fontSize, FontStyle.Bold),
            .Alignment = DataGridViewContentAlignment.MiddleLeft,
            .SelectionBackColor = Color.FromArgb(0, 38, 151)
        }
        grd_articulos.ColumnHeadersDefaultCellStyle = headerStyle

        grd_articulos.Columns("Cantidad").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        Try
            ' Lines are ordered by NumLineas; if that column is missing or the source cannot sort,
            ' the grid keeps its current order.
            grd_articulos.Sort(grd_articulos.Columns("NumLineas"), System.ComponentModel.ListSortDirection.Ascending)
        Catch

        End Try
    End Sub


    ''' <summary>
    ''' Takes a hex colour string and weights green most and blue least, giving a value from 0 to
    ''' 255. Example: the fallback tint 6, 1, 103 gives about 9.4, so its text is white; pure white
    ''' gives 255 and gets black text.
    ''' </summary>
    Public Function GetBrightness(color As String) As Double
        ' Convert.ToInt32 with base 16 reads eight digits that include an FF alpha byte as a
        ' negative number, but the shifts and masks still extract each colour byte correctly.
        Dim rgb As Integer = Convert.ToInt32(color, 16)
        Dim r As Integer = (rgb >> 16) And &HFF
        Dim g As Integer = (rgb >> 8) And &HFF
        Dim b As Integer = rgb And &HFF

        Dim brightness As Double = 0.2126 * r + 0.7152 * g + 0.0722 * b
        Return brightness
    End Function

    ''' <summary>
    ''' Polls Frm_Main through SumaTotal on every tick.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        SumaTotal()
    End Sub

    ''' <summary>
    ''' Moves both banner labels 4 pixels left per tick, but only while the text is wider than the
    ''' form. A label whose right edge has passed x = 0 is moved to 2 pixels after the other label's
    ''' right edge, so the two copies take turns leading.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        If Lbl_Promocion.Width > Me.Size.Width Then
            Dim loc As Integer = Lbl_Promocion.Location.X
            Dim loc2 As Integer = Lbl_Promo2.Location.X
            loc -= 4
            loc2 -= 4
            If ((loc + Lbl_Promocion.Width) < 0) Then
                loc = Lbl_Promo2.Right + 2
            End If
            If ((loc2 + Lbl_Promo2.Width) < 0) Then
                loc2 = Lbl_Promocion.Right + 2
            End If
            Lbl_Promocion.Location = New System.Drawing.Point(loc, Lbl_Promocion.Location.Y)
            Lbl_Promo2.Location = New System.Drawing.Point(loc2, Lbl_Promo2.Location.Y)
        End If
    End Sub

    ''' <summary>
    ''' Formatea celdas individualmente (mismo criterio que Frm_Main).
    ''' </summary>
    Private Sub grd_articulos_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles grd_articulos.CellPainting
        ' Header cells and hidden columns are left to default painting; visible data cells are
        ' drawn here and marked handled.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub

        Dim dgv As DataGridView = DirectCast(sender, DataGridView)
        Dim fila As DataGridViewRow = dgv.Rows(e.RowIndex)
        Dim g As Graphics = e.Graphics
        Dim colName As String = dgv.Columns(e.ColumnIndex).Name

        If Not dgv.Columns(e.ColumnIndex).Visible Then Exit Sub

        Try
            Dim estaSeleccionada As Boolean = e.State.HasFlag(DataGridViewElementStates.Selected)
            ' Selected rows get a pale blue background and dark green numbers instead of white and
            ' black.
            Dim btnSelect As SolidBrush = If(estaSeleccionada, New SolidBrush(Color.FromArgb(225, 240, 255)), New SolidBrush(Color.White))
            Dim bLineas As Brush = If(estaSeleccionada, Brushes.DarkGreen, Brushes.Black)
            Dim btnTitel As Brush = If(estaSeleccionada, Brushes.MediumBlue, Brushes.DarkGray)

            ' PASO 1: Borrar el fondo con el color correcto
            g.FillRectangle(btnSelect, e.CellBounds)

            ' PASO 2: Dibujar línea inferior
            Using penLine As New Pen(Color.FromArgb(235, 235, 235))
                ' Light grey separator along the bottom edge of each cell.
                g.DrawLine(penLine, e.CellBounds.Left, e.CellBounds.Bottom - 1, e.CellBounds.Right, e.CellBounds.Bottom - 1)
            End Using

            ' PASO 2b: Borde izquierdo para la última línea agregada
            If Me.IndiceUltimoAgregado = e.RowIndex AndAlso
               e.ColumnIndex = dgv.Columns.GetFirstColumn(DataGridViewElementStates.Visible).Index Then
                ' 4-pixel crimson strip on the left of the first visible cell in row
                ' IndiceUltimoAgregado.
                g.FillRectangle(Brushes.Crimson, New Rectangle(e.CellBounds.Left, e.CellBounds.Top, 4, e.CellBounds.Height))
            End If

            ' PASO 3: Configurar alineación y dibujar el texto
            Dim escalaF As Single = Me.ObtenerFactorEscala()
            Dim fSizeC As Single = 8.5 * escalaF

            Select Case colName
                Case "Descripcion"
                    ' El stringFor tiene que ser para dos filas, descripcion y ArtUMVenta
                    g.SmoothingMode = SmoothingMode.AntiAlias

                    Dim nombre As String = fila.Cells("Descripcion").Value?.ToString()
                    Dim sku As String = fila.Cells("ArtUMVenta").Value?.ToString()

                    Dim brushNombre As Brush = If(estaSeleccionada, Brushes.Black, Brushes.Black)

                    Dim altNombre As Integer = CInt(18 * escalaF)
                    Dim altSku As Integer = CInt(14 * escalaF)
                    Dim margen As Integer = CInt(2 * escalaF)
                    Dim altoTotal As Integer = altNombre + altSku + margen
                    ' Both lines are centred as one block: at scale 1.0 the block is 18 + 14 + 2 =
                    ' 34 pixels, so in a 48-pixel row it starts 7 pixels below the top.
                    Dim topInicial As Integer = e.CellBounds.Top + CInt((e.CellBounds.Height - altoTotal) / 2)

                    Using format As New StringFormat(), fuenteNombre As New Font("Segoe UI", fSizeC, FontStyle.Bold)
                        ' The name stays on one line and ends with an ellipsis when it does not
                        ' fit in the cell width minus 15 pixels.
                        format.Trimming = StringTrimming.EllipsisCharacter
                        format.FormatFlags = StringFormatFlags.NoWrap
                        Dim rect_nombre As New Rectangle(e.CellBounds.Left + 8, topInicial, e.CellBounds.Width - 15, altNombre)
                        g.DrawString(nombre, fuenteNombre, brushNombre, rect_nombre, format)
                    End Using

                    Using fuenteSku As New Font("Segoe UI", fSizeC - 1.5F, FontStyle.Regular)
                        ' The ArtUMVenta line is 1.5 points smaller and grey, or blue when the row
                        ' is selected.
                        g.DrawString(sku, fuenteSku, btnTitel, e.CellBounds.Left + 8, topInicial + altNombre + margen)
                    End Using

                    e.Handled = True

                ' Numeric columns are right-aligned and vertically centred with 8 pixels of
                ' padding, and DBNull shows as zero. PorcDescuento has no decimals, a percent sign
                ' and dark green text, so 15 shows as 15%. Columns not listed here, such as
                ' TotalLineaUSD, fall to Case Else.
                Case "Cantidad", "Precio", "PrecioUSD", "PorcDescuento", "MontoImpuesto", "IVAUSD", "TotalLinea"
                    Dim stringFor As New StringFormat() With {
                    .Alignment = StringAlignment.Far,
                   .LineAlignment = StringAlignment.Center
                }
                    Dim numformat As String
                    If colName = "Cantidad" Then
                        stringFor.Alignment = StringAlignment.Far
                        numformat = "N" & Globales.ConfigPOS.Interfaces.NumDecimalesCantidad
                    ElseIf colName = "PorcDescuento" Then
                        numformat = "N0"
                    Else
                        numformat = "N2"
                    End If
                    ' CDec throws for a non-numeric value, and the catch below then lets the grid
                    ' paint the cell itself.
                    Dim oval As Decimal = If(IsDBNull(fila.Cells(colName).Value), Decimal.Zero, CDec(fila.Cells(colName).Value))
                    ' PorcDescuento en verde para que resalte
                    Dim brushValor As Brush = bLineas
                    If colName = "PorcDescuento" Then brushValor = Brushes.DarkGreen

                    ' Padding derecho de 8px para el texto
                    Dim rectText As Rectangle = e.CellBounds
                    rectText.Inflate(-8, 0)

                    Using fuenteN As New Font("Segoe UI", fSizeC, FontStyle.Bold)
                        Dim texto As String = oval.ToString(numformat) & If(colName = "PorcDescuento", "%", "")
                        g.DrawString(texto, fuenteN, brushValor, rectText, stringFor)
                    End Using
                    e.Handled = True

                Case Else
                    ' Other visible columns keep the background drawn above, with only their
                    ' default content painted over it.
                    e.PaintContent(e.CellBounds)
                    e.Handled = True
            End Select

            btnSelect.Dispose()
        Catch
            ' On any error, the grid paints the cell normally.
            e.Handled = False
        End Try

    End Sub


    ''' <summary>
    ''' Redibuja el Visor del cliente
    ''' </summary>
    Private Sub Frm_Visor_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Re-lays out the grid and scales the fonts only once columns exist, since Darformato
        ' needs the bound columns. At scale 1.2 the product text is 16.8 pt, the total 26.4 pt and
        ' the dollar total 21.6 pt.
        Try
            If grd_articulos IsNot Nothing AndAlso grd_articulos.Columns.Count > 0 Then
                Darformato()
                Dim escala As Single = ObtenerFactorEscala()
                CambiarFuente(Txt_Producto, New Font("Segoe UI", 14 * escala, FontStyle.Bold))
                Dim escalaFuente As Single = Math.Min(escala, 1.4F)
                CambiarFuente(Lbl_Total, New Font("Segoe UI", 22 * escalaFuente, FontStyle.Bold))
                CambiarFuente(Lbl_TotalUsd, New Font("Segoe UI", 18 * escalaFuente, FontStyle.Bold))
                ' Invalidate makes CellPainting redraw the cells with the new scale.
                grd_articulos.Invalidate()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Swaps a control's font and disposes the old one, unless it is the parent's font (which a
    ''' control without its own font reports) or the same object, because disposing either would
    ''' break a font still in use.
    ''' </summary>
    Private Sub CambiarFuente(control As Control, nueva As Font)
        Dim anterior As Font = control.Font
        control.Font = nueva
        If control.Parent IsNot Nothing AndAlso anterior IsNot control.Parent.Font AndAlso anterior IsNot nueva Then anterior.Dispose()
    End Sub

End Class
