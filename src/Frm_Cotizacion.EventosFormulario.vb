' Event handlers for the quotation form. Load builds the screen in a fixed order: it sizes the
' window, binds this register's warehouses and selects the default one, binds an empty quotation
' to the grid, fetches the next number and shows or hides controls from the POS settings.
' Activated and Deactivate attach and detach the shared serial-port manager, so scanned or weighed
' input lands in txt_barra only while this form is active. KeyDown turns function keys and
' modifier combinations into button clicks and search dialogs. FormClosing closes the port that
' Load opened and returns FormActivo to the main form.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports GReaderApi
Imports System.Drawing
Imports KLK_ComponentesVisuales.UI
Imports KLK_ComponentesVisuales.UI.Util
Imports System.Windows.Forms

Partial Public Class Frm_Cotizacion
    Inherits System.Windows.Forms.Form

    Dim PuertotCOM_Balanza2 As New System.IO.Ports.SerialPort

    Public DatosArticulos As New DataSet
    Public DatosCliente As New DataSet
    Dim DataAlmacenes As DataSet = New DataSet
    Dim DataFormaPago As DataSet = New DataSet

    ''' <summary>
    ''' Replaced in Load by the service result. Its LINE table is the grid's data source, so edits
    ''' made in the grid are stored in this dataset.
    ''' </summary>
    Public DatosCotizacion As DataSet = New DataSet
    Dim Dataestructura As DataSet = New DataSet

    Dim CajaAlmacen As DataSet = New DataSet

    Public Peso As Decimal = 0

    Dim UltimaCedulaValidada As String = ""

    'Var para manejo de Retencion
    Public AgenteRetencionIVA As String = "NO"

    'Variables para manejo de Descuentos Fidelizacion y Puntos
    Public PorcDescFidelizacionCliente As Decimal = 0
    Public PorcDescAdicionalFidelizacion As Decimal = 0
    Public PuntosGastados As Decimal = 0

    ''' <summary>
    ''' Stays False for all of Load and is set True only as Load's last step, so any check of it
    ''' made during loading sees False.
    ''' </summary>
    Dim SolicitarContraseña As Boolean = False

    Public Almacen As Almacen = New Almacen
    Dim inicializafront As Boolean = True

    ''' <summary>
    ''' -1 marks that no grid row has been added or changed yet, because -1 is never a valid row
    ''' index.
    ''' </summary>
    Public UltimoIndiceGrdAgregadoModificado As Integer = -1

    'MANEJO DE LISTA DE PRECIOS PREDEFINIDA, SI EXISTE ES PORQUE SE CARO UNA LISTA DE PRECIOS STATIC

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs each time the form gains focus. It takes the current port manager and points both its
    ''' target control and its message handler at this form, so serial data goes to this form's
    ''' barcode box.
    ''' </summary>
    Private Sub Frm_Cotizacion_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        _currentSerialPortManager = GetCurrentPortManager()
        If _currentSerialPortManager IsNot Nothing Then
            _currentSerialPortManager.ActiveReceiveControl = txt_barra
            _currentSerialPortManager.ActiveProcessFunction = AddressOf ProcessReceivedMessageFrm_Cotizacion
        End If
        Select Case ConfigBalanza.CodModeloBalanza
            Case "2"
            Case "3"
            Case "7"
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' The manager is looked up again because Activated may have found none. The receive control is
    ''' cleared only if it is still txt_barra, so a control that another form has already claimed on
    ''' activation is left alone.
    ''' </summary>
    Private Sub Frm_Cotizacion_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        If _currentSerialPortManager Is Nothing Then _currentSerialPortManager = GetCurrentPortManager()
        If _currentSerialPortManager IsNot Nothing Then
            If _currentSerialPortManager.ActiveReceiveControl Is txt_barra Then _currentSerialPortManager.ActiveReceiveControl = Nothing
            _currentSerialPortManager.ActiveProcessFunction = Nothing
        End If
        Select Case ConfigBalanza.CodModeloBalanza
            Case "2"
            Case "3"
            Case "7"
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' The port is closed under the same BalanzaConetada flag that made Load open it. Errors while
    ''' killing processes named "splash" are ignored, so closing always goes on to reset FormActivo
    ''' and dispose the form.
    ''' </summary>
    Private Sub Frm_Cotizacion_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If ConfigCaja.BalanzaConetada = True Then
            CerrarPuerto()
        End If
        Try
            Dim MyProcess() As Process
            Dim Process As Process
            MyProcess = Process.GetProcessesByName("splash")
            For Each Process In MyProcess
                Process.Kill()
            Next
        Catch ex As Exception

        End Try
        FormActivo = Frm_Main
        Dispose()
    End Sub

    ''' <summary>
    ''' This handler sees keys before the focused child control because Load sets KeyPreview.
    ''' PerformClick runs the button's own Click logic and does nothing when the button is disabled,
    ''' so F3 has no effect while Btn_Imprimir stays disabled after Load.
    ''' </summary>
    Private Sub Frm_Cotizacion_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Guardar.PerformClick()
            Case Keys.F3
                Btn_Imprimir.PerformClick()
            Case Keys.F4
                btn_borrar.PerformClick()
            Case Keys.F5
                Btn_Descuento.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
            Case Else
                'Nada
        End Select

        If e.Alt = True And e.KeyCode = Keys.B Then
            Btn_Buscarproducto.PerformClick()
        End If

        If e.Alt = True And e.KeyCode = Keys.V Then
            Txt_Vendedor.Focus()
        End If

        If e.Alt = True And e.KeyCode = Keys.A Then
            Cmb_Alm.Focus()
            Cmb_Alm.DroppedDown = True
        End If

        ' Shift+Ctrl is checked first and skips the whole Else block. For example, Ctrl+Shift+L
        ' opens the client search and does not change the price list.
        If e.Shift = True And e.Control = True Then
            'BUSQUEDA DE clientes
            Dim fBusqueda As Frm_Busqueda = New Frm_Busqueda()
            fBusqueda.StartPosition = FormStartPosition.CenterScreen
            fBusqueda.Caso = "BUSCARCLIENTECOTIZACION"
            fBusqueda.Text = "Buscar cliente"
            fBusqueda.Lbl_Buscar.Text = "Rif-Cédula/Nombre"
            fBusqueda.txt_filtro.Focus()
            fBusqueda.ShowDialog()
        Else
            If e.Control = True And e.Alt = True Then
                Grd_Articulos.Focus()
                Grd_Articulos.Select()
            End If
            ' Client editing is offered only when a client name is shown.
            If e.Shift = True And e.KeyCode = Keys.CapsLock Then
                'Editar CLIENTE
                If Not Lbl_Nombre.Text = "" Then
                    ' When the user lacks the permission, a supervisor authorization dialog is
                    ' shown. If that dialog already exists, it is only brought to the front and no
                    ' dialog is waited on, so whatever value Globales.Autorizado holds at that
                    ' moment decides the outcome.
                    Dim Autorizado = Ws.HasAccessFRONT(Globales.Usuario, "FRONT_Editar_Cliente")
                    If Autorizado = False Then
                        If Frm_Autorizacion.Created = False Then
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.Caso = "EDITAR_CLIENTE"
                            Frm_Autorizacion.lbl_Permiso.Text = "EDITAR INFORMACION DEL CLIENTE"
                            Frm_Autorizacion.TopMost = True
                            Frm_Autorizacion.ShowDialog()
                        Else
                            Frm_Autorizacion.BringToFront()
                            Frm_Autorizacion.Caso = "EDITAR_CLIENTE"
                            Frm_Autorizacion.lbl_Permiso.Text = "EDITAR INFORMACION DEL CLIENTE"
                            Frm_Autorizacion.TopMost = True
                        End If

                        If Autorizado = False AndAlso Globales.Autorizado = False Then
                            Exit Sub
                        End If

                        ' The granted authorization is reset so that it cannot be reused by a
                        ' later request.
                        If Globales.Autorizado = True Then
                            Globales.Autorizado = False
                        End If
                    Else
                        ' A user with the permission is recorded as the authorizer.
                        Globales.NombreAutorizado = Globales.Usuario
                    End If
                    ' Case "2" with the current client code opens the client form to edit that
                    ' client.
                    Frm_Clientes.caso = "2"
                    Frm_Clientes.CodigoCliente = lbl_idcliente.Text
                    Frm_Clientes.ShowDialog()
                End If
            End If
            If e.Control = True And e.KeyCode = Keys.L Then
                ' Checked again here because the button is also hidden and disabled by Load when
                ' price lists are off.
                If ConfigPOS.ListaPrecio.ManejaListasdePrecios = True Then
                    Btn_CambiarListaPrecios.PerformClick()
                End If
            End If
            If e.Control = True And e.KeyCode = Keys.P Then
                Dim f As New Frm_Busqueda()
                f.StartPosition = FormStartPosition.CenterScreen
                f.Caso = "LISTA_COMBOS_Y_PROMOCIONES_ACTIVAS_COTIZACION"
                f.Text = "Buscar lista Combos y Promociones Activos"
                f.Lbl_Buscar.Text = "Codigo/Descripción"
                f.TopMost = True
                f.txt_filtro.Focus()
                f.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The order of steps matters. The warehouse combo must have its DataSource and ValueMember set
    ''' before SelectedValue can pick the default warehouse. The quotation table must be bound
    ''' before DarFormato formats the grid.
    ''' </summary>
    Private Sub Frm_Cotizacion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        Dim Monitor As Screen = Screen.PrimaryScreen
        ' On a screen taller than 768 pixels, the height is raised to MaximumSize and locked as
        ' the minimum. The next check does the same for width above 1024.
        If Monitor.Bounds.Size.Height > 768 Then
            Me.MinimumSize = New System.Drawing.Size(Me.Size.Width, Me.MaximumSize.Height)
            Me.Size = New System.Drawing.Size(Me.Size.Width, Me.MaximumSize.Height)
        End If
        If Monitor.Bounds.Size.Width > 1024 Then
            Me.MinimumSize = New System.Drawing.Size(Me.MaximumSize.Width, Me.Size.Height)
            Me.Size = New System.Drawing.Size(Me.MaximumSize.Width, Me.Size.Height)
        End If

        'MANEJO DE LISTA DE PRECIOS PREDEFINIDA, SI EXISTE ES PORQUE SE CARO UNA LISTA DE PRECIOS STATIC
        GCodListaPrecioActual_FrmMain = Globales.GCodListaPrecioActual
        GListaPrecioActual_FrmMain = Globales.GListaPrecioActual

        Autorizado = False
        FormActivo = Me
        KeyPreview = True
        Cmb_Prefijo.SelectedIndex = 0
        Txt_cedula.Focus()

        ' Grd_Articulos is formatted before any data source is bound to it.
        Call FormatearGrid(Grd_Articulos)

        'ESTAS VARIABLES GLOBALES SON LAS QUE SE VAN A USAR EN TODO EL PROCESO DE FACTURACION.
        CajaAlmacen = Ws.GetCaja_Almacen(ConfigCaja.CodCaja)
        Cmb_Alm.Items.Clear()
        Cmb_Alm.DataSource = CajaAlmacen.Tables(0)

        ' The column lookups require both columns to exist. If either is absent, Columns returns
        ' Nothing and reading ColumnName throws.
        Cmb_Alm.DisplayMember = Trim(CajaAlmacen.Tables(0).Columns("NombreAlmacen").ColumnName.ToString)
        Cmb_Alm.ValueMember = Trim(CajaAlmacen.Tables(0).Columns("CodigoAlmacen").ColumnName.ToString)

        ' If the default warehouse cannot be read, a message is shown, the form is closed and Load
        ' stops here.
        Try
            Dim ds As New DataSet
            ds = Ws.GetCaja_AlmacenPredeterminado(ConfigCaja.CodCaja)

            ' Only the first row is used when the service returns more than one default warehouse.
            If ds.Tables(0).Rows.Count > 0 Then
                CodAlmacenDefault = ds.Tables(0).Rows(0)("CodigoAlmacen").ToString
            Else
                Call FrmMensaje_SoloAceptar.Show("Error al cargar el almacen preterminado, esta caja no posee almacen predeterminado", "Información del Sistema")
                Me.Close()
                Me.Dispose()
                Exit Sub
            End If

        Catch ex As Exception
            Call FrmMensaje_SoloAceptar.Show("Error al cargar el almacen preterminado: " & ex.Message, "Información del Sistema")
            Me.Close()
            Me.Dispose()
            Exit Sub
        End Try

        ' The warehouse is loaded from its code and then selected in the combo by value.
        Me.Almacen.CargarAlmacen(CodAlmacenDefault)
        Cmb_Alm.SelectedValue = Me.Almacen.CodigoAlmacen

        ' Index 1 is selected when the configured display currency is "USD", and index 0 for any
        ' other value.
        If ConfigPOS.Interfaces.MonedaVisualizaion = "USD" Then
            Cbo_MonedaVisualizacion.SelectedIndex = 1
        Else
            Cbo_MonedaVisualizacion.SelectedIndex = 0

        End If

        LimpiarControles()

        'Cargando los datos en la cabecera
        DatosCotizacion = Ws.GetCotizacionLineYHdrNumfactura("", "", "")
        Grd_Articulos.DataSource = DatosCotizacion.Tables("LINE")

        Call DarFormato()

        'OBTENER EL CORRELATIVO DE FACTRURAS
        Correlativos()

        ' A new quotation starts with no opening or register codes and with printing disabled.
        NuevaCotizacion = True
        CodAperturaCotizacion = ""
        CodCajaCotizacion = ""
        Btn_Imprimir.Enabled = False

        'SE PICA A DOS DECIMALES PARA LA VISUALIZACION
        txt_tasa.Text = Picardecimales(ConfigPOS.TasaCambio.TasaUsd, 2)
        Txt_tasaCOP.Text = Picardecimales(ConfigPOS.TasaCambio.TasaPesos, 2)

        ' Under the same flag, FormClosing later calls CerrarPuerto.
        If ConfigCaja.BalanzaConetada = True Then
            AbrirPuertoSerial()
        End If
        LlenarCboBoxVendedores()

        'Visibilidad de Tasa de Cambio y tambien a la moneda de visualizacion
        If ConfigPOS.Interfaces.VisibleTasaCambio = False Then
            Label21.Visible = False
            Label23.Visible = False
            txt_tasa.Visible = False
            Txt_tasaCOP.Visible = False
        Else
            Label21.Visible = True
            Label23.Visible = True
            txt_tasa.Visible = True
            Txt_tasaCOP.Visible = True
        End If
        ' Runs after the exchange-rate block, so VisibleCOP = False hides the peso rate even when
        ' the rates are set to be visible.
        If ConfigPOS.Interfaces.VisibleCOP = False Then
            Label23.Visible = False
            Txt_tasaCOP.Visible = False
        Else

        End If

        If ConfigPOS.ListaPrecio.ManejaListasdePrecios = False Then
            Btn_CambiarListaPrecios.Visible = False
            Btn_CambiarListaPrecios.Enabled = False
            Txt_NombreListaPrecios.Visible = False
            Label27.Visible = False
        Else
            Btn_CambiarListaPrecios.Visible = True
            Btn_CambiarListaPrecios.Enabled = True
            Txt_NombreListaPrecios.Visible = True
            Label27.Visible = True
        End If

        Txt_NombreListaPrecios.Text = ConfigPOS.ListaPrecio.NomListaPrecioSap

        ' The USD boxes take the size and position of the matching bolivar boxes, so the two sets
        ' overlap and only one set is visible at a time. Txt_SubTotalUSD keeps its own size and
        ' position.
        Txt_DescuentoUSD.Size = New System.Drawing.Size(txt_descuento.Width, txt_descuento.Height)
        Txt_IVAUSD.Size = New System.Drawing.Size(txt_iva.Width, txt_iva.Height)
        Txt_RetencionUSD.Size = New System.Drawing.Size(txt_retencion.Width, txt_retencion.Height)
        Txt_SubTotalUSD.Size = New System.Drawing.Size(Txt_SubTotalUSD.Width, Txt_SubTotalUSD.Height)

        Txt_DescuentoUSD.Location = New Point(txt_descuento.Left, txt_descuento.Top)
        Txt_IVAUSD.Location = New Point(txt_iva.Left, txt_iva.Top)
        Txt_RetencionUSD.Location = New Point(txt_retencion.Left, txt_retencion.Top)
        Txt_SubTotalUSD.Location = New Point(Txt_SubTotalUSD.Left, Txt_SubTotalUSD.Top)

        Txt_DescuentoUSD.Visible = False
        Txt_IVAUSD.Visible = False
        Txt_RetencionUSD.Visible = False
        Txt_SubTotalUSD.Visible = False
        If ConfigPOS.Interfaces.CambiarMonedaVisual = False Then
            Label25.Visible = False
            Cbo_MonedaVisualizacion.Visible = False
        Else
            Label25.Visible = True
            Cbo_MonedaVisualizacion.Visible = True
        End If

        'manejo del intercambio de visibilidad de las mondea
        If UCase(Cbo_MonedaVisualizacion.Text) = "USD" Then
            txt_descuento.Visible = False
            txt_iva.Visible = False
            txt_retencion.Visible = False
            txt_subtotal.Visible = False

            Txt_DescuentoUSD.Visible = True
            Txt_IVAUSD.Visible = True
            Txt_RetencionUSD.Visible = True
            Txt_SubTotalUSD.Visible = True
        Else
            txt_descuento.Visible = True
            txt_iva.Visible = True
            txt_retencion.Visible = True
            txt_subtotal.Visible = True

            Txt_DescuentoUSD.Visible = False
            Txt_IVAUSD.Visible = False
            Txt_RetencionUSD.Visible = False
            Txt_SubTotalUSD.Visible = False
        End If

        ' Run again after the totals have been switched between currencies.
        DarFormato()

        ' Raises the length limit of the barcode box so that longer text can be typed or received
        ' for dynamic search.
        If ConfigPOS.Interfaces.BusquedaDinamicaPrincipal Then
            txt_barra.MaxLength = 5000
        End If

        SolicitarContraseña = True
    End Sub

    ''' <summary>
    ''' Asks the service for the next quotation number of this register and shows it. The value is
    ''' also kept in Correlativo.
    ''' </summary>
    Private Sub Correlativos()
        Correlativo = Ws.GetNextCorrelativoCotizacion(ConfigCaja.CodCaja)
        Lbl_Ncotizacion.Text = Correlativo
    End Sub

End Class
