' Runs the point-of-sale login window. It lists servers read from an XML file, takes a password,
' and then fetches a token, logs in, loads register settings and checks the register opening
' before it shows the main form. Btn_Aceptar_Click drives the whole sequence: it points the web
' service at the chosen server and loads register, company, printer and scale settings. It then
' branches on the user level and on whether the register already has an opening, an open arqueo or
' an opening from another day. Results are written into shared globals such as Usuario,
' CodApertura, NroTurno, Orden and the vendor codes, which later forms read, and several failure
' paths end the whole process with End. The same window serves as the lock screen when its caption
' is "Caja Bloqueada"; there, outside Pedido mode, only the current user may unlock, and Cancel
' quits the application.
Imports System
Imports System.IO
Imports GReaderApi
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Data
Imports System.Diagnostics

Public Class Login_Login

    ''' <summary>
    ''' Drag flag shared by the mouse handlers of PtrFondoIncio and PtrLogo. MouseDown sets it,
    ''' MouseUp clears it, and MouseMove moves the form only while it is True. Because it is Shared,
    ''' there is one flag for every instance of this form.
    ''' </summary>
    Public Shared valor As Boolean = False
    ''' <summary>
    ''' Cursor offset from the form's top-left corner, captured at MouseDown. MouseMove subtracts it
    ''' from the current cursor position so the grab point stays under the cursor. Example: Left 100
    ''' and cursor X 150 give moux 50, and a cursor at X 300 then puts Left at 250.
    ''' </summary>
    Public Shared moux, mouy As Integer

    ' Gdi32's CreateRoundRectRgn can't be called under Mono: the same rounded region through GDI+.
    Private Shared Function CreateRoundRectRgn(ByVal LR As Integer, ByVal TR As Integer, ByVal RR As Integer, ByVal BR As Integer, ByVal WE As Integer, ByVal HE As Integer) As IntPtr
        ' The four arcs run clockwise from the top-left corner, with start angles 180, 270, 0 and
        ' 90, each sweeping 90 degrees. Each sits in a WE by HE box in one corner of the rectangle
        ' from (LR, TR) to (RR, BR). Because they are in one figure, the path joins consecutive
        ' arcs with straight lines, which form the sides.
        Dim p As New Drawing2D.GraphicsPath()
        p.AddArc(LR, TR, WE, HE, 180, 90) : p.AddArc(RR - WE, TR, WE, HE, 270, 90)
        p.AddArc(RR - WE, BR - HE, WE, HE, 0, 90) : p.AddArc(LR, BR - HE, WE, HE, 90, 90)
        ' GetHrgn needs a Graphics to resolve the region's coordinates, and a 1x1 bitmap supplies
        ' one without touching the screen. The caller wraps the returned handle with
        ' Region.FromHrgn.
        Using g As Graphics = Graphics.FromImage(New Bitmap(1, 1))
            Return New Region(p).GetHrgn(g)
        End Using
    End Function

    ''' <summary>
    ''' Scale port manager chosen by GetCurrentPortManager inside AbrirPuertoSerial. It holds
    ''' Nothing when the scale model has no manager.
    ''' </summary>
    Dim _currentSerialPortManager As ISerialPortManager
    ''' <summary>
    ''' Server list file beside the executable. carga_inicial creates it when it is absent and reads
    ''' it on every reload.
    ''' </summary>
    Dim config_file As String = My.Application.Info.DirectoryPath & "\config_file.xml"
    ''' <summary>
    ''' Folder holding the seasonal login images that CargarLogo picks from.
    ''' </summary>
    Dim PathLogos As String = My.Application.Info.DirectoryPath & "\Reportes\Crystal\Logos\"

    ''' <summary>
    ''' Reused by every carga_inicial call. Its rows are removed after the combo is filled, so the
    ''' next ReadXml into it does not append to old rows.
    ''' </summary>
    Dim DatosConfigServers As New DataSet
    Dim Cuenta As String
    Public MontoApertura As Decimal

    ''' <summary>
    ''' Maps the scale model code in Globales.ConfigBalanza to a singleton port manager. Codes "1",
    ''' "4" and "5"/"6" each return their manager's GetInstance; any other code returns Nothing,
    ''' which AbrirPuertoSerial treats as no port to open. ConfigBalanza must already be loaded, as
    ''' Btn_Aceptar_Click does just before it calls AbrirPuertoSerial.
    ''' </summary>
    Private Function GetCurrentPortManager() As ISerialPortManager
        Select Case Globales.ConfigBalanza.CodModeloBalanza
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
    ''' GotFocus passes 1 and LostFocus passes 2 to the same Globales.FocoTextoLogin helper.
    ''' Selecting all lets a newly typed password replace the old text.
    ''' </summary>
    Private Sub Txt_Pass_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Pass.GotFocus
        Globales.FocoTextoLogin(Txt_Pass, 1)
        Txt_Pass.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter submits the login. Marking the key handled keeps the carriage return out of the text
    ''' box.
    ''' </summary>
    Private Sub Txt_Pass_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_Pass.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Btn_Aceptar.PerformClick()
        End If

    End Sub

    ''' <summary>
    ''' Opens the register, or adds a shift to it, depending on whether CodApertura is already set.
    ''' With no opening code it asks the server for candidate numbers until one is reported free,
    ''' then creates the opening with Globales.MontoApertura and the current vendor globals. With a
    ''' code it increments NroTurno and attaches the POS vendor to that opening. Either way Orden is
    ''' then read from the first row of the user's allocation and Autorizado becomes True. An error
    ''' sets Autorizado False and returns the exception text; hitting the retry limit returns
    ''' "Bucle" and leaves Autorizado unchanged.
    ''' </summary>
    Public Function AbrirCaja() As String
        Try
            If CodApertura = "" Then
                Dim count As Integer = 0
                Do
                    CodApertura = Correlativos()
                    If Ws.VerificaNextAperturaCajaNumberDisponible(CodApertura) Then
                        Exit Do
                    End If
                    ' count starts at 0 and rises after each rejected candidate, so the eleventh
                    ' rejection makes count 11, which exceeds 10 and stops the loop. Eleven
                    ' candidates are tried in all, and CodApertura keeps the last rejected one.
                    count = count + 1
                    If count > 10 Then
                        Return "Bucle"
                    End If
                Loop

                AbrirCaja = Ws.CreateUpdateAperturaCaja(CodApertura, ConfigCaja.CodCaja, ConfigCaja.NomCaja, Globales.MontoApertura, CodigoVendedorSAP, NombreVendedorSAP, CodigoVendedorPOS, NombreVendedorPOS, Usuario, 1, NroTurno)
            Else
                ' The shift number grows by one before the user is attached, so the server
                ' receives the new shift: NroTurno 2 is sent as 3.
                NroTurno += 1
                AbrirCaja = Ws.CreateUpdateAperturaCajaUser(CodApertura, CodigoVendedorPOS, NombreVendedorPOS, NroTurno)
            End If

            ' If the allocation has no rows this line throws, which lands in the catch below and
            ' reports failure.
            Orden = CInt(Ws.AperturaCaja_VerifyUserAllocate(Usuario, False).Tables(0).Rows(0)("Orden"))
            Autorizado = True

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show("Se generó un error para abrir la caja. Consulte al administrador del sistema", "Informacion del Sistema")
            Autorizado = False
            AbrirCaja = ex.Message
        End Try

    End Function

    ''' <summary>
    ''' Asks the web service for the next opening number for this register. AbrirCaja checks each
    ''' result for availability before using it.
    ''' </summary>
    Private Function Correlativos() As String
        Correlativos = Ws.GetNextAperturaCajaNumberNew(ConfigCaja.CodCaja)
    End Function
    ''' <summary>
    ''' Plain string equality of the two arguments. Btn_Aceptar_Click passes the encrypted typed
    ''' password and the stored Password1, so a match needs Encripta to reproduce the stored form
    ''' exactly.
    ''' </summary>
    Public Function Verificar(ByVal pass As String, ByVal password As String) As Boolean
        Verificar = False
        If pass = password Then
            Verificar = True
        End If
    End Function

    ''' <summary>
    ''' When a user is already set, as on the lock screen, the previous server is reselected by
    ''' rebuilding the combo text. NombreServidor keeps the 30 trailing spaces left by the split in
    ''' Btn_Aceptar_Click; adding 100 more spaces, ";" and Server restores the 130-space item
    ''' exactly. Any failure is ignored, so activation never raises.
    ''' </summary>
    Private Sub Login_Login_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            If Usuario <> "" Then
                Combo_Servers.SelectedItem = NombreServidor & Space(100) & ";" & Server
                Txt_Pass.Focus()
                Txt_Pass.SelectAll()
            Else
                Txt_Pass.Focus()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' F2 submits and Escape acts as Cancel. Alt+F4 is marked handled and its key press suppressed,
    ''' so the window is not closed that way.
    ''' </summary>
    Private Sub Login_Login_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2 'F2
                Btn_Aceptar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar_Click(Btn_Cancelar, System.EventArgs.Empty)
                Exit Select
        End Select
        If e.Alt = True And e.KeyCode = Keys.F4 Then
            e.Handled = True
            e.SuppressKeyPress = True
        Else
        End If
    End Sub

    ''' <summary>
    ''' Runs the setup done each time the form loads. carga_inicial fills the server combo before
    ''' the timer tries to focus the password box.
    ''' </summary>
    Private Sub Login_Login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' InicializadoTeclado keeps the global touch-keyboard monitor from starting again when
        ' this form loads a second time.
        If Not InicializadoTeclado Then
            TecladoTactilManager.IniciarMonitoreoGlobal()
            InicializadoTeclado = True
        End If

        ' Clips the window to a rounded rectangle with 20-pixel corner ellipses, two pixels inside
        ' the form's width and height.
        Me.Region = Region.FromHrgn(CreateRoundRectRgn(0, 0, Width - 2, Height - 2, 20, 20))
        ' The secondary service always points at a local endpoint, whatever server is picked in
        ' the combo.
        WsSTDA.Url = "http://localhost:7036/FRONTWS.Asmx"

        Txt_Pass.Focus()

        CargarLogo()

        Me.carga_inicial()

        ' Focus set during Load may not hold before the form is shown, so the 20 ms one-shot timer
        ' sets it again afterwards.
        Timer1.Interval = 20
        Timer1.Enabled = True
        Timer1.Start()

        'Centrar Form
        Try
            ' Starts from the first screen and switches to the one flagged Primary. A setup with
            ' no such flag still centres on the first screen.
            Dim searchPrimary As Screen() = System.Windows.Forms.Screen.AllScreens
            Dim primary As Screen = searchPrimary(0)
            For Each handler As Screen In searchPrimary
                If handler.Primary = True Then
                    primary = handler
                    Exit For
                End If
            Next handler

            ' Halving with / gives Doubles, which are rounded when assigned to Integer. A
            ' 1920-wide screen and a 500-wide form give 960 - 250 = 710. The bounds are the full
            ' screen, taskbar included, and any failure leaves the designer position.
            Dim _locX As Integer = primary.Bounds.Width / 2 - Me.Width / 2
            Dim _locY As Integer = primary.Bounds.Height / 2 - Me.Height / 2

            Me.Location = New Point(_locX, _locY)
        Catch ex As Exception

        End Try

        ' License validation starts last in Load, after the server list, logo and position are
        ' set.
        LicenseValidator.Initialize()
    End Sub

    Private Sub Txt_Pass_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Pass.LostFocus
        Globales.FocoTextoLogin(Txt_Pass, 2)
    End Sub

    Private Sub Txt_Pass_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Txt_Pass.MouseClick
        Txt_Pass.SelectAll()
    End Sub
    ''' <summary>
    ''' Resets the shared printer-comment table, which drops both its rows and its columns, then
    ''' rebuilds its 14 columns and adds a single row. The register name, exchange rates and vendor
    ''' names are read from the globals at call time, so this must run after ConfigCaja, ConfigPOS
    ''' and the vendor names are loaded. The per-document fields start empty or zero for later forms
    ''' to fill.
    ''' </summary>
    Private Sub CrearColumnasDataTableComentariosImpresora()

        Globales.DT_ComentariosImpresora.Reset()

        Globales.DT_ComentariosImpresora.Columns.Add("NomCaja", GetType(String))
        Globales.DT_ComentariosImpresora.Columns.Add("TasaUSD", GetType(Decimal))
        Globales.DT_ComentariosImpresora.Columns.Add("TasaEUR", GetType(Decimal))
        Globales.DT_ComentariosImpresora.Columns.Add("TasaCOP", GetType(Decimal))
        Globales.DT_ComentariosImpresora.Columns.Add("Cajero", GetType(String))
        Globales.DT_ComentariosImpresora.Columns.Add("Vendedor", GetType(String))
        Globales.DT_ComentariosImpresora.Columns.Add("NroDoc", GetType(String))
        Globales.DT_ComentariosImpresora.Columns.Add("TCantArtc", GetType(Decimal))
        Globales.DT_ComentariosImpresora.Columns.Add("TotalDocUSD", GetType(Decimal))
        Globales.DT_ComentariosImpresora.Columns.Add("Comentario", GetType(String))
        Globales.DT_ComentariosImpresora.Columns.Add("MontoCambio", GetType(Decimal))
        Globales.DT_ComentariosImpresora.Columns.Add("TelefonoCliente", GetType(String))
        Globales.DT_ComentariosImpresora.Columns.Add("MontoDonativo", GetType(Decimal))
        Globales.DT_ComentariosImpresora.Columns.Add("MontoDonativoUsd", GetType(Decimal))

        Dim newrowComentarios As Data.DataRow = Globales.DT_ComentariosImpresora.NewRow()

        newrowComentarios("NomCaja") = Globales.ConfigCaja.NomCaja
        newrowComentarios("TasaUSD") = Globales.ConfigPOS.TasaCambio.TasaUsd
        newrowComentarios("TasaEUR") = Globales.ConfigPOS.TasaCambio.TasaEuro
        newrowComentarios("TasaCOP") = Globales.ConfigPOS.TasaCambio.TasaPesos
        newrowComentarios("Cajero") = Globales.NombreVendedorPOS
        newrowComentarios("Vendedor") = Globales.NombreVendedorSAP
        newrowComentarios("NroDoc") = ""
        newrowComentarios("TCantArtc") = 0D
        newrowComentarios("TotalDocUSD") = 0D
        newrowComentarios("Comentario") = ""
        newrowComentarios("MontoCambio") = 0D
        newrowComentarios("TelefonoCliente") = ""
        newrowComentarios("MontoDonativo") = 0D
        newrowComentarios("MontoDonativoUsd") = 0D

        Globales.DT_ComentariosImpresora.Rows.Add(newrowComentarios)

    End Sub

    ''' <summary>
    ''' Enter in the server list moves on to the password box instead of submitting.
    ''' </summary>
    Private Sub Combo_Servers_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Combo_Servers.KeyDown
        If e.KeyCode = Keys.Return Then 'Presiono Enter
            e.Handled = True
            Txt_Pass.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the server combo from config_file, creating the file first when it is absent. Each
    ''' item is the Servidor value, 130 spaces, ";" and the URL, so the URL sits far past the
    ''' visible width and Btn_Aceptar_Click can split it back out. Any failure is shown as a
    ''' message, including an empty server table, where SelectedIndex 0 is invalid.
    ''' </summary>
    Private Sub carga_inicial()
        Try
            If Not My.Computer.FileSystem.FileExists(config_file) Then
                Create_config_file()
            End If

            DatosConfigServers.ReadXml(config_file)

            ' Items are removed from the end backwards so the indexes of items not yet removed
            ' stay valid.
            For i As Integer = Combo_Servers.Items.Count - 1 To 0 Step -1
                Combo_Servers.Items.RemoveAt(i)
            Next

            For Each row As Object In DatosConfigServers.Tables(0).Rows
                Combo_Servers.Items.Add(row("Servidor") & Space(130) & ";" & row("URL"))
            Next

            ' Emptying the table before AcceptChanges means the next ReadXml into this same
            ' DataSet starts with no rows.
            For a As Integer = DatosConfigServers.Tables(0).Rows.Count - 1 To 0 Step -1
                DatosConfigServers.Tables(0).Rows.RemoveAt(a)
            Next

            Combo_Servers.SelectedIndex = 0
            DatosConfigServers.AcceptChanges()
            DatosConfigServers.Dispose()
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.Message, "Informacion del Sistema")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the POS parameters and then applies the culture. A culture failure is ignored, while a
    ''' parameter failure propagates to the caller's catch.
    ''' </summary>
    Private Sub CargarParametrizacion()
        ConfigPOS.CargarParametrizacion()

        Try
            SetCultureInfo()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs the whole login on Accept, which Enter in the password box and F2 also trigger. Order
    ''' matters: the server URL and token must be set on Ws before any other call, and the register
    ''' file and parameters must load before the version check and the scale setup. The user row
    ''' must pass the lock-screen, password and blocked checks before any opening logic runs.
    ''' Supervisors, administrators and managers go into closing flows and, on their normal paths,
    ''' leave without reaching the main form; other users end with an opening in CodApertura and the
    ''' main form shown.
    ''' </summary>
    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click

        Dim ds_return As New DataSet
        Dim str As String = ""
        Dim valor As String = "inicio"

        Autorizado = False
        Dim resultServer() As String

        ' Both guards exit before the button is disabled, so nothing needs re-enabling here.
        If Combo_Servers.Text = "" Then
            FrmMensaje_SoloAceptar.Show("Debe seleccionar el servidor", "Información del Sistema")
            Combo_Servers.Focus()
            Exit Sub
        End If

        If Txt_Pass.TextLength = 0 Then
            FrmMensaje_SoloAceptar.Show("Debe introducir la contraseña", "Información del Sistema")
            Txt_Pass.Focus()
            Exit Sub
        End If

        Try

            Btn_Aceptar.Enabled = False
            ' DoEvents lets the progress window paint before the blocking web calls below.
            Show_Progress(msg_connecting, 30)

            Application.DoEvents()
            ' Items hold the name, 130 spaces, ";" and the URL. Splitting on 100 spaces plus ";"
            ' matches the last 100 spaces, which puts the URL in element 1 and leaves the name
            ' with 30 trailing spaces in element 0. Typed text that is not a list item leaves no
            ' usable item or no element 1, and the exception lands in the outer catch.
            resultServer = Split(Combo_Servers.SelectedItem.ToString(), Space(100) & ";")

            Ws.Url = resultServer(1)


            ' The encrypted password is kept in PassWSToken and exchanged for the service token.
            PassWSToken = Encripta(Txt_Pass.Text)


            Dim token As String = Globales.Ws.GetToken(PassWSToken)


            ' Only an empty or whitespace token counts as an unknown user here. A Nothing token
            ' passes this check and is stored as it is.
            If token IsNot Nothing AndAlso String.IsNullOrWhiteSpace(token) Then
                Try
                    CerrarSplashRobusto()
                Catch
                End Try
                FrmMensaje_SoloAceptar.Show("El usuario ingresado no existe, por favor verifique", "Informacion del Sistema")
                Btn_Aceptar.Enabled = True
                Txt_Pass.Text = ""
                Txt_Pass.Focus()
                Txt_Pass.SelectAll()
                Exit Sub
            End If
            'Flag para chequear se utilice al Generar Facturas
            Globales.AuthorizationToken.Token = token
            Globales.Ws.AutorizationTokenValue = Globales.AuthorizationToken
            Globales.WsSTDA.AutorizationTokenValue = Globales.AuthorizationToken

            ' The stand-alone database updater runs once per process. ComprobacionDBStandAlone
            ' keeps later logins, such as unlocking, from showing it again.
            If Not ComprobacionDBStandAlone Then
                Frm_ActualizadorStandAlone.ShowDialog()
                ComprobacionDBStandAlone = True
            End If

            ds_return = Ws.Login(Encripta(Txt_Pass.Text))

            Try
                CerrarSplashRobusto()
            Catch
            End Try

            ' caja.sys names this register: it is created empty when missing, and only its first
            ' line is read. An empty file makes ReadLine return Nothing, which is passed to
            ' CargarConfig unchanged. A failure to read the file or to load that register's config
            ' ends the application.
            Try
                If Not My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\caja.sys") Then
                    Dim Stream As Stream = File.OpenWrite(My.Application.Info.DirectoryPath & "\caja.sys")
                    Dim WriteStream As New StreamWriter(Stream, System.Text.Encoding.ASCII)
                    WriteStream.Close()
                End If

                Dim file2 = File.OpenRead(My.Application.Info.DirectoryPath & "\caja.sys")
                Dim ReadStream As New StreamReader(file2, System.Text.Encoding.UTF8)

                Dim CajaSys As String = ReadStream.ReadLine()
                ReadStream.Close()
                file2.Close()

                Try
                    ConfigCaja.CargarConfig(CajaSys)

                    ' The login moment is recorded only after the register config has loaded.
                    fechaHoraloginUnidigital = DateTime.Now
                Catch ex As Exception
                    FrmMensaje_SoloAceptar.Show("Error al leer nombre de la caja", "Información del Sistema")
                    End
                End Try

            Catch exc As Exception
                FrmMensaje_SoloAceptar.Show("Error al leer archivo de configuración de caja", "Información del Sistema")
                End
            End Try
            ' Parameters must be loaded before the version comparison, which ends the application
            ' when ConfigPOS.Version differs from this assembly's version string. An exception
            ' during the comparison is ignored and login continues.
            CargarParametrizacion()
            Try
                If Not ConfigPOS.Version = String.Format(My.Application.Info.Version.ToString()) Then
                    FrmMensaje_SoloAceptar.Show("Existe una nueva versión disponible, por favor contacte al departamento de soporte.", "Información del Sistema")
                    End
                End If
            Catch ex As Exception

            End Try

            ' Printer and scale setup errors are swallowed so a missing device does not stop
            ' login. The scale port opens only when the register marks the scale as connected, and
            ' only after the scale config loads, since GetCurrentPortManager reads it.
            ConfigEmpresa.CargarEmpresa()
            Try
                ConfigTickera.CargarConfiguracionTickera()
            Catch : End Try
            Try
                ConfigBalanza.CargarConfiguracionBalanza(ConfigCaja.CodModeloBalanza)
                If ConfigCaja.BalanzaConetada Then
                    AbrirPuertoSerial()
                End If
            Catch : End Try

            ' An empty first table means no user matched the encrypted password; that case goes to
            ' the not-found branch near the end.
            If ds_return.Tables(0).Rows.Count > 0 Then

                ' On the lock screen, outside Pedido mode, the password must belong to the user
                ' already logged in. Another valid user is rejected as a wrong password.
                If Me.Text = "Caja Bloqueada" Then
                    If ConfigCaja.TipoProceso <> "Pedido" Then
                        If ds_return.Tables(0).Rows(0).Item("Id_Usuario") = Usuario Then
                        Else
                            FrmMensaje_SoloAceptar.Show("Contraseña incorrecta", "Informacion del Sistema")
                            Btn_Aceptar.Enabled = True
                            Exit Sub
                        End If
                    End If
                End If

                Usuario = ds_return.Tables(0).Rows(0).Item("Id_Usuario")
                GAutorizaTransaccion = ds_return.Tables(0).Rows(0).Item("AutorizaTrans")
                Usuario_Perfil = ds_return.Tables(0).Rows(0).Item("Nivel")
                Nom_Cajero = ds_return.Tables(0).Rows(0).Item("Nombre")

                ' The encrypted typed password must match Password1 from the same row that Login
                ' returned.
                If Not Verificar(Encripta(Txt_Pass.Text), ds_return.Tables(0).Rows(0).Item("Password1")) Then
                    FrmMensaje_SoloAceptar.Show("Contraseña incorrecta", "Información del Sistema")
                    Btn_Aceptar.Enabled = True
                    Exit Sub
                End If

                If ds_return.Tables(0).Rows(0).Item("Bloqueado") = True Then
                    FrmMensaje_SoloAceptar.Show("El usuario se encuentra bloqueado, por favor contacte al administrador del sistema", "Información del Sistema")
                    Btn_Aceptar.Enabled = True
                    Exit Sub
                End If

                ' These three levels do not go on to sell. With an open opening on this register
                ' they are sent to the supervisor options or the arqueo forms, and with none they
                ' are offered a Z cut. On their normal paths each of these closes the window or
                ' ends the application.
                If ds_return.Tables(0).Rows(0).Item("Nivel") = "SUPERVISOR" Or ds_return.Tables(0).Rows(0).Item("Nivel") = "ADMINISTRADOR" Or ds_return.Tables(0).Rows(0).Item("Nivel") = "GERENTE" Then
                    Dim ds_AperturasAdd As New DataSet
                    ' Finds the open opening for this register, then loads the vendor, order and
                    ' shift of its open arqueo when there is one. NombreVendedorPOS takes the
                    ' supervisor's own name.
                    CodApertura = Ws.GetApertura_VerifyCajaAbierta(ConfigCaja.CodCaja)

                    ds_AperturasAdd = Ws.GetArqueoCaja_VerifyCajaArqueoAbierto_Datos(CodApertura)
                    If ds_AperturasAdd.Tables.Count > 0 Then
                        If ds_AperturasAdd.Tables(0).Rows.Count > 0 Then
                            CodigoVendedorPOS = ds_AperturasAdd.Tables(0).Rows(0)("CodigoVendedorPOS")
                            Orden = ds_AperturasAdd.Tables(0).Rows(0)("Orden")
                            NombreVendedorPOS = Nom_Cajero
                            NroTurno = ds_AperturasAdd.Tables(0).Rows(0)("NroTurno")
                        End If
                    End If

                    If CodApertura.Trim <> "" Then
                        Dim ds_Cierre As New DataSet
                        ' The allocation is looked up for the vendor of the open arqueo. Its
                        ' values replace the ones set above only when it belongs to this register.
                        ds_Cierre = Ws.AperturaCaja_VerifyUserAllocate(CodigoVendedorPOS, False)

                        If ds_Cierre.Tables.Count > 0 Then
                            If ds_Cierre.Tables(0).Rows.Count > 0 Then
                                If ConfigCaja.CodCaja = ds_Cierre.Tables(0).Rows(0)("CodCaja") Then
                                    Globales.MontoApertura = ds_Cierre.Tables(0).Rows(0)("MontoApertura")
                                    CodigoVendedorSAP = ds_Cierre.Tables(0).Rows(0)("CodigoVendedorSAP")
                                    NombreVendedorSAP = ds_Cierre.Tables(0).Rows(0)("NombreVendedorSAP")
                                    CodigoVendedorPOS = ds_Cierre.Tables(0).Rows(0)("CodigoVendedorPOS")
                                    NombreVendedorPOS = ds_Cierre.Tables(0).Rows(0)("NombreVendedorPOS")
                                    Orden = ds_Cierre.Tables(0).Rows(0)("Orden")
                                    NroTurno = ds_Cierre.Tables(0).Rows(0)("NroTurno")
                                End If
                            End If
                        End If
                        'Inicio 28.04.2024 Cierre de Caja Front Backoffice  
                        Me.Hide()

                        ' With back-office closing enabled, the choice follows RequiereCierre:
                        ' False opens the supervisor options, and True only reports that the Z cut
                        ' was printed and closing is pending. Without it, the X-cut check decides:
                        ' False opens the X arqueo form and True opens the full arqueo form.
                        If ConfigPOS.CierreCajaBackoffice = True Then
                            If Not ds_Cierre.Tables(0).Rows(0)("RequiereCierre") Then
                                Frm_OpcionesSupervisor.ShowDialog()
                                Close()
                                Exit Sub
                            ElseIf Not ds_Cierre.Tables(0).Rows(0)("RequiereCierre") Then
                                If FrmMensaje_AceptarCancelar.Show("¿DESEA EJECUTAR EL CIERRE DE CAJA?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                                    Frm_Opciones.Imprimir_Z()
                                End If
                                Close()
                                Exit Sub
                            ElseIf ds_Cierre.Tables(0).Rows(0)("RequiereCierre") Then
                                FrmMensaje_SoloAceptar.Show("Se ha impreso el Corte Z, se requiere el realizar el cierre de caja", "Informacion del Sistema")
                                Close()
                                Exit Sub
                            End If
                        Else
                            Dim CierreX As Boolean = Ws.NORVALOR_CIERRE_Z_VerificaCantCierresX(CodApertura, ConfigCaja.CodCaja)
                            If Not CierreX Then
                                Frm_ArqueoCaja_X.ShowDialog()
                            Else
                                Frm_ArqueoCaja.ShowDialog()
                            End If
                        End If
                        'Fin 28.04.2024 Cierre de Caja Front Backoffice 

                        Close()
                        Exit Sub
                    Else
                        ' No open opening: the supervisor becomes both POS and SAP vendor from the
                        ' login row and may run a Z cut. Declining ends the application.
                        CodigoVendedorPOS = Usuario
                        NombreVendedorPOS = Nom_Cajero
                        CodigoVendedorSAP = ds_return.Tables(0).Rows(0).Item("CodVenSap")
                        NombreVendedorSAP = ds_return.Tables(0).Rows(0).Item("NomVenSap")
                        If FrmMensaje_AceptarCancelar.Show("Esta caja esta cerrada ¿Desea ejecutar un corte Z?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                            Try
                                Me.Hide()
                                Frm_ArqueoCaja.ShowDialog()
                                Close()
                                Exit Sub
                            Catch ex As Exception

                            End Try
                        Else
                            End
                        End If
                    End If

                End If

                ' Regular users: looks up which register and opening the user is allocated to.
                Dim ds_AperturaCaja_Add As New DataSet

                ds_AperturaCaja_Add = Ws.AperturaCaja_VerifyUserAllocate(Usuario, False)

                If ds_AperturaCaja_Add.Tables.Count > 0 AndAlso ds_AperturaCaja_Add.Tables(0).Rows.Count > 0 Then

                    ' Allocated to this register: the user takes over that opening's amount,
                    ' vendors, code, order and shift.
                    If ConfigCaja.CodCaja = ds_AperturaCaja_Add.Tables(0).Rows(0)("CodCaja") Then

                        '/////Cargamos datos obtenidos
                        Dim FechaApertura As DateTime = ds_AperturaCaja_Add.Tables(0).Rows(0)("FechaApertura")
                        ' Uses server time when it is available. Only the calendar dates are
                        ' compared below, so an opening from a different day counts as stale
                        ' whatever the hour.
                        Dim fechaError As DateTime = Globales.GetServerTimeOrDefault()

                        Globales.MontoApertura = ds_AperturaCaja_Add.Tables(0).Rows(0)("MontoApertura")
                        CodigoVendedorSAP = ds_AperturaCaja_Add.Tables(0).Rows(0)("CodigoVendedorSAP")
                        NombreVendedorSAP = ds_AperturaCaja_Add.Tables(0).Rows(0)("NombreVendedorSAP")
                        CodigoVendedorPOS = ds_AperturaCaja_Add.Tables(0).Rows(0)("CodigoVendedorPOS")
                        NombreVendedorPOS = ds_AperturaCaja_Add.Tables(0).Rows(0)("NombreVendedorPOS")
                        CodApertura = ds_AperturaCaja_Add.Tables(0).Rows(0)("CodApertura")
                        Orden = ds_AperturaCaja_Add.Tables(0).Rows(0)("Orden")
                        NroTurno = ds_AperturaCaja_Add.Tables(0).Rows(0)("NroTurno")

                        ' With back-office closing enabled, a printed Z cut still awaiting closing
                        ' stops the login here.
                        If ConfigPOS.CierreCajaBackoffice = True Then
                            If ds_AperturaCaja_Add.Tables(0).Rows(0)("RequiereCierre") = True Then
                                FrmMensaje_SoloAceptar.Show("Se ha impreso el Corte Z, se requiere el realizar el cierre de caja", "Informacion del Sistema")
                                Exit Sub
                            End If
                        End If

                        ' A stale opening, outside Pedido mode and with daily-closing verification
                        ' on, forces the closing flow. CerrarDiaAnterior is set on the chosen
                        ' arqueo form, and this window is then closed.
                        If Not FechaApertura.Date = fechaError.Date Then
                            If ConfigCaja.TipoProceso <> "Pedido" Then
                                If ConfigPOS.VerificarCierreDiario Then
                                    FrmMensaje_SoloAceptar.Show("La caja posee un apertura de dias anteriores, Debe realizar el cierre de la caja", "Informacion del Sistema")
                                    Me.Hide()
                                    Me.Hide()
                                    Dim CierreX As Boolean = Ws.NORVALOR_CIERRE_Z_VerificaCantCierresX(CodApertura, ConfigCaja.CodCaja)
                                    If Not CierreX Then
                                        Frm_ArqueoCaja_X.CerrarDiaAnterior = True
                                        Frm_ArqueoCaja_X.ShowDialog()
                                    Else
                                        Frm_ArqueoCaja.CerrarDiaAnterior = True
                                        Frm_ArqueoCaja.ShowDialog()
                                    End If
                                    Close()
                                    Exit Sub
                                End If
                            End If
                        End If
                    Else
                        ' Allocated to another register: Pedido registers continue as if there
                        ' were no allocation, and the others end the application.
                        If ConfigCaja.TipoProceso = "Pedido" Then
                            GoTo SinAperturaAun
                        End If
                        FrmMensaje_SoloAceptar.Show("La caja que le fue asignada no es la misma a la que esta accediendo", "Informacion del Sistema")
                        End
                    End If

                Else
' Reached when the user has no allocation, or by GoTo from a Pedido register allocated elsewhere.
' The vendor fields come from the login row.
SinAperturaAun:
                    CodApertura = Ws.GetApertura_VerifyCajaAbierta(ConfigCaja.CodCaja)

                    CodigoVendedorSAP = ds_return.Tables(0).Rows(0).Item("CodVenSap")
                    NombreVendedorSAP = ds_return.Tables(0).Rows(0).Item("NomVenSap")

                    CodigoVendedorPOS = ds_return.Tables(0).Rows(0).Item("Id_Usuario")
                    NombreVendedorPOS = ds_return.Tables(0).Rows(0).Item("Nombre")

                    If CodApertura.Trim <> "" Then
                        ' A result of 0 from the open-arqueo check leads straight to the opening
                        ' dialog. Any other result reads the open arqueo's data below.
                        If Ws.GetArqueoCaja_VerifyCajaArqueoAbierto(CodApertura) = 0 Then

                            ' Access to FRONT_AperturarCaja picks the dialog case. Without access
                            ' the dialog runs as "ABRIR CAJA"; with it, the amount is reset to 0
                            ' and the dialog gets the typed password in Txt_con. The dialog
                            ' reports back through Autorizado: if it is still False the
                            ' application ends, and if True it is reset to False for the next use.
                            Dim RequireMontoInicial As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_AperturarCaja")
                            If RequireMontoInicial = False Then
                                Frm_MontoApertura.Caso = "ABRIR CAJA"
                                Frm_MontoApertura.ShowDialog()
                                If Not Autorizado Then
                                    End
                                Else : Autorizado = False
                                End If
                            Else
                                Globales.MontoApertura = 0
                                Frm_MontoApertura.Caso = "ABRIR CAJA_MONTOFONDOCAJA"
                                Frm_MontoApertura.Txt_con.Text = Txt_Pass.Text
                                Frm_MontoApertura.Txt_Montoapertura.Focus()
                                Frm_MontoApertura.ShowDialog()
                                If Not Autorizado Then
                                    End
                                Else : Autorizado = False
                                End If
                            End If
                        Else
                            Dim ds_AperturaAdd As New DataSet
                            ds_AperturaAdd = Ws.GetArqueoCaja_VerifyCajaArqueoAbierto_Datos(CodApertura)
                            If ds_AperturaAdd.Tables.Count > 0 Then
                                If ds_AperturaAdd.Tables(0).Rows.Count > 0 Then
                                    NroTurno = ds_AperturaAdd.Tables(0).Rows(0)("NroTurno")
                                    Globales.MontoApertura = ds_AperturaAdd.Tables(0).Rows(0)("MontoApertura")

                                    If ConfigCaja.TipoProceso <> "Pedido" Then
                                        ' An arqueo with no POS vendor can be taken over after the
                                        ' RequiereCierre and stale-date checks. One that has a
                                        ' vendor must be arqueado first, so the application ends.
                                        If ds_AperturaAdd.Tables(0).Rows(0).Item("CodigoVendedorPOS") = "" Then
                                            Dim FechaApertura As DateTime = ds_AperturaAdd.Tables(0).Rows(0)("FechaApertura")
                                            Dim fechaError As DateTime = Globales.GetServerTimeOrDefault()

                                            If ConfigPOS.CierreCajaBackoffice = True Then
                                                If ds_AperturaAdd.Tables(0).Rows(0).Item("RequiereCierre") = True Then
                                                    FrmMensaje_SoloAceptar.Show("Se ha impreso el Corte Z, se requiere el realizar el cierre de caja", "Informacion del Sistema")
                                                    Exit Sub
                                                End If
                                            End If

                                            If Not FechaApertura.Date = fechaError.Date Then
                                                If ConfigPOS.VerificarCierreDiario Then
                                                    FrmMensaje_SoloAceptar.Show("La caja posee un apertura de dias anteriores, Debe realizar el cierre de la caja", "Informacion del Sistema")
                                                    Me.Hide()
                                                    Dim CierreX As Boolean = Ws.NORVALOR_CIERRE_Z_VerificaCantCierresX(CodApertura, ConfigCaja.CodCaja)
                                                    If Not CierreX Then
                                                        Frm_ArqueoCaja_X.CerrarDiaAnterior = True
                                                        Frm_ArqueoCaja_X.ShowDialog()
                                                    Else
                                                        Frm_ArqueoCaja.CerrarDiaAnterior = True
                                                        Frm_ArqueoCaja.ShowDialog()
                                                    End If
                                                    Close()
                                                    Exit Sub
                                                End If
                                            End If

                                            Dim RequireMontoInicial As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_AperturarCaja")
                                            If RequireMontoInicial = False Then
                                                Frm_MontoApertura.Caso = "ABRIR CAJA"
                                                Frm_MontoApertura.ShowDialog()
                                            Else
                                                Frm_MontoApertura.Caso = "ABRIR CAJA_MONTOFONDOCAJA"
                                                Frm_MontoApertura.Txt_con.Text = Txt_Pass.Text
                                                Frm_MontoApertura.Txt_Montoapertura.Focus()
                                                Frm_MontoApertura.ShowDialog()
                                            End If

                                            If Not Autorizado Then
                                                End
                                            Else : Autorizado = False
                                            End If

                                        Else
                                            FrmMensaje_SoloAceptar.Show("Esta caja tiene un vendedor que aún no ha arqueado. La caja debe ser arqueada para ser reaperturada nuevamente", "Informacion del Sistema")

                                            End

                                        End If
                                    Else
                                        ' A Pedido register with no opening gets a code made of
                                        ' the branch code, "PED", the register number as an
                                        ' integer, "-", then the day, month and year without
                                        ' padding. Branch "01", register "003", day 5 and month 3
                                        ' give "01PED3-53" followed by the year digits.
                                        If CodApertura = "" Then
                                            Dim keyMaster As String = ""
                                            keyMaster = ConfigPOS.Sucursal.CodSucursal
                                            CodApertura = keyMaster & "PED" & CInt(ConfigCaja.CodCaja) & "-" & DateTime.Today.Day & DateTime.Today.Month & DateTime.Today.Year
                                        End If
                                    End If


                                End If
                            End If
                        End If
                    Else

                        ' No open opening: non-Pedido registers open one through
                        ' Frm_MontoApertura, and Pedido registers build the same PED code as
                        ' above.
                        If ConfigCaja.TipoProceso <> "Pedido" Then
                            Dim RequieremontoInicial As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_AperturarCaja")
                            If RequieremontoInicial = False Then
                                Frm_MontoApertura.Caso = "ABRIR CAJA"
                                Frm_MontoApertura.ShowDialog()
                                If Not Autorizado Then
                                    End
                                Else : Autorizado = False
                                End If
                            Else
                                ' Before the amount dialog, the open arqueo data for CodApertura,
                                ' if any, sets the shift and amount. The same RequiereCierre and
                                ' stale-date checks as in the other branches then run.
                                Globales.MontoApertura = 0
                                Dim ds_AperturaAdd_MontoApertura As New DataSet
                                ds_AperturaAdd_MontoApertura = Ws.GetArqueoCaja_VerifyCajaArqueoAbierto_Datos(CodApertura)
                                If ds_AperturaAdd_MontoApertura.Tables.Count > 0 Then
                                    If ds_AperturaAdd_MontoApertura.Tables(0).Rows.Count > 0 Then
                                        NroTurno = ds_AperturaAdd_MontoApertura.Tables(0).Rows(0)("NroTurno")
                                        Globales.MontoApertura = ds_AperturaAdd_MontoApertura.Tables(0).Rows(0)("MontoApertura")
                                        Dim FechaApertura As DateTime = ds_AperturaAdd_MontoApertura.Tables(0).Rows(0)("FechaApertura")
                                        Dim fechaError As DateTime = Globales.GetServerTimeOrDefault()

                                        If ConfigPOS.CierreCajaBackoffice = True Then
                                            If ds_AperturaAdd_MontoApertura.Tables(0).Rows(0)("RequiereCierre") = True Then
                                                FrmMensaje_SoloAceptar.Show("Se ha impreso el Corte Z, se requiere el realizar el cierre de caja", "Informacion del Sistema")
                                                Exit Sub
                                            End If
                                        End If

                                        If Not FechaApertura.Date = fechaError.Date Then
                                            If ConfigPOS.VerificarCierreDiario Then
                                                FrmMensaje_SoloAceptar.Show("La caja posee un apertura de dias anteriores, Debe realizar el cierre de la caja", "Informacion del Sistema")
                                                Me.Hide()
                                                Dim CierreX As Boolean = Ws.NORVALOR_CIERRE_Z_VerificaCantCierresX(CodApertura, ConfigCaja.CodCaja)
                                                If Not CierreX Then
                                                    Frm_ArqueoCaja_X.CerrarDiaAnterior = True
                                                    Frm_ArqueoCaja_X.ShowDialog()
                                                Else
                                                    Frm_ArqueoCaja.CerrarDiaAnterior = True
                                                    Frm_ArqueoCaja.ShowDialog()
                                                End If
                                                Close()
                                                Exit Sub
                                            End If
                                        End If
                                    End If
                                End If
                                Frm_MontoApertura.Caso = "ABRIR CAJA_MONTOFONDOCAJA"
                                Frm_MontoApertura.Txt_con.Text = Txt_Pass.Text
                                Frm_MontoApertura.Txt_Montoapertura.Focus()
                                Frm_MontoApertura.ShowDialog()
                                If Not Autorizado Then
                                    End
                                Else : Autorizado = False
                                End If
                            End If
                        Else
                            If CodApertura = "" Then
                                Dim keyMaster As String = ""
                                keyMaster = ConfigPOS.Sucursal.CodSucursal
                                CodApertura = keyMaster & "PED" & CInt(ConfigCaja.CodCaja) & "-" & DateTime.Today.Day & DateTime.Today.Month & DateTime.Today.Year
                            End If
                        End If
                    End If
                End If

                ' Saved so the Activated handler can reselect this server on the next lock screen.
                Server = resultServer(1)
                NombreServidor = resultServer(0)

                ' These overwrite any vendor values the opening branches loaded, so the main form
                ' starts with the logged-in user as POS vendor and the login row's SAP vendor.
                CodigoVendedorSAP = ds_return.Tables(0).Rows(0).Item("CodVenSap")
                NombreVendedorSAP = ds_return.Tables(0).Rows(0).Item("NomVenSap")

                CodigoVendedorPOS = ds_return.Tables(0).Rows(0).Item("Id_Usuario")
                NombreVendedorPOS = ds_return.Tables(0).Rows(0).Item("Nombre")

                NivelCajero = ds_return.Tables(0).Rows(0).Item("Nivel")

                CodigoVendedorAsignadoUsuario = CodigoVendedorSAP

                Try
                    CerrarSplashRobusto()
                Catch
                End Try

                ' If reading the machine name fails, only the splash is closed and login
                ' continues.
                Try
                    Globales.Location = My.Computer.Name
                Catch ex As Exception
                    CerrarSplashRobusto()
                End Try
                'Cargar El ComentarioImpresora
                CrearColumnasDataTableComentariosImpresora()

                ' The comment table is built just before this, once the register, rates and
                ' vendors are final. The audit entry then records the session start before the
                ' main form opens.
                CreateAuditoria(Usuario, "Menu principal", "Inicio Sesión en Caja: " & ConfigCaja.NomCaja, Date.Now, "Inicio de Sesión", Usuario)
                Frm_Main.Show()
                ' The caption shows the company and this form's version label. The status bar
                ' shows the server URL, the user id, the cashier name and the register code.
                Frm_Main.Text = "Punto de Venta (NORVALOR POS) - " & ConfigEmpresa.Compañia & " - " & " " & lbl_Version.Text
                Frm_Main.Lbl_Compañia.Text = "Servidor: " & Server
                Frm_Main.ToolStripStatusLabel1.Text = "Cajero: " & Usuario
                Frm_Main.ToolStripStatusLabel3.Text = Nom_Cajero
                Frm_Main.ToolStripStatusLabel7.Text = ConfigCaja.CodCaja

                Frm_Main.CargarLogoPrincipal()

                Btn_Aceptar.Enabled = True

                ' The locked register's login is modal: it ends by Close, since under Mono a dialog
                ' ended by Hide leaves the forms under it disabled.
                If Modal Then Close() Else Me.Hide()
            Else
                Try
                    CerrarSplashRobusto()
                Catch
                End Try

                ' Reached when Login returned no rows. The password box is cleared for another
                ' try.
                FrmMensaje_SoloAceptar.Show("El usuario ingresado no existe, por favor verifique", "Informacion del Sistema")
                Btn_Aceptar.Enabled = True

                Txt_Pass.Text = ""
                Txt_Pass.Focus()
                Txt_Pass.SelectAll()
            End If

            ' The splash is closed again on every path that reaches here; errors are ignored if it
            ' is already gone.
            Try
                CerrarSplashRobusto()
            Catch
            End Try


        Catch ex As Exception

            ' Any unhandled failure shows its message and re-enables Accept. The window is shown
            ' again unless it was disposed, since earlier steps may have hidden it.
            Try
                CerrarSplashRobusto()
            Catch
            End Try

            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
            Btn_Aceptar.Enabled = True
            If Not Me.IsDisposed Then Me.Show()
        End Try

    End Sub

    ''' <summary>
    ''' On the lock screen, Cancel quits the application. If grd_articulos has rows it asks first;
    ''' on confirmation it kills processes named splash, Manual and calc, ignoring failures, and
    ''' declining keeps the lock screen. With no rows it ends at once. Outside the lock screen
    ''' Cancel only closes this form.
    ''' </summary>
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        If Me.Text = "Caja Bloqueada" Then
            If Frm_Main.grd_articulos.Rows.Count > 0 Then
                If FrmMensaje_AceptarCancelar.Show("Tiene una venta pendiente por procesar, Cerrar NORVALOR POS detendrá todos los procesos en ejecución y se cancelara la venta pendiente por procesar. ¿Desea continuar?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then

                    Try
                        Dim SpashProcess() As Process
                        SpashProcess = Process.GetProcessesByName("splash")
                        For Each Splash As Process In SpashProcess
                            Splash.Kill()
                        Next
                    Catch ex As Exception
                    End Try

                    Try
                        Dim ManualProcess() As Process
                        ManualProcess = Process.GetProcessesByName("Manual")
                        For Each Manual As Process In ManualProcess
                            Manual.Kill()
                        Next
                    Catch ex As Exception
                    End Try

                    Try
                        Dim ManualProcess() As Process
                        ManualProcess = Process.GetProcessesByName("calc")
                        For Each Manual As Process In ManualProcess
                            Manual.Kill()
                        Next
                    Catch ex As Exception
                    End Try
                Else
                    Exit Sub
                End If
            End If
            End
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' One-shot timer: the first tick after Load focuses the password box and stops the timer.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Txt_Pass.Focus()
        Timer1.Stop()
    End Sub

    Private Sub Txt_Pass_TextChanged(sender As System.Object, e As System.EventArgs) Handles Txt_Pass.TextChanged

    End Sub

    ''' <summary>
    ''' After the server editor closes, the combo is rebuilt from config_file so the edits show at
    ''' once.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim newForm As New Config_Servers
        newForm.ShowDialog(Me)
        carga_inicial()
    End Sub

    ''' <summary>
    ''' Chooses a seasonal login image by month and day, otherwise keeping the designer image. In
    ''' month 12, day 27 has its own image and every other day another. In month 2, days 10 to 16
    ''' and 17 to 28 each have one, so day 29 falls back. Month 1 days 1 to 15 and month 10 days 25
    ''' to 31 have one each. A missing file or a load error also restores the designer image.
    ''' </summary>
    Private Sub CargarLogo()

        Dim startDate As New DateTime(2024, 11, 23)
        Dim fechaActual As DateTime = DateTime.Now()

        Dim logoPath As String = ""
        Dim imageBack As System.Drawing.Image = PtrLogo.Image

        If fechaActual.Month = 12 Then ' NAVIDAD
            If fechaActual.Day = 27 Then
                logoPath = PathLogos & "AniversarioLogin.png"
            ElseIf fechaActual.Day >= 1 And fechaActual.Day <= 31 Then
                logoPath = PathLogos & "NavidadLogin.png"
            End If
        ElseIf fechaActual.Month = 2 Then ' SAN VALENTIN
            If fechaActual.Day >= 17 And fechaActual.Day <= 28 Then ' CARNAVAL
                logoPath = PathLogos & "CarnavalLogin.png"
            ElseIf fechaActual.Day >= 10 And fechaActual.Day <= 16 Then
                logoPath = PathLogos & "SanValentinLogin.png"
            End If
        ElseIf fechaActual.Month = 1 Then ' AÑO NUEVO
            If fechaActual.Day >= 1 And fechaActual.Day <= 15 Then
                logoPath = PathLogos & "FelizALogin.png"
            End If
        ElseIf fechaActual.Month = 10 Then ' HALLOWEEN
            If fechaActual.Day >= 25 And fechaActual.Day <= 31 Then
                logoPath = PathLogos & "HalloLogin.png"
            End If
        Else

        End If

        Try
            If Not String.IsNullOrEmpty(logoPath) AndAlso IO.File.Exists(logoPath) Then
                PtrLogo.Image = System.Drawing.Image.FromFile(logoPath)
            Else
                PtrLogo.Image = imageBack
            End If
        Catch ex As Exception
            PtrLogo.Image = imageBack
        End Try

    End Sub

    ''' <summary>
    ''' Double-clicking the logo passes the fixed web address to Process.Start.
    ''' </summary>
    Private Sub PtrLogo_DoubleClick(sender As System.Object, e As System.EventArgs) Handles PtrLogo.DoubleClick
        Dim dProcess As New System.Diagnostics.Process
        With dProcess
            .StartInfo.FileName = "http://www.norvalor.example/"
            .Start()
        End With
    End Sub

    ''' <summary>
    ''' Closes the chosen manager's port before setting the name and reopening it, so a repeated
    ''' login reopens on ConfigCaja.PuertoBal. Errors are shown in full, stack trace included, and
    ''' login continues.
    ''' </summary>
    Public Sub AbrirPuertoSerial()
        Try
            _currentSerialPortManager = GetCurrentPortManager()

            If _currentSerialPortManager IsNot Nothing Then
                _currentSerialPortManager.ClosePort()
                _currentSerialPortManager.SetPortName(ConfigCaja.PuertoBal)
                _currentSerialPortManager.OpenPort()
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.ToString(), "Información del Sistema")
        End Try
    End Sub

    Private Sub PictureBox1_Click(sender As System.Object, e As System.EventArgs)
        Dim newForm As New Config_Servers
        newForm.ShowDialog(Me)
        carga_inicial()

    End Sub

    ''' <summary>
    ''' Starts a drag from the background image. The offset keeps the clicked point fixed relative
    ''' to the form while MouseMove runs.
    ''' </summary>
    Private Sub PtrFondoIncio_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles PtrFondoIncio.MouseDown
        valor = True
        moux = MousePosition.X - Me.Left
        mouy = MousePosition.Y - Me.Top

    End Sub

    ''' <summary>
    ''' Moves the form only while the shared drag flag is set, placing its corner at the cursor
    ''' minus the stored offset.
    ''' </summary>
    Private Sub PtrFondoIncio_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles PtrFondoIncio.MouseMove
        If valor Then
            Me.Top = MousePosition.Y - mouy
            Me.Left = MousePosition.X - moux
        End If
    End Sub

    Private Sub PtrFondoIncio_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles PtrFondoIncio.MouseUp
        valor = False
    End Sub

    ''' <summary>
    ''' The logo starts a drag the same way as the background, sharing the same flag and offsets.
    ''' </summary>
    Private Sub PtrLogo_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles PtrLogo.MouseDown
        valor = True
        moux = MousePosition.X - Me.Left
        mouy = MousePosition.Y - Me.Top
    End Sub

    Private Sub PtrLogo_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles PtrLogo.MouseMove
        If valor Then
            Me.Top = MousePosition.Y - mouy
            Me.Left = MousePosition.X - moux
        End If
    End Sub

    ''' <summary>
    ''' Releasing the mouse over the logo ends the drag for both images, since the flag is shared.
    ''' </summary>
    Private Sub PtrLogo_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles PtrLogo.MouseUp
        valor = False
    End Sub
End Class
