' The session: locking the register, the local database update at login, and the licence's
' activation, which the licence server (not reachable here) refuses.
Public Class SesionTests
    Public Sub New()
        Limpiar()
    End Sub

    <Fact>
    Public Sub LaCajaBloqueadaSoloLaAbreElMismoUsuario()
        Dim principal As Frm_Main = IniciarCaja()
        Dim bloqueada As Boolean, abierta As Boolean = True
        EnUi(Sub()
                 Responder(Of Login_Login)(Sub(l)
                                               l.Txt_Pass.Text = "9999"
                                               l.Btn_Aceptar.PerformClick()
                                               bloqueada = l.Visible AndAlso l.Text = "Caja Bloqueada"
                                               l.Txt_Pass.Text = "1234"
                                               l.Btn_Aceptar.PerformClick()
                                               abierta = l.Visible
                                           End Sub)
                 principal.btn_bloquear.PerformClick()
             End Sub)
        Assert.Contains("Contraseña incorrecta", Mensajes)
        Assert.True(bloqueada)
        Assert.False(abierta)
        Assert.True(principal.Visible AndAlso principal.Enabled)
    End Sub

    ' The N.sql files beside the program run once each, in the order of their numbers, through the
    ' local StandAloneUpdateService, which records them; each file is deleted once done.
    <Fact>
    Public Sub LaActualizacionLocalEjecutaCadaScriptUnaVezYEnOrden()
        IniciarCaja()
        Dim scripts As String = Path.Combine(Carpeta, "ScriptsUpdateDBStda")
        Directory.CreateDirectory(scripts)
        Dim ultimo As Integer = TablaServidor("ControlScripts").Rows.Cast(Of DataRow).Select(Function(r) CInt(r("Numero"))).DefaultIfEmpty(0).Max()
        File.WriteAllText(Path.Combine(scripts, (ultimo + 10) & ".sql"), "SELECT 2")
        File.WriteAllText(Path.Combine(scripts, (ultimo + 9) & ".sql"), "SELECT 1")
        For vez = 1 To 2
            EnUi(Sub() EVSAZA.My.MyProject.Forms.Frm_ActualizadorStandAlone.ShowDialog())
        Next
        Dim hechos = TablaServidor("ControlScripts").Rows.Cast(Of DataRow).Where(Function(r) CInt(r("Numero")) > ultimo).Select(Function(r) r("Contenido").ToString()).ToArray()
        Assert.Equal({"SELECT 1", "SELECT 2"}, hechos)
        Assert.Empty(Directory.GetFiles(scripts, "*.sql"))
    End Sub

    ' With no saved licence the activation form asks for one; the licence server refuses it, the
    ' form says so and the licence stays invalid.
    <Fact>
    Public Sub LaActivacionDeLicenciaEsRechazada()
        IniciarServidor()
        Dim aviso As String = Nothing
        EnUi(Sub()
                 Respuestas.Add(Function(f)
                                    If f.GetType().Name <> "MessageBoxForm" Then Return False
                                    aviso = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
                                    f.Close()
                                    Return True
                                End Function)
                 Dim activacion As New Frm_ActivacionLicencia
                 activacion.Show()
                 activacion.Txt_Licencia.Text = "LIC-0001"
                 activacion.Btn_Activar.PerformClick()
                 Dim limite As Date = Now.AddSeconds(60)
                 Do While aviso Is Nothing AndAlso Now < limite
                     Application.DoEvents()
                     Threading.Thread.Sleep(50)
                 Loop
                 activacion.Hide()
             End Sub)
        Assert.NotNull(aviso)
        Assert.True(aviso.StartsWith("No se pudo activar la licencia") OrElse aviso.StartsWith("Error:"), aviso)
        Assert.False(LicenseValidator.IsLicenseValid)
    End Sub

    ' Leaving: Esc in Frm_Main asks first and Cancel keeps it open; accepted, the closing stops the
    ' programs opened beside it (here a calculator) before the program ends (its End, on disposing, is
    ' left out: it would end the tests). The login at the start, cancelled (Esc), closes.
    <Fact>
    Public Sub SalirPreguntaYCierraLoQueAbrio()
        Dim principal As Frm_Main = VentaVacia()
        Dim calc As String = Path.Combine(DatosServidor, "calc"), pregunta As String = Nothing
        File.Copy("/bin/sleep", calc, True)
        Dim calculadora As Process = Process.Start(calc, "60")
        Dim cierre As New FormClosingEventArgs(CloseReason.UserClosing, False)
        EnUi(Sub()
                 Responder(Of FrmMensaje_AceptarCancelar)(Sub(m)
                                                              pregunta = m.LblMensaje.Text
                                                              m.Btn_Cancelar.PerformClick()
                                                          End Sub)
                 Invocar(principal, "Frm_Main_KeyDown", principal, New KeyEventArgs(Keys.Escape))
                 Responder(Of FrmMensaje_AceptarCancelar)(Sub(m) m.Btn_Aceptar.PerformClick())
                 Invocar(principal, "Frm_Main_FormClosing", principal, cierre)
             End Sub)
        Assert.Contains("detendrá todos los procesos en ejecución", pregunta)
        Assert.True(principal.Visible)
        Assert.False(cierre.Cancel)
        Assert.True(calculadora.WaitForExit(5000))
        Dim login As Login_Login = Nothing
        EnUi(Sub()
                 login = New Login_Login
                 login.Show()
                 Invocar(login, "Login_Login_KeyDown", login, New KeyEventArgs(Keys.Escape))
             End Sub)
        Assert.True(login.IsDisposed)
    End Sub

    ' A sale cut short by a crash: the sale is saved line by line to a file beside the program, and at
    ' the next start Frm_Main (its Shown, after its setup) takes it back. Pending,
    ' it keeps the program from being left (Esc).
    <Fact>
    Public Sub LaVentaInterrumpidaSeRecuperaAlIniciar()
        Dim principal As Frm_Main = VentaVacia()
        EnUi(Sub()
                 principal.txt_barra.Text = "A0001"
                 Invocar(principal, "Txt_barra_KeyDown", principal.txt_barra, New KeyEventArgs(Keys.Enter))
             End Sub)
        Assert.True(File.Exists(Globales.TempFactura))
        ' The harness runs Frm_Main's setup once it is shown, so the file waits aside until then.
        File.Move(Globales.TempFactura, Globales.TempFactura & ".aparte")
        NuevoInicio()
        principal = IniciarCaja()
        File.Move(Globales.TempFactura & ".aparte", Globales.TempFactura)
        Dim recuperada As Task(Of Boolean) = Nothing
        EnUi(Sub()
                 recuperada = GetType(Frm_Main).GetMethod("RecuperarRespaldo", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(principal, Nothing)
                 Do Until recuperada.IsCompleted
                     Application.DoEvents()
                     Threading.Thread.Sleep(50)
                 Loop
                 Invocar(principal, "Frm_Main_KeyDown", principal, New KeyEventArgs(Keys.Escape))
             End Sub)
        Assert.True(recuperada.Result, String.Join("|", Mensajes))
        Assert.Equal({"A0001"}, principal.DatosFactura.Tables("LINE").Rows.Cast(Of DataRow).Select(Function(l) CStr(l("CodArticulo"))))
        Assert.Equal(1, principal.grd_articulos.Rows.Count)
        Assert.Contains("Tiene una venta pendiente por procesar, debe procesar o cancelar la venta para poder cerrar sesión", Mensajes)
        Assert.True(principal.Visible)
        EnUi(Sub() principal.Reiniciar())
    End Sub

    ' Delivery notes of an earlier month not invoiced: at Frm_Main's start the warning answered No
    ' blocks selling; answered Yes, their report goes by mail to the tax office through the mail server
    ' the parameters name, and they are marked reported.
    <Fact>
    Public Sub LasNotasDeEntregaSinFacturarSeAvisanPorCorreo()
        Dim principal As Frm_Main = VentaVacia()
        Dim buzon As String = IniciarCorreo(), nota As String = "NE" & Now.Ticks
        CambiarServidor(Sub(ds) ds.Tables("NotasEntrega").Rows.Add(nota, "01", "", Today.AddMonths(-1), 10D, False, False))
        Try
            Assert.Contains("Ordenes de Entrega No Facturadas", Arrancar(principal, DialogResult.No))
            Assert.False(principal.txt_barra.Enabled)
            Assert.True(Globales.BloquearEmisionPorNotaEntregaPeriodosAnt)
            Dim antes As Integer = Directory.GetFiles(buzon).Length
            Arrancar(principal, DialogResult.Yes)
            EnUi(Sub()
                     Dim limite As Date = Now.AddSeconds(30)
                     Do While Directory.GetFiles(buzon).Length = antes AndAlso Now < limite
                         Application.DoEvents()
                         Threading.Thread.Sleep(50)
                     Loop
                 End Sub)
            Dim correo = MimeKit.MimeMessage.Load(Directory.GetFiles(buzon).OrderBy(Function(f) File.GetLastWriteTime(f)).Last())
            Assert.Contains("controlfacturacion@seniat.gob.ve", correo.To.Mailboxes.Select(Function(m) m.Address))
            Dim reporte As New MemoryStream
            CType(correo.Attachments.Single(), MimeKit.MimePart).Content.DecodeTo(reporte)
            Assert.Contains(nota, Text.Encoding.UTF8.GetString(reporte.ToArray()))
            Assert.True(CBool(TablaServidor("NotasEntrega").Select($"NumNotaEntrega = '{nota}'")(0)("Enviado")))
            Assert.False(Globales.BloquearEmisionPorNotaEntregaPeriodosAnt)
        Finally
            CambiarServidor(Sub(ds) ds.Tables("NotasEntrega").Select($"NumNotaEntrega = '{nota}'")(0)("Facturada") = True)
            Globales.EvaluarBloquearEmisionPorNotaEntregaPeriodosAnt = True
            EnUi(Sub() principal.Reiniciar())
        End Try
    End Sub

    ' The open register's Frm_Main with no sale in it (whatever the test before left), in the store's locale.
    Private Shared Function VentaVacia() As Frm_Main
        Dim principal As Frm_Main = IniciarCaja()
        EnUi(Sub()
                 Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("es-VE")
                 principal.Reiniciar()
             End Sub)
        Return principal
    End Function

    ' Frm_Main's start (its Shown) run again, its MsgBox answered as given; hands back the box's text.
    Private Shared Function Arrancar(principal As Frm_Main, respuesta As DialogResult) As String
        Dim texto As String = Nothing
        EnUi(Sub()
                 Respuestas.Clear()
                 Respuestas.Add(Function(f)
                                    If f.GetType().Name <> "MessageBoxForm" Then Return False
                                    texto = CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                                    f.DialogResult = respuesta
                                    Return True
                                End Function)
                 Invocar(principal, "Frm_Main_Shown", principal, EventArgs.Empty)
             End Sub)
        Return texto
    End Function
End Class
