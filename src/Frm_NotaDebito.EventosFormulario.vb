' Lifecycle and keyboard handlers for the debit-note form. On load the form fills its public
' DataSets and bound controls from Globales.Ws: the debit-note tables, the active reasons, the
' cash register's warehouses and the current correlatives. It also fixes the form size and shows
' either the local-currency or the USD totals. Activation points the shared serial-port manager at
' txt_barra and this form's message handler, and deactivation releases them. KeyDown maps function
' keys to buttons and runs the manual debit-note path: an authorization dialog, then a
' number-entry dialog. Closing shuts the scale port, reloads the main form's parameters and makes
' Frm_Main the active form again.
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports Newtonsoft.Json
Imports System.Drawing.Printing

Partial Public Class Frm_NotaDebito
    Inherits System.Windows.Forms.Form

    Dim PuertotCOM_Balanza2 As New SerialPort
    Public DatosFactura As New DataSet
    ''' <summary>
    ''' Filled in Load by GetTablasNotaDebitoByCodigo with blank codes; its "LINE" table is the
    ''' grid's data source, so grid rows and this DataSet are the same data.
    ''' </summary>
    Public DatosNotaDebito As New DataSet
    Public DatosCliente As New DataSet
    Public DatosArticulos As New DataSet
    ''' <summary>
    ''' Active debit-note reasons from LlenarCboMotivos; table 0 backs Cbo_MotivosNDebito with
    ''' CodigoMotivo as the value.
    ''' </summary>
    Public MotivosNDebito As New DataSet
    ''' <summary>
    ''' Warehouses assigned to this cash register; table 0 is bound to Cmb_Alm with CodigoAlmacen as
    ''' the value.
    ''' </summary>
    Public CajaAlmacen As New DataSet
    Public Peso As Decimal = 0
    Public CodMotivoND As String = ""
    Public TelefonoVendedorSAP_ND As String = ""
    Public ExtensionTlfVendedorSAP_ND As String = ""
    Public ContabilizacionFechasAnteriores As Boolean = False

    ''' <summary>
    ''' Held as text with "NO" as its default, unlike the Boolean ISLR and municipal flags below.
    ''' </summary>
    Public AgenteRetencionIVA As String = "NO"
    Public PorcentajeRetencionIVA As Decimal = 0
    Public CodigoRetencionIVA As String = ""
    Public NombreRetencionIVA As String = ""
    Public AgenteRetencionISLR As Boolean = False
    Public AgenteRetencionMunicipal As Boolean = False
    ''' <summary>
    ''' Withholding amounts are kept twice: these hold the local-currency figures, and the _Usd
    ''' fields hold the USD ones.
    ''' </summary>
    Public MontoRetencionIVA As Decimal = 0
    Public MontoRetencionISLR As Decimal = 0
    Public MontoRetencionRRMM As Decimal = 0
    Public TotalRetencion As Decimal = 0
    Public MontoRetencionIVA_Usd As Decimal = 0
    Public MontoRetencionISLR_Usd As Decimal = 0
    Public MontoRetencionRRMM_Usd As Decimal = 0
    Public TotalRetencion_Usd As Decimal = 0

    '///////Variables de descuento por fidelizacion
    Public PorcDescFidelizacionCliente As Decimal = 0
    Public PorcDescAdicionalFidelizacion As Decimal = 0
    Public PuntosGastados As Decimal = 0

    Public SolicitarContraseña As Boolean = False
    Public AlmacenSeleccionado As Boolean


    Public Almacen As New Almacen

    ''' <summary>
    ''' -1 means no grid row has been added or modified yet.
    ''' </summary>
    Public UltimoIndiceGrdAgregadoModificado As Integer = -1

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Each time the form gains focus it takes the shared port manager, so data received on the
    ''' port is written into txt_barra and passed to this form's handler.
    ''' </summary>
    Private Sub Frm_NotaDebito_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        _currentSerialPortManager = GetCurrentPortManager()
        If _currentSerialPortManager IsNot Nothing Then
            _currentSerialPortManager.ActiveReceiveControl = txt_barra
            _currentSerialPortManager.ActiveProcessFunction = New ProcessMessageDelegate(AddressOf ProcessReceivedMessageFrm_NotaDebito)
        End If
        Select Case Globales.ConfigBalanza.CodModeloBalanza
            Case "2"
            Case "3"
            Case "7"
        End Select
    End Sub

    ''' <summary>
    ''' The receive control is cleared only while it still points at this form's txt_barra, but the
    ''' process function is cleared in every case.
    ''' </summary>
    Private Sub Frm_NotaDebito_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        If _currentSerialPortManager Is Nothing Then _currentSerialPortManager = GetCurrentPortManager()
        If _currentSerialPortManager IsNot Nothing Then
            If _currentSerialPortManager.ActiveReceiveControl Is txt_barra Then _currentSerialPortManager.ActiveReceiveControl = Nothing
            _currentSerialPortManager.ActiveProcessFunction = Nothing
        End If
        Select Case Globales.ConfigBalanza.CodModeloBalanza
            Case "2"
            Case "3"
            Case "7"
        End Select
    End Sub

    ''' <summary>
    ''' Process lookup and kill failures are swallowed, as are errors closing Frm_Opciones or
    ''' reloading the main form's parameters, so closing always continues.
    ''' </summary>
    Private Sub Frm_NotaDebito_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Globales.ConfigCaja.BalanzaConetada Then CerrarPuerto()
        Try
            Dim procesos As Process() = Process.GetProcessesByName("splash")
            For Each proceso As Process In procesos
                proceso.Kill()
            Next
        Catch ex As Exception
        End Try
        Try
            My.Forms.Frm_Opciones.Close()
            My.Forms.Frm_Main.CargarParametrizacion()
        Catch ex As Exception
        End Try
        FormActivo = My.Forms.Frm_Main
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Function keys are handled in the Select first; the Alt and Ctrl checks after it run for
    ''' every key that did not Exit Sub earlier, and each is tested on its own, so one keystroke can
    ''' trigger several of them.
    ''' </summary>
    Private Sub Frm_NotaDebito_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_guardar.PerformClick()
            Case Keys.F3
                Btn_borrar.PerformClick()
            Case Keys.F4
                Btn_Descuento.PerformClick()
            Case Keys.F5
                txt_factura.Focus()
            Case Keys.F6
                txt_barra.Focus()
            Case Keys.F7
                Cbo_MotivosNDebito.Focus()
            Case Keys.F12
                ' F12 saves without printing, so it is refused unless manual mode is checked.
                If Not Chk_NDManual.Checked Then
                    My.Forms.FrmMensaje_SoloAceptar.Show("Modalidad de Nota de Débito manual desactivada, no es posible guardar sin imprimir", "Información de sistema")
                    Exit Sub
                End If
                ' A new authorization dialog is shown modally, so Globales.Autorizado is read only
                ' after it closes; an already open one is only brought forward and the flag is
                ' read at once.
                If Not My.Forms.Frm_Autorizacion.Created Then
                    My.Forms.Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                    My.Forms.Frm_Autorizacion.Caso = "GUARDAR_NOTADEBITO"
                    My.Forms.Frm_Autorizacion.lbl_Permiso.Text = "GUARDAR NOTA DE DEBITO MANUAL"
                    My.Forms.Frm_Autorizacion.ShowDialog()
                    My.Forms.Frm_Autorizacion.TopMost = True
                Else
                    My.Forms.Frm_Autorizacion.BringToFront()
                    My.Forms.Frm_Autorizacion.Caso = "GUARDAR_NOTADEBITO"
                    My.Forms.Frm_Autorizacion.lbl_Permiso.Text = "GUARDAR NOTA DE DEBITO MANUAL"
                    My.Forms.Frm_Autorizacion.TopMost = True
                End If
                If Not Globales.Autorizado Then Exit Sub
                ' The flag is reset right away so the next F12 needs a fresh authorization.
                Globales.Autorizado = False
                ' A new instance is made on every F12; it is shown modeless with Caso
                ' "NOTADEBITO_MANUAL", so the number typed there is handled by that dialog and not
                ' by this method.
                Dim frmCorrelativo As New Frm_SelcNumCorrelativo
                If Not frmCorrelativo.Created Then
                    frmCorrelativo.StartPosition = FormStartPosition.CenterScreen
                    frmCorrelativo.Show()
                    frmCorrelativo.TopMost = True
                    frmCorrelativo.Text = "Ingrese N° Nota Débito"
                    frmCorrelativo.txt_filtro.MaxLength = 15
                    frmCorrelativo.Lbl_nombre.Text = "Nota Débito"
                    frmCorrelativo.Caso = "NOTADEBITO_MANUAL"
                    frmCorrelativo.Label1.Text = "Nota Débito Manual N°"
                    frmCorrelativo.txt_filtro.Enabled = True
                    frmCorrelativo.txt_filtro.Text = ""
                    frmCorrelativo.txt_filtro.Text = ""
                    frmCorrelativo.Fila = 1
                    frmCorrelativo.BringToFront()
                    frmCorrelativo.txt_filtro.SelectAll()
                    frmCorrelativo.txt_filtro.Focus()
                Else
                    frmCorrelativo.BringToFront()
                    frmCorrelativo.TopMost = True
                    frmCorrelativo.Text = "Ingrese N° Nota Débito"
                    frmCorrelativo.txt_filtro.MaxLength = 15
                    frmCorrelativo.Lbl_nombre.Text = "Nota Débito"
                    frmCorrelativo.Caso = "NOTADEBITO_MANUAL"
                    frmCorrelativo.Label1.Text = "Nota Débito Manual N°"
                    frmCorrelativo.txt_filtro.Enabled = True
                    frmCorrelativo.txt_filtro.Text = ""
                    frmCorrelativo.txt_filtro.Text = ""
                    frmCorrelativo.Fila = 1
                    frmCorrelativo.txt_filtro.SelectAll()
                    frmCorrelativo.txt_filtro.Focus()
                End If
                ' Leaves before the Alt and Ctrl shortcuts so F12 triggers nothing else.
                Exit Sub
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
            Case Keys.F8
            Case Keys.F9
            Case Keys.F10
            Case Keys.F11
        End Select
        If e.Alt And e.KeyCode = Keys.B Then Btn_Buscarproducto.PerformClick()
        If e.Alt And e.KeyCode = Keys.V Then Txt_Vendedor.Focus()
        If e.Alt And e.KeyCode = Keys.A Then
            Cmb_Alm.Focus()
            Cmb_Alm.DroppedDown = True
        End If
        ' Matches any key pressed with both Ctrl and Alt held, so Ctrl+Alt+M focuses the grid and
        ' also reaches the Ctrl+M check below.
        If e.Control And e.Alt Then
            grd_articulos.Focus()
            grd_articulos.Select()
        End If
        If e.Control And e.KeyCode = Keys.M Then ActivarNotaDebitoManual()
        ' Ctrl+L does nothing when price lists are not managed, which matches the button being
        ' hidden in Load.
        If e.Control And e.KeyCode = Keys.L Then
            If Globales.ConfigPOS.ListaPrecio.ManejaListasdePrecios Then Btn_CambiarListaPrecios.PerformClick()
        End If
    End Sub

    Private Sub Frm_NotaDebito_Load(sender As Object, e As EventArgs) Handles Me.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
        Try
            ' Detection errors are ignored and leave the form's existing context menu in place.
            If TecladoTactilManager.EsDispositivoTactilSinTeclado() AndAlso Not Globales.ConfigCaja.SuprimirTecladoVirtual Then
                Me.ContextMenuStrip = ContextMenuStrip1
            Else
                Me.ContextMenuStrip = Nothing
            End If
        Catch ex As Exception
        End Try
        Dim pantalla As Screen = Screen.PrimaryScreen
        ' Each axis is handled on its own: a 1920x1080 screen passes both tests, and the form is
        ' fixed at its MaximumSize in both height and width, while a 1024x768 screen keeps the
        ' designer size.
        If pantalla.Bounds.Size.Height > 768 Then
            MinimumSize = New Size(Size.Width, MaximumSize.Height)
            Size = New Size(Size.Width, MaximumSize.Height)
        End If
        If pantalla.Bounds.Size.Width > 1024 Then
            MinimumSize = New Size(MaximumSize.Width, Size.Height)
            Size = New Size(MaximumSize.Width, Size.Height)
        End If
        ' The price list active when the form opens is copied into the _FrmMain variables.
        GCodListaPrecioActual_FrmMain = Globales.GCodListaPrecioActual
        GListaPrecioActual_FrmMain = Globales.GListaPrecioActual
        DatosNotaDebito = Globales.Ws.GetTablasNotaDebitoByCodigo("", "")
        Cbo_TipoNotaDebito.Items.Add("Articulos")
        ' "Financiera" is offered only when financial documents are enabled; "Articulos" is always
        ' the first item.
        If Globales.ConfigPOS.ManejaDocFinanciero Then Cbo_TipoNotaDebito.Items.Add("Financiera")
        LlenarCboMotivos()
        lblfecha.Text = FormatDateTime(Now, DateFormat.ShortDate)
        Timer1.Enabled = True
        Timer1.Start()
        ' The timer is started before its interval is set, so it runs at 1 ms from that point.
        Timer1.Interval = 1
        grd_articulos.DataSource = DatosNotaDebito.Tables("LINE")
        CajaAlmacen = Globales.Ws.GetCaja_Almacen(Globales.ConfigCaja.CodCaja)
        Cmb_Alm.Items.Clear()
        Cmb_Alm.DataSource = CajaAlmacen.Tables(0)
        ' Looking up the column by name throws if the service returns a table without
        ' NombreAlmacen or CodigoAlmacen.
        Cmb_Alm.DisplayMember = Trim(CajaAlmacen.Tables(0).Columns("NombreAlmacen").ColumnName.ToString())
        Cmb_Alm.ValueMember = Trim(CajaAlmacen.Tables(0).Columns("CodigoAlmacen").ColumnName.ToString())
        ' With no default warehouse row, or any error, the form shows a message, closes and
        ' returns, so none of the setup below runs.
        Try
            Dim almacenPredeterminado As New DataSet
            almacenPredeterminado = Globales.Ws.GetCaja_AlmacenPredeterminado(Globales.ConfigCaja.CodCaja)
            If almacenPredeterminado.Tables(0).Rows.Count > 0 Then
                Globales.CodAlmacenDefault = almacenPredeterminado.Tables(0).Rows(0)("CodigoAlmacen").ToString()
            Else
                My.Forms.FrmMensaje_SoloAceptar.Show("Error al cargar el almacen preterminado, esta caja no posee almacen predeterminado", "Información del Sistema")
                Close()
                MyBase.Dispose()
                Exit Sub
            End If
        Catch ex As Exception
            My.Forms.FrmMensaje_SoloAceptar.Show("Error al cargar el almacen preterminado: " & ex.Message, "Información del Sistema")
            Close()
            MyBase.Dispose()
            Exit Sub
        End Try
        ' The default warehouse is loaded into Me.Almacen first, and the combo is then set from
        ' its code so both show the same warehouse.
        Me.Almacen.CargarAlmacen(Globales.CodAlmacenDefault)
        Cmb_Alm.SelectedValue = Me.Almacen.CodigoAlmacen
        If Not Globales.ConfigPOS.Interfaces.VisibleCOP Then
            Txt_totalCOP.Visible = False
            Label24.Visible = False
        End If
        If Not Globales.ConfigPOS.ListaPrecio.ManejaListasdePrecios Then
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
        Txt_NombreListaPrecios.Text = Globales.ConfigPOS.ListaPrecio.NomListaPrecioSap
        ' Index 1 is taken to be USD and index 0 the local currency, so this depends on the
        ' combo's item order.
        If Globales.ConfigPOS.Interfaces.MonedaVisualizaion = "USD" Then
            Cbo_MonedaVisualizacion.SelectedIndex = 1
        Else
            Cbo_MonedaVisualizacion.SelectedIndex = 0
        End If
        ' The port is opened only when a scale is connected, the same condition FormClosing uses
        ' to call CerrarPuerto.
        If Globales.ConfigCaja.BalanzaConetada Then AbrirPuertoSerial()
        Darformato()
        Globales.FormatearGrid(grd_articulos)
        Correlativo()
        ' Reads the combo's text after its index was set above, so it follows the configured
        ' display currency.
        If UCase(Cbo_MonedaVisualizacion.Text) = "USD" Then
            Txt_Descuento.Visible = False
            Txt_Iva.Visible = False
            Txt_Retencion.Visible = False
            Txt_subtotal.Visible = False
            Txt_DescuentoUSD.Visible = True
            Txt_IvaUSD.Visible = True
            Txt_RetencionUSD.Visible = True
            Txt_subtotalUSD.Visible = True
        Else
            Txt_Descuento.Visible = True
            Txt_Iva.Visible = True
            Txt_Retencion.Visible = True
            Txt_subtotal.Visible = True
            Txt_DescuentoUSD.Visible = False
            Txt_IvaUSD.Visible = False
            Txt_RetencionUSD.Visible = False
            Txt_subtotalUSD.Visible = False
        End If
        If Globales.ConfigPOS.Interfaces.BusquedaDinamicaPrincipal Then txt_barra.MaxLength = 5000
        ' The reason combo starts disabled, and the password request is switched on only at the
        ' end of a load that went through completely.
        Cbo_MotivosNDebito.Enabled = False
        SolicitarContraseña = True
    End Sub

    Private Sub LlenarCboMotivos()
        MotivosNDebito = Globales.Ws.GetMotivosNotaDebitoActivo()
        Cbo_MotivosNDebito.DataSource = MotivosNDebito.Tables(0)
        Cbo_MotivosNDebito.DisplayMember = Trim(MotivosNDebito.Tables(0).Columns("NombreMotivo").ColumnName.ToString())
        Cbo_MotivosNDebito.ValueMember = Trim(MotivosNDebito.Tables(0).Columns("CodigoMotivo").ColumnName.ToString())
        Cbo_MotivosNDebito.DropDownStyle = ComboBoxStyle.DropDownList
        ' No reason is preselected even when the list has items.
        Cbo_MotivosNDebito.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Public so it can be called again to refresh the numbers. Only the first row of table 0 is
    ''' used: NumActualNotaDebitoPOS is the internal number and NumActualNotaDebito the printer's
    ''' number.
    ''' </summary>
    Public Sub Correlativo()
        Try
            Dim correlativos As New DataSet
            correlativos = Globales.Ws.GetCajaSelectCorrelativos(Globales.ConfigCaja.CodCaja)
            If correlativos.Tables(0).Rows.Count > 0 Then
                Globales.ConfigCaja.NumNotaDebitoActual = CStr(correlativos.Tables(0).Rows(0)("NumActualNotaDebitoPOS"))
                Globales.ConfigCaja.NumNotaDebitoActualImpresora = CStr(correlativos.Tables(0).Rows(0)("NumActualNotaDebito"))
                Lbl_NumNotaDebito.Text = Globales.ConfigCaja.NumNotaDebitoActual
                Lbl_NumNotaDebitoFiscal.Text = Globales.ConfigCaja.NumNotaDebitoActualImpresora
            Else
                ' With no correlative row, both numbers start at "00000001".
                Globales.ConfigCaja.NumNotaDebitoActual = "00000001"
                Globales.ConfigCaja.NumNotaDebitoActualImpresora = "00000001"
                Lbl_NumNotaDebito.Text = Globales.ConfigCaja.NumNotaDebitoActual
                Lbl_NumNotaDebitoFiscal.Text = Globales.ConfigCaja.NumNotaDebitoActualImpresora
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
