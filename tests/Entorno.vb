' The tests' surroundings: one UI thread for the program's forms, the stand-in web services
' (stubs/StandInServer) on a fresh copy of their seed, a watcher that answers the program's modal
' dialogs as a person would, and the start path up to Frm_Main behind the licence check.
Imports System.Reflection
Imports System.Threading
Imports System.Collections.Concurrent

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Entorno
    Private ReadOnly Cola As New BlockingCollection(Of Action)
    Private Hilo As Thread
    Private Servidor As Process
    Private Iniciada As Frm_Main

    ' The texts of the message boxes the program showed, in order, since the last Limpiar.
    Public ReadOnly Mensajes As New List(Of String)
    ' Answers for the modal forms the program opens: the first that takes a form (returns True) acts on it.
    Public ReadOnly Respuestas As New List(Of Func(Of Form, Boolean))
    Private ReadOnly Vistos As New HashSet(Of Form)

    Public ReadOnly Property Carpeta As String = AppDomain.CurrentDomain.BaseDirectory
    Public ReadOnly Property Raiz As String = Path.GetFullPath(Path.Combine(Carpeta, "..", "..", "..", ".."))
    Public ReadOnly Property DatosServidor As String = Path.Combine(Path.GetTempPath(), "evsaza-tests-" & Process.GetCurrentProcess().Id)

    Public Sub Limpiar()
        Mensajes.Clear()
        Respuestas.Clear()
        Donar = False
        ' Frm_Opciones closed by an earlier test keeps its handle under Mono (Created), and Frm_Main's
        ' F7 would only bring it to the front: it is let go between tests.
        If Hilo IsNot Nothing AndAlso Thread.CurrentThread IsNot Hilo Then EnUi(Sub() EVSAZA.My.MyProject.Forms.Frm_Opciones = Nothing)
    End Sub

    ' Runs the action on the UI thread, with the dialog watcher going, and hands back its exception.
    Public Sub EnUi(accion As Action)
        If Hilo Is Nothing Then
            Hilo = New Thread(Sub()
                                  ' An exception in a form's event is recorded, as the program's own would be shown.
                                  Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)
                                  AddHandler Application.ThreadException, Sub(s, e) Mensajes.Add("Excepción: " & e.Exception.Message)
                                  For Each a As Action In Cola.GetConsumingEnumerable()
                                      a()
                                  Next
                              End Sub) With {.IsBackground = True}
            Hilo.SetApartmentState(ApartmentState.STA)
            Hilo.Start()
        End If
        Dim fallo As Exception = Nothing
        Using hecho As New ManualResetEventSlim()
            Cola.Add(Sub()
                         Dim vigia As New Windows.Forms.Timer With {.Interval = 100}
                         AddHandler vigia.Tick, AddressOf Vigilar
                         vigia.Start()
                         Try
                             accion()
                             Application.DoEvents()
                         Catch ex As Exception
                             fallo = ex
                         Finally
                             vigia.Dispose()
                             hecho.Set()
                         End Try
                     End Sub)
            ' A form left waiting for an answer no test gives fails the test instead of holding the run:
            ' the open modal forms are closed, innermost first, until the action returns.
            If Not hecho.Wait(TimeSpan.FromMinutes(2)) Then
                Dim abiertos = String.Join(", ", Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).Select(Function(f) f.GetType().Name))
                Do Until hecho.Wait(1000)
                    Dim f = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Modal)
                    If f IsNot Nothing Then f.BeginInvoke(New Action(AddressOf f.Close))
                Loop
                fallo = New TimeoutException("Sin respuesta: " & abiertos & " | " & String.Join(" | ", Mensajes))
            End If
        End Using
        If fallo IsNot Nothing Then Throw New Exception("En el hilo de la interfaz: " & fallo.Message, fallo)
    End Sub

    ' Each modal form the program opens is handed to the answers; a message box nobody expects is
    ' read and accepted.
    Private Sub Vigilar(sender As Object, e As EventArgs)
        Vistos.RemoveWhere(Function(x) Not x.Visible)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If Not f.Visible OrElse Not f.Modal OrElse Vistos.Contains(f) Then Continue For
            Vistos.Add(f)
            ' Answered from the message loop, so that the watcher goes on for the forms the answer opens.
            f.BeginInvoke(New Action(Sub() Atender(f)))
        Next
    End Sub

    Private Sub Atender(f As Form)
        If Respuestas.Any(Function(r) r(f)) OrElse Not f.GetType().Name.StartsWith("FrmMensaje") Then Exit Sub
        Dim texto As Control = f.Controls.Find("LblMensaje", True).FirstOrDefault()
        If Not Donar AndAlso texto IsNot Nothing AndAlso texto.Text = "¿Desea realizar un donativo?" Then
            CType(f.Controls.Find("Btn_Cancelar", True)(0), Object).PerformClick()
            Exit Sub
        End If
        Mensajes.Add(If(texto IsNot Nothing, texto.Text, f.GetType().Name))
        Dim boton As Control = f.Controls.Find("Btn_Aceptar", True).Concat(f.Controls.Find("Btn1", True)).FirstOrDefault()
        If boton IsNot Nothing Then CType(boton, Object).PerformClick() Else f.Close()
    End Sub

    ' The cashier declines the donation the processing of a sale offers while a campaign is active,
    ' unless the test is the donation's own; the offer declined is not counted among the messages.
    Public Property Donar As Boolean

    ' An answer for the first modal form of type T: the action fills it in and closes it.
    Public Sub Responder(Of T As Form)(accion As Action(Of T))
        Dim usada As Boolean = False
        Respuestas.Add(Function(f)
                           If usada OrElse TypeOf f IsNot T Then Return False
                           usada = True
                           accion(CType(f, T))
                           Return True
                       End Function)
    End Sub

    ' The stand-in web services, started once for the whole run on a fresh copy of the seed.
    Public Sub IniciarServidor()
        If Servidor IsNot Nothing Then Exit Sub
        If Sirve(1623) Then Throw New InvalidOperationException("Another stand-in already serves on port 1623: run the tests alone, or in a network namespace of their own: unshare -n sh -c 'ip link set lo up; MONO_IOMAP=all xvfb-run -a dotnet test tests/EVSAZA.Tests.vbproj --no-build'")
        If Directory.Exists(DatosServidor) Then Directory.Delete(DatosServidor, True)
        Directory.CreateDirectory(DatosServidor)
        Dim inicio As New ProcessStartInfo("sh", $"-c 'exec mono ""{Path.Combine(Raiz, "stubs", "StandInServer", "bin", "Debug", "net48", "StandInServer.exe")}"" ""{Path.Combine(Carpeta, "EVSAZA.exe")}"" > ""{DatosServidor}/servidor.log"" 2>&1'") With {.UseShellExecute = False}
        inicio.EnvironmentVariables("STANDIN_DATA") = DatosServidor
        Servidor = Arrancar(inicio, 1623, 60)
        File.WriteAllText(Path.Combine(Carpeta, "config_file.xml"), "<?xml version=""1.0"" standalone=""yes""?><NewDataSet><Servidores><Servidor>CENTRAL</Servidor><URL>http://localhost:1623/FRONTWS.asmx</URL></Servidores></NewDataSet>")
        File.WriteAllText(Path.Combine(Carpeta, "caja.sys"), "01" & vbCrLf)
        Environment.CurrentDirectory = Carpeta
    End Sub

    ' A stand-in's process, stopped when the run ends, once it serves on its port (or the seconds given
    ' have passed, or it has ended).
    Private Function Arrancar(inicio As ProcessStartInfo, puerto As Integer, segundos As Integer) As Process
        Dim p As Process = Process.Start(inicio)
        ' The tests' domain is unloaded at the end of the run before the process exits (or in its place).
        Dim parar As EventHandler = Sub() If Not p.HasExited Then p.Kill()
        AddHandler AppDomain.CurrentDomain.ProcessExit, parar
        AddHandler AppDomain.CurrentDomain.DomainUnload, parar
        Dim limite As Date = Now.AddSeconds(segundos)
        Do Until Sirve(puerto) OrElse Now > limite OrElse p.HasExited
            Thread.Sleep(200)
        Loop
        Return p
    End Function

    Public Function Sirve(puerto As Integer) As Boolean
        Try
            Using c As New Net.Sockets.TcpClient("127.0.0.1", puerto)
                Return True
            End Using
        Catch
            Return False
        End Try
    End Function

    ' A table of the stand-in's saved data, as the program's operations left it.
    Public Function TablaServidor(nombre As String) As DataTable
        Dim ds As New DataSet
        ds.ReadXml(Path.Combine(DatosServidor, "datos.xml"), XmlReadMode.ReadSchema)
        Return ds.Tables(nombre)
    End Function

    ' Frm_Main's Load begins with the licence check, which refuses here: the tests begin behind it.
    ' Its Load handler is taken off, and what Load sets up once the check has passed is run instead.
    Public Sub QuitarCargaDe(f As Form)
        Dim eventos = CType(GetType(ComponentModel.Component).GetProperty("Events", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), ComponentModel.EventHandlerList)
        For Each clave As FieldInfo In GetType(Form).GetFields(BindingFlags.NonPublic Or BindingFlags.Static).Where(Function(c) c.Name.ToUpper().Replace("_", "") Like "*EVENTLOAD" OrElse c.Name = "LoadEvent")
            Dim k As Object = clave.GetValue(Nothing)
            If eventos(k) IsNot Nothing Then eventos.RemoveHandler(k, eventos(k))
        Next
    End Sub

    ' The start path: Login_Login takes the password; where the register has no opening, Frm_MontoApertura
    ' takes the float in USD (and, as its case asks, the supervisor's password); then Frm_Main opens, behind
    ' the licence check. Hands back the login form and Frm_Main.
    Public Function IniciarCaja(Optional clave As String = "1234", Optional fondo As String = "100", Optional supervisor As String = "9999") As Frm_Main
        IniciarServidor()
        Dim principal As Frm_Main = Iniciada
        If principal IsNot Nothing AndAlso principal.Visible Then Return principal
        EnUi(Sub()
                 principal = EVSAZA.My.MyProject.Forms.Frm_Main
                 QuitarCargaDe(principal)
                 Responder(Of Frm_MontoApertura)(Sub(f)
                                                     f.Txt_Montoapertura.Text = fondo
                                                     f.cbo_NomMoneda.SelectedIndex = Math.Max(0, f.cbo_NomMoneda.FindStringExact("USD"))
                                                     f.Btn_Agregar.PerformClick()
                                                     If f.Txt_con.Text = "" Then f.Txt_con.Text = supervisor
                                                     f.Btn_Aceptar.PerformClick()
                                                 End Sub)
                 Entrar(clave)
                 If principal.Visible Then Invocar(principal, "CargarTrasLicencia")
             End Sub)
        Iniciada = principal
        Return principal
    End Function

    ' Login_Login as the program opens it at its start, with the password typed and accepted.
    Public Function Entrar(clave As String) As Login_Login
        Dim login As New Login_Login
        login.Show()
        login.Txt_Pass.Text = clave
        login.Btn_Aceptar.PerformClick()
        Return login
    End Function

    Public Sub Invocar(objeto As Object, metodo As String, ParamArray args() As Object)
        objeto.GetType().GetMethod(metodo, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(objeto, args)
    End Sub

#Region "Pagos: la pasarela de pago de prueba (stubs/Pasarelas)"
    Private Pasarelas As Process
    ' The gateways' operations file, and the amounts they decline.
    Public ReadOnly Property OperacionesPasarela As String = Path.Combine(DatosServidor, "pasarelas.jsonl")
    Public Const MontoRechazado As String = "66.60"

    ' Starts the payment gateways' stand-in on port 5000 once for the run.
    Public Sub IniciarPasarelas()
        If Pasarelas IsNot Nothing Then Exit Sub
        IniciarServidor()
        If Sirve(5000) Then Throw New InvalidOperationException("Another program serves on port 5000: run the tests alone")
        Dim inicio As New ProcessStartInfo("sh", $"-c 'exec mono ""{Path.Combine(Raiz, "stubs", "Pasarelas", "bin", "Debug", "net48", "Pasarelas.exe")}"" > ""{DatosServidor}/pasarelas.log"" 2>&1'") With {.UseShellExecute = False}
        inicio.EnvironmentVariables("PASARELAS_DATOS") = OperacionesPasarela
        inicio.EnvironmentVariables("PASARELAS_RECHAZAR") = MontoRechazado
        Pasarelas = Arrancar(inicio, 5000, 30)
    End Sub
#End Region

#Region "Impresoras (trabajos de impresión y reimpresión)"
    ' The printer log (fiscal printer stand-ins, stubs/ImpresorasLocales) and report print file
    ' (CrystalDecisions stand-in), which the stand-ins read once. Tickets go to the CUPS "PDF" printer (cups-pdf), whose files land in EVSAZA_PDF_DIR
    ' (default ~/PDF).
    Public ReadOnly Property RegistroImpresoras As String = Preparar("EVSAZA_PRINTER_LOG", "evsaza_printer.log")
    Public ReadOnly Property ArchivoReportes As String = Preparar("EVSAZA_PRINT_FILE", "evsaza_print.txt")
    Private Impresoras As Process

    ' This run's file, unless the setting names one; set before any stand-in reads it (the test classes
    ' read these properties, so the harness loads first).
    Private Function Preparar(variable As String, nombre As String) As String
        If Environment.GetEnvironmentVariable(variable) Is Nothing Then Environment.SetEnvironmentVariable(variable, Path.Combine(Path.GetTempPath(), $"evsaza-tests-{Process.GetCurrentProcess().Id}-{nombre}"))
        Return Environment.GetEnvironmentVariable(variable)
    End Function

    ' The printer helpers' stand-in (PNP 7035, BemaTech 7037, AEG 7038), started once for the run.
    Public Sub IniciarImpresoras()
        If Impresoras IsNot Nothing Then Exit Sub
        If Sirve(7035) Then Throw New InvalidOperationException("Another printer stand-in already serves on port 7035: run the tests alone or in a network namespace of their own")
        Impresoras = Arrancar(New ProcessStartInfo("sh", $"-c 'exec mono ""{Path.Combine(Raiz, "stubs", "ImpresorasLocales", "bin", "Debug", "net48", "ImpresorasLocales.exe")}"" > ""{RegistroImpresoras}.salida"" 2>&1'") With {.UseShellExecute = False}, 7038, 30)
    End Sub

    ' What a file got past a length read before (empty while it does not exist).
    Public Function Largo(archivo As String) As Long
        Return If(File.Exists(archivo), New FileInfo(archivo).Length, 0)
    End Function

    Public Function Desde(archivo As String, largoAntes As Long) As String
        If Not File.Exists(archivo) Then Return ""
        Dim b = File.ReadAllBytes(archivo)
        Return Text.Encoding.UTF8.GetString(b, CInt(largoAntes), b.Length - CInt(largoAntes))
    End Function

    ' The PDFs the ticket printer has written once its queue is empty (jobs of earlier steps are
    ' written in the background, after the moment a test starts printing): the test's own are the others.
    Public Function PdfsHechos() As HashSet(Of String)
        Dim limite As Date = Now.AddSeconds(60)
        Do
            Dim l = Process.Start(New ProcessStartInfo("lpstat", "-o") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
            Dim cola = l.StandardOutput.ReadToEnd()
            l.WaitForExit()
            If cola.Trim() = "" OrElse Now > limite Then Exit Do
            Thread.Sleep(300)
        Loop
        Return New HashSet(Of String)(If(Directory.Exists(CarpetaPdf), Directory.GetFiles(CarpetaPdf, "*.pdf"), {}))
    End Function
    Private ReadOnly Property CarpetaPdf As String = If(Environment.GetEnvironmentVariable("EVSAZA_PDF_DIR"), Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF"))

    ' The text of the first PDF the ticket printer writes that is not among those given (it prints in the background).
    Public Function PdfDesde(hechos As HashSet(Of String)) As String
        Dim limite As Date = Now.AddSeconds(40)
        Do
            Dim pdf = If(Directory.Exists(CarpetaPdf), New DirectoryInfo(CarpetaPdf).GetFiles("*.pdf").Where(Function(f) Not hechos.Contains(f.FullName)).OrderBy(Function(f) f.LastWriteTime).FirstOrDefault(), Nothing)
            If pdf IsNot Nothing Then
                Thread.Sleep(500)
                Dim p = Process.Start(New ProcessStartInfo("pdftotext", $"-layout ""{pdf.FullName}"" -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                Dim texto = p.StandardOutput.ReadToEnd()
                p.WaitForExit()
                ' And how many pictures it holds (a barcode is one).
                Dim l = Process.Start(New ProcessStartInfo("pdfimages", $"-list ""{pdf.FullName}""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                Return texto & vbLf & "[imágenes: " & (l.StandardOutput.ReadToEnd().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Length - 2) & "]"
            End If
            If Now > limite Then Return ""
            Thread.Sleep(500)
        Loop
    End Function
#End Region

    ' --- Documentos ---
    ' A form closed since the last tick and shown again at once (a default instance not disposed) is
    ' answered again.
    Public Sub Olvidar()
        Vistos.RemoveWhere(Function(f) Not f.Visible)
    End Sub

    ' The program's MessageBox / MsgBox boxes are read into Mensajes and accepted.
    Public Sub AceptarCajas()
        Respuestas.Add(Function(f)
                           If f.GetType().Name <> "MessageBoxForm" Then Return False
                           Mensajes.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                           f.DialogResult = DialogResult.OK
                           Return True
                       End Function)
    End Sub

    ' --- Sesión ---
    Private Correo As Process

    ' The stand-in stopped, its saved tables changed as given and started again on them, as a store's
    ' data moves on between two starts of the program.
    Public Sub CambiarServidor(cambio As Action(Of DataSet))
        IniciarServidor()
        Servidor.Kill()
        Servidor.WaitForExit()
        Dim ds As New DataSet, archivo As String = Path.Combine(DatosServidor, "datos.xml")
        ds.ReadXml(archivo, XmlReadMode.ReadSchema)
        cambio(ds)
        ds.WriteXml(archivo, XmlWriteMode.WriteSchema)
        Servidor = Arrancar(Servidor.StartInfo, 1623, 60)
    End Sub

    ' The program closed and started again, as after a crash: a fresh Frm_Main (the old one, hidden and its
    ' timers stopped, is let go without its Dispose, which ends the program) and the globals a start sets.
    Public Sub NuevoInicio()
        EnUi(Sub()
                 Dim viejo As Frm_Main = EVSAZA.My.MyProject.Forms.m_Frm_Main
                 If viejo Is Nothing Then Exit Sub
                 viejo.Hide()
                 For Each t In CType(GetType(Frm_Main).GetField("components", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(viejo), ComponentModel.IContainer).Components.OfType(Of Windows.Forms.Timer)()
                     t.Stop()
                 Next
                 EVSAZA.My.MyProject.Forms.m_Frm_Main = Nothing
                 Globales.cargandoFormulario = True
                 Globales.G_SysClose = False
             End Sub)
    End Sub

    ' The mail server the parameters name (Debian's python3-aiosmtpd on loopback): it takes the login
    ' and password of the store's notification account and keeps each message in a maildir, whose
    ' folder of new messages it hands back.
    Public Function IniciarCorreo() As String
        Dim buzon As String = Path.Combine(DatosServidor, "correo")
        If Correo Is Nothing Then
            Correo = Arrancar(New ProcessStartInfo("/usr/bin/python3", $"-c ""import sys,threading;from aiosmtpd.controller import Controller;from aiosmtpd.handlers import Mailbox;from aiosmtpd.smtp import AuthResult;Controller(Mailbox(sys.argv[1]),hostname=sys.argv[2],port=int(sys.argv[3]),auth_require_tls=False,authenticator=lambda *a:AuthResult(success=(a[4].login,a[4].password)==(sys.argv[4].encode(),sys.argv[5].encode()))).start();threading.Event().wait()"" ""{buzon}"" {Globales.ConfigPOS.Email.SMTP} {Globales.ConfigPOS.Email.Puerto} {Globales.ConfigPOS.Email.EmailNotificacion} {Globales.ConfigPOS.Email.PasswordEmailNotificacion}") With {.UseShellExecute = False}, CInt(Globales.ConfigPOS.Email.Puerto), 30)
        End If
        Return Path.Combine(buzon, "new")
    End Function
End Module
