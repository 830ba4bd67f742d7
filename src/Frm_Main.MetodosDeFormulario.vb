' Connects the main sale window to shared services and runs its shutdown. On activation it points
' the shared serial-port manager at the barcode box and this form's message handler, and it
' releases them on deactivation. Closing is refused while the article grid holds rows. A confirmed
' close shuts the scale port, kills helper processes, updates the cash-opening record and stops
' printer helpers. A key handler maps function keys and modifier combinations onto existing
' buttons or dialogs. Other routines load carousel images into a cache, size the totals area from
' the window height, and set sale-or-order mode and invoice data through Inicializar.
#Region "Imports"
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.IO
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports EVSAZA.ConfiguracionBalanza
Imports EVSAZA.UHFReader18
Imports EVSAZA.UHFReader18.Reader
Imports Newtonsoft.Json

#End Region

Partial Public Class Frm_Main
    Inherits System.Windows.Forms.Form

#Region "Funciones Generales y de Inicialización"

    'MANEJO DE EVENTO COMBO DEL VENDEDOR VALIDACION PARA EL INCIO DEL SISTEMA VENDEOR SI O NO
    Friend Shared EvaluarCombo As Boolean = False

    'CAMBIO DE CANTIDAD EN COMBO
    Friend Shared AumentaCantCombo As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run first so the designer controls exist before any event handler
    ''' below touches them.
    ''' </summary>
    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
    End Sub

#Region "Metodos de Formulario"
    ''' <summary>
    ''' Runs every time the window gains focus and fetches the manager again, so serial data that
    ''' arrives while this form is active goes into txt_barra and to ProcessReceivedMessageFrm_Main.
    ''' </summary>
    Private Sub Frm_Main_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        _currentSerialPortManager = GetCurrentPortManager()
        If _currentSerialPortManager IsNot Nothing Then
            _currentSerialPortManager.ActiveReceiveControl = txt_barra
            _currentSerialPortManager.ActiveProcessFunction = AddressOf Me.ProcessReceivedMessageFrm_Main
        End If
        Select Case ConfigBalanza.CodModeloBalanza
            Case "2" 'Teraoka
            Case "3" 'Ohaus
        End Select
    End Sub
    Private Sub Frm_Main_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        ' Deactivate can fire before Activated has stored a manager, so the field is filled here
        ' when it is still Nothing.
        If _currentSerialPortManager Is Nothing Then _currentSerialPortManager = GetCurrentPortManager()
        ' The receive control is cleared only if it still points at txt_barra, so a target that
        ' another window has set in the meantime stays in place.
        If _currentSerialPortManager IsNot Nothing Then
            'Libera el control al salir de la ventana
            If _currentSerialPortManager.ActiveReceiveControl Is txt_barra Then _currentSerialPortManager.ActiveReceiveControl = Nothing
            _currentSerialPortManager.ActiveProcessFunction = Nothing
        End If
        Select Case ConfigBalanza.CodModeloBalanza
            Case "2" 'Teraoka
            Case "3" 'Ohaus
        End Select
    End Sub
    ''' <summary>
    ''' The End statement stops the whole application as soon as this form is disposed, without
    ''' raising closing events on any other open form.
    ''' </summary>
    Private Sub Frm_Main_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        End
    End Sub
    ''' <summary>
    ''' Runs a two-stage guard before the form may close: a pending sale blocks the close, and then
    ''' the user must confirm. Only after both does the cleanup run.
    ''' </summary>
    Private Sub Frm_Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Any row in grd_articulos counts as an unfinished sale. e.Cancel keeps the form open, and
        ' Exit Sub skips the confirmation dialog altogether.
        If grd_articulos.Rows.Count > 0 Then
            FrmMensaje_SoloAceptar.Show("Tiene una venta pendiente por procesar, debe procesar o cancelar la venta para poder cerrar sesión", "Información del Sistema")
            e.Cancel = True
            Exit Sub
        End If

        'Pregunto al usuario si realmente desea cerrar todo el sistema
        If FrmMensaje_AceptarCancelar.Show("Cerrar NORVALOR POS detendrá todos los procesos en ejecución y" & vbCrLf & "cerrará todas las ventanas abiertas. ¿Desea continuar?", "Información del Sistema", "Aceptar", "Cancelar") = DialogResult.OK Then

            ' The scale port is closed only when the register configuration marks a scale as
            ' connected.
            If ConfigCaja.BalanzaConetada = True Then
                CerrarPuerto()
            End If

            ' Each cleanup step has its own Try with an empty Catch, so one failure, such as a
            ' process that has already exited, does not stop the later steps. GetProcessesByName
            ' takes the name without ".exe". When nothing matches, it returns an empty array and
            ' the loop does nothing.
            Try 'Cerrar el aplicativo Splash en caso de que este procesando ejecutar actualizacion

                Dim pName As String = "splash"
                Dim pCollection() As Process = System.Diagnostics.Process.GetProcessesByName(pName)

                For Each p As Process In pCollection
                    p.Kill()
                Next
            Catch ex As Exception

            End Try


            Try 'Cerrar el aplicativo del manual

                Dim pName As String = "Manual"
                Dim pCollection() As Process = System.Diagnostics.Process.GetProcessesByName(pName)

                For Each p As Process In pCollection
                    p.Kill()
                Next
            Catch ex As Exception

            End Try

            ' This matches every local process named "calc", including calculator instances this
            ' program did not start.
            Try 'Cerrar la calculadora
                Dim pName As String = "calc"
                Dim pCollection() As Process = System.Diagnostics.Process.GetProcessesByName(pName)

                For Each p As Process In pCollection
                    p.Kill()
                Next
            Catch ex As Exception

            End Try

            Try
                ' Runs only when DesLogearUser is set. It sends the opening code and shift number
                ' with two empty strings, and any web-service error is ignored so the close can
                ' continue.
                If DesLogearUser Then Globales.Ws.CreateUpdateAperturaCajaUser(CodApertura, "", "", NroTurno)
            Catch ex As Exception

            End Try

            'Valida si tiene PNP

            Try
                ' Stopping the PNP helper may throw when no such helper is in use. The empty Catch
                ' lets the close continue anyway.
                ImpresionPNP.DetenerHelperPNP()

            Catch ex As Exception

            End Try

            'Valida si tiene HelperBematech
            Try
                DetenerHelpeBematech()

            Catch ex As Exception

            End Try

        Else
            ' Declining the confirmation cancels the close, so none of the cleanup above has run.
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Shortcuts call PerformClick, which raises Click only when the button is visible and enabled,
    ''' so each key follows the button's state. For example, in "Pedido" mode Inicializar disables
    ''' btn_procesar, so F6 does nothing.
    ''' </summary>
    Private Sub Frm_Main_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1 'Consultar Producto
                btn_consultar.PerformClick()
            Case Keys.F2 'Elimina último articulo agregado
                ' F2 only removes an item when the grid has at least one row.
                If grd_articulos.Rows.Count > 0 Then btn_borrar.PerformClick()
            Case Keys.F3 'CANCELAR: Limpia pantalla
                btn_cancelar.PerformClick()
            Case Keys.F4 'Venta en espera
                btn_VentaenEspera.PerformClick()
            Case Keys.F5 'Recuperar ventas en espera
                btn_recuperar.PerformClick()
            Case Keys.F6 'Proceso de la venta
                btn_procesar.PerformClick()
            Case Keys.F7 'Abrir opciones
                btn_opciones.PerformClick()
            Case Keys.F8 'Bloquear: cierra sesión del usuario en uso y avre login
                btn_bloquear.PerformClick()
            Case Keys.F9 'Calculadora
                Btn_Calculadora.PerformClick()
            Case Keys.F10 'Abre el acceso direcot a la columna "Serial"
                Btn_RFID.PerformClick()
            Case Keys.F11 'Muestra ventana informativa, despliega listado de teclas disponibles
                btn_Informacion.PerformClick()
            Case Keys.F12 'abrir eventos
                btn_eventos.PerformClick()
            Case Keys.Escape 'Termina con la aplicacion
                ' Escape goes through Close, so the pending-sale check and the confirmation in
                ' FormClosing still apply.
                Me.Close()
        End Select
        'Busquedas
        If e.Alt = True And e.KeyCode = Keys.B Then Btn_Buscarproducto.PerformClick() 'Busca producto
        ' The checks below are separate If blocks, so one keypress can match several of them. For
        ' example, Ctrl+Alt+C focuses txt_comentario, then focuses the grid, then runs
        ' ActivarFacturaContingencia.
        If e.Alt = True And e.KeyCode = Keys.A Then 'ABRE ALMACEN
            Cmb_Alm.Focus()
            Cmb_Alm.DroppedDown = True
        End If
        If e.Alt = True And e.KeyCode = Keys.C Then txt_comentario.Focus() ' Focus comentario
        If e.Alt = True And e.KeyCode = Keys.V Then ' Cambio de Vendedor
            ' If the seller search button is disabled, CambioVendedor is called directly instead.
            If Btn_BuscarVendedor.Enabled = True Then
                Btn_BuscarVendedor.PerformClick() ' Busca Vendedor
            Else
                CambioVendedor()
            End If
        End If
        'Clientes
        If e.Shift = True And e.Control = True Then 'Busca cliente
            Dim frm_2 As New Frm_Busqueda
            frm_2.StartPosition = FormStartPosition.CenterScreen
            frm_2.Caso = "BUSCARCLIENTEFRONT"
            frm_2.Text = "Buscar cliente"
            frm_2.Lbl_Buscar.Text = "Rif-Cédula/Nombre"
            frm_2.txt_filtro.Focus()
            frm_2.ShowDialog()
            Exit Sub
        End If
        If e.Control = True And e.Alt = True Then
            grd_articulos.Focus()
            grd_articulos.Select()
        End If
        ' Editing is allowed only once a client name is loaded. The user needs the
        ' FRONT_Editar_Cliente permission or an authorization through Frm_Autorizacion.
        If e.Shift = True And e.KeyCode = Keys.CapsLock Then 'Bloquea todos los campos de ingreso de datos del cliente
            If txt_nombre.Text = "" Then
                Exit Sub
            End If
            Dim permitido As Boolean
            permitido = Ws.HasAccessFRONT(Globales.Usuario, "FRONT_Editar_Cliente")
            If permitido = False Then
                ' The default form instance is reused. If the form is not created yet it opens as
                ' a modal dialog, so Autorizado is read after it closes. Otherwise it is only
                ' brought forward and its fields updated.
                If Frm_Autorizacion.Created = False Then
                    Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                    Frm_Autorizacion.Caso = "EDITAR_CLIENTE"
                    Frm_Autorizacion.lbl_Permiso.Text = "EDITAR IFORMACION DEL CLIENTE"
                    Frm_Autorizacion.TopMost = True
                    Frm_Autorizacion.ShowDialog()
                Else
                    Frm_Autorizacion.BringToFront()
                    Frm_Autorizacion.Caso = "EDITAR_CLIENTE"
                    Frm_Autorizacion.lbl_Permiso.Text = "EDITAR IFORMACION DEL CLIENTE"
                    Frm_Autorizacion.TopMost = True
                End If
                ' Autorizado works as a one-shot flag: it is reset to False after use, so the next
                ' protected action asks for authorization again.
                If Autorizado = False Then
                    Exit Sub
                Else
                    Autorizado = False
                End If
            Else
                ' With direct permission, the current user is recorded as the authorizer.
                NombreAutorizado = Globales.Usuario
            End If

            ' Case "1" together with the client code from lbl_idcliente opens the client form
            ' modally for the loaded client.
            Frm_Clientes.caso = "1"
            Frm_Clientes.CodigoCliente = lbl_idcliente.Text
            Frm_Clientes.ShowDialog()

        End If
        If e.Control = True And e.KeyCode = Keys.L Then
            'Responsable de mostrar o no el boton de cambio de lista
            If ConfigPOS.ListaPrecio.ManejaListasdePrecios = True Then Btn_CambiarListaPrecios.PerformClick()
        End If

        If e.Control = True And e.KeyCode = Keys.M Then
            ActivarFacturaManual()
        End If
        If e.Control = True And e.KeyCode = Keys.N Then
            ' Ctrl+N does nothing unless non-fiscal documents are enabled in the POS
            ' configuration.
            If ConfigPOS.ManejaDocNoFiscal = True Then ActivarFacturaNF()
        End If
        If e.Control = True And e.KeyCode = Keys.P Then
            Dim frm_2 As New Frm_Busqueda
            frm_2.StartPosition = FormStartPosition.CenterScreen
            ' Ctrl+P opens the shared search form in combos-and-promotions mode. TopMost keeps it
            ' above other windows.
            frm_2.Caso = "LISTA_COMBOS_Y_PROMOCIONES_ACTIVAS_FACTURA"
            frm_2.Text = "Buscar lista Combos y Promociones Activos"
            frm_2.Lbl_Buscar.Text = "Codigo/Descripción"
            frm_2.TopMost = True
            frm_2.txt_filtro.Focus()
            frm_2.ShowDialog()
        End If

        If e.Control = True And e.Alt = True And e.KeyCode = Keys.C Then
            ActivarFacturaContingencia()
        End If

        ' Ctrl+Alt+X also matches the earlier Ctrl+Alt check, so the grid gets focus first. It
        ' then opens the Bematech port with an empty argument and prints a donation ticket for
        ' 100.
        If e.Control = True And e.Alt = True And e.KeyCode = Keys.X Then
            'Test
            AbrirPuertoBemaTech("")
            ImpresionBemaTech.TicketDonacion(100D)
        End If
    End Sub
#End Region

#Region "Carrusell"
    ''' <summary>
    ''' The images come from an "ImagenCarrusel" folder next to the executable, which is created if
    ''' it is missing. Any error is swallowed, which also skips CargarTimers.
    ''' </summary>
    Private Sub CargarCarrusel()

        Try

            Dim rutaCarpeta As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "ImagenCarrusel")

            ' Verificar si la carpeta existe, y si no, crearla
            If Not System.IO.Directory.Exists(rutaCarpeta) Then
                System.IO.Directory.CreateDirectory(rutaCarpeta)
            End If

            ' Obtener la lista de archivos de imagen en la carpeta
            Dim archivosImagenes As List(Of String) = System.IO.Directory.GetFiles(rutaCarpeta).
                Where(Function(f) FormatoImagen.Contains(System.IO.Path.GetExtension(f).ToUpper)).
                ToList()

            ' The cache is replaced only when at least one image is found, so an empty folder
            ' leaves the earlier images in place.
            If archivosImagenes.Count > 0 Then
                ImagenesCarruselCache.Clear()

                For Each archivo As String In archivosImagenes
                    ' Each file is copied into a new Bitmap and the original is disposed, which
                    ' releases the file lock that Image.FromFile holds.
                    Using img As Image = Image.FromFile(archivo)
                        ImagenesCarruselCache.Add(New Bitmap(img))
                    End Using
                Next

            Else
            End If

            CargarTimers()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub CargarTimers()

        ' The interval is in milliseconds: 10000 ms gives 10 seconds per slide.
        timerCarrusel.Interval = 10000 '10 segundos
        timerCarrusel.Start()

    End Sub

    ''' <summary>
    ''' Lays out the totals area in proportion to the window height. The left 65% holds a 2x2 grid
    ''' for discount, withholding, subtotal and tax, and the right 35% holds three stacked totals.
    ''' </summary>
    Private Sub AjustarResolucionPanel()
        Try
            ' --- Config base ---
            Dim fuenteBase As String = "Segoe UI"

            ' --- pnlTotales queda anclado al fondo ---
            pnlTotales.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right

            BunifuCards3.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right

            ' --- Escala por DPI (recomendado para que se vea igual en pantallas grandes) ---
            Dim escalaDpi As Single = CSng(ClientSize.Height / 768)
            If escalaDpi < 1.0F Then escalaDpi = 1.0F

            ' --- Alto base proporcional al alto del formulario (180 en 768), mínimo 180 ---
            Dim factorAltura As Double = 0.234375
            ' Example: 768 × 0.234375 = 180, and 1080 gives 253. Any height below 768 falls under
            ' 180 and is clamped.
            Dim alturaBase As Integer = CInt(ClientSize.Height * factorAltura)
            If alturaBase < 180 Then alturaBase = 180

            pnlTotales.Height = alturaBase
            ' The order matters. The height must be set before Top, and Top before BunifuCards3's
            ' height, so the totals sit just above the buttons and the card fills the space above
            ' them.
            pnlTotales.Top = pnlBotonesNormal.Top - pnlTotales.Height
            BunifuCards3.Height = pnlTotales.Top - BunifuCards3.Top

            ' --- Distribución 65% izq (4 bloques) / 35% der (total a pagar) ---
            Dim anchoDerecho As Integer = CInt(pnlTotales.Width * 0.35)
            Dim anchoIzquierdo As Integer = pnlTotales.Width - anchoDerecho

            ' --- Dos filas: cada fila = mitad del alto total ---
            Dim altoFila1 As Integer = CInt(pnlTotales.Height / 2.0)

            ' --- Dos celdas: cada celda = mitad del ancho izquierdo ---
            Dim anchoCelda1 As Integer = CInt(anchoIzquierdo / 2.0)

            ' --- Fila 1 ---
            pnlDescuento.SetBounds(0, 0, anchoCelda1, altoFila1)
            ' Each right-hand cell is sized as the remainder, not as another half, so the two
            ' cells always add up exactly to anchoIzquierdo.
            pnlRetencion.SetBounds(anchoCelda1, 0, anchoIzquierdo - anchoCelda1, altoFila1)

            ' --- Fila 2 ---
            pnlSubTotal.SetBounds(0, altoFila1, anchoCelda1, altoFila1)
            pnlIva.SetBounds(anchoCelda1, altoFila1, anchoIzquierdo - anchoCelda1, altoFila1)
            ' The total-to-pay panel spans the full height on the right.
            pnlTotalAPagar.SetBounds(anchoIzquierdo, 0, anchoDerecho, pnlTotales.Height)



            ' --- Fuentes escaladas: totales más grandes, resto de valores más pequeños ---
            Dim tamLabel As Single = 14.25F * escalaDpi
            Dim tamValor As Single = 11 * escalaDpi
            Dim fontLabel As Font = New Font(fuenteBase, tamLabel, FontStyle.Bold)
            Dim fontValor As Font = New Font(fuenteBase, tamValor, FontStyle.Bold)

            ' --- Aplico fuentes (mantiene todos tus controles nombrados) ---
            Dim lista As List(Of Control) = New List(Of Control)
            lista.Add(Label8)
            lista.Add(Label20)
            lista.Add(Label7)
            lista.Add(Label9)
            lista.Add(txt_descuento)
            lista.Add(Txt_DescuentoUSD)
            lista.Add(txt_retencion)
            lista.Add(Txt_RetencionUSD)
            lista.Add(txt_subtotal)
            lista.Add(Txt_SubTotalUSD)
            lista.Add(txt_iva)
            lista.Add(Txt_IVAUSD)

            Dim controles As List(Of Control) = lista
            For Each c In controles
                c.Font = fontValor
            Next

            lista = New List(Of Control)
            lista.Add(Label14)
            lista.Add(Label22)
            lista.Add(Label24)
            lista.Add(txt_total)
            lista.Add(Txt_TotalUSD)
            lista.Add(Txt_totalCOP)
            controles = lista

            For Each c In controles
                c.Font = fontLabel
            Next

            ' --- Panel izquierda (dos filas: borde y valor) ---
            Dim margenInterno As Integer = 5
            Label8.Location = New Point(margenInterno, margenInterno)
            ' The Bs box and the USD box in each cell get identical bounds, so they overlap. Each
            ' starts under its label and fills the height that remains after the label and the
            ' margin.
            txt_descuento.SetBounds(margenInterno, Label8.Bottom, pnlDescuento.Width - margenInterno * 2, pnlDescuento.Height - Label8.Height - margenInterno)
            Txt_DescuentoUSD.SetBounds(margenInterno, Label8.Bottom, pnlDescuento.Width - margenInterno * 2, pnlDescuento.Height - Label8.Height - margenInterno)

            Label20.Location = New Point(margenInterno, margenInterno)
            txt_retencion.SetBounds(margenInterno, Label20.Bottom, pnlRetencion.Width - margenInterno * 2, pnlRetencion.Height - Label20.Height - margenInterno)
            Txt_RetencionUSD.SetBounds(margenInterno, Label20.Bottom, pnlRetencion.Width - margenInterno * 2, pnlRetencion.Height - Label20.Height - margenInterno)

            Label7.Location = New Point(margenInterno, margenInterno)
            txt_subtotal.SetBounds(margenInterno, Label7.Bottom, pnlSubTotal.Width - margenInterno * 2, pnlSubTotal.Height - Label7.Height - margenInterno)
            Txt_SubTotalUSD.SetBounds(margenInterno, Label7.Bottom, pnlSubTotal.Width - margenInterno * 2, pnlSubTotal.Height - Label7.Height - margenInterno)
            Label9.Location = New Point(margenInterno, margenInterno)
            txt_iva.SetBounds(margenInterno, Label9.Bottom, pnlIva.Width - margenInterno * 2, pnlIva.Height - Label9.Height - margenInterno)
            Txt_IVAUSD.SetBounds(margenInterno, Label9.Bottom, pnlIva.Width - margenInterno * 2, pnlIva.Height - Label9.Height - margenInterno)

            ' --- Panel derecha en TRES filas (Bs, USD, COP) ---
            Dim altoFila As Integer = CInt(pnlTotalAPagar.Height / 3) ' <<-- Divide el alto en 3

            Label14.Location = New Point(margenInterno, (altoFila * 0) + margenInterno) ' Posición Fila 1: Bs
            txt_total.SetBounds(margenInterno, Label14.Bottom - 2, pnlTotalAPagar.Width - margenInterno * 2, altoFila - Label14.Height - 2)

            Label22.Location = New Point(margenInterno, (altoFila * 1) + margenInterno) ' Posición Fila 2: USD
            Txt_TotalUSD.SetBounds(margenInterno, Label22.Bottom - 2, pnlTotalAPagar.Width - margenInterno * 2, altoFila - Label22.Height - 2)

            Label24.Location = New Point(margenInterno, (altoFila * 2) + margenInterno) ' Posición Fila 3: COP
            Txt_totalCOP.SetBounds(margenInterno, Label24.Bottom - 2, pnlTotalAPagar.Width - margenInterno * 2, altoFila - Label24.Height - 2)

        Catch ex As Exception

        End Try
    End Sub

    '-------------------------------------'

#End Region
#Region "Flujo de Venta"


    Private SolicitarContraseña As Boolean = False

    ''' <summary>
    ''' A value of -1 means no grid row has been added or modified yet.
    ''' </summary>
    Private UltimoIndiceGrdAgregadoModificado As Integer = -1
    ''' <summary>
    ''' Built by plain string concatenation under the executable's folder, ending with a backslash.
    ''' </summary>
    Private PathLogos As String = My.Application.Info.DirectoryPath + "\Reportes\Crystal\Logos\" ''PathLogo

    'Nueva carga del carrusel
    Private ImagenesCarruselCache As New List(Of Image)
    Private ContadorCarrusel As Integer = 0

    ''' <summary>
    ''' The entries are uppercase because CargarCarrusel upper-cases each file extension before
    ''' Contains, so "foto.jpeg" becomes ".JPEG" and matches.
    ''' </summary>
    Private FormatoImagen() As String = {".JPG", ".PNG", ".BMP", ".GIF", ".JPEG"}

    ''' <summary>
    ''' The "Pedido" mode disables btn_procesar, which also makes F6 inactive, and relabels the hold
    ''' and recover buttons for orders.
    ''' </summary>
    Friend Sub Inicializar()

        If ConfigCaja.TipoProceso = "Pedido" Then
            'No procesa y solo genera peidos.
            btn_procesar.Enabled = False
            btn_VentaenEspera.Text = "Guardar Pedido"
            btn_recuperar.Text = "Recuperar Pedido"

        Else
            'Procesa ventas normalmente.
            btn_procesar.Enabled = True
            btn_VentaenEspera.Text = "Venta en espera"
            btn_recuperar.Text = "Recuperar venta"
        End If

        ' The whole-sale discount percentage is reset on every initialization.
        PorcDescuentoTotal = 0

        ' Invoice tables already holding rows are kept. An empty first table causes a reload, a
        ' first CargarDatosLine and focus on the ID box. When there are no tables, they are loaded
        ' without setting focus.
        If DatosFactura.Tables.Count > 0 Then
            If DatosFactura.Tables(0).Rows.Count > 0 Then
            Else
                DatosFactura = Globales.Ws.GetTablasFacturasByCodigo("", "")
                ' The cash denominations and the change denominations come from two separate calls
                ' with the same empty code.
                Globales.DenominacionEfectivoOM = Globales.Ws.GetTablasCobrosDenominacionUsByCodigo("")
                Globales.DenominacionEfectivoVueltosOM = Globales.Ws.GetTablasCobrosDenominacionUsByCodigo("")
                CargarDatosLine()
                txt_cedula.Focus() 'Para que quede el cursor listo para digitar el rif
            End If
        Else
            DatosFactura = Globales.Ws.GetTablasFacturasByCodigo("", "")
            Globales.DenominacionEfectivoOM = Globales.Ws.GetTablasCobrosDenominacionUsByCodigo("")
            Globales.DenominacionEfectivoVueltosOM = Globales.Ws.GetTablasCobrosDenominacionUsByCodigo("")
        End If
        ' This runs on every path, so after the inner reload CargarDatosLine runs a second time,
        ' followed by preparing the structure for recovered documents.
        CargarDatosLine()
        Globales.CargaEstructuraDocRecuperado()

    End Sub

#End Region

#End Region

End Class
