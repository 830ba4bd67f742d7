' The rest of the register's Z closing: the Z on the alternate non-fiscal printer (Ctrl+N),
' the emergency close (Ctrl+Alt+K) and the back-office Z (Frm_Opciones F12); the forced close at the
' login of a register left open from an earlier day; the extraction of a Z kept in the printer.
Imports System.Threading
Imports EVSAZA.Globales

Public Class CajaZTests
    Implements IDisposable
    ' Its start and end: the program started again, the register's printer as it was.
    Private ReadOnly Caja As New CajaTests

    Public Sub Dispose() Implements IDisposable.Dispose
        File.WriteAllText(Path.Combine(Carpeta, "caja.sys"), "01" & vbCrLf)
        Caja.Dispose()
    End Sub

    Private Shared Function Apertura(codigo As String) As DataRow
        Return TablaServidor("AperturaCaja").Select($"CodApertura = '{codigo}'")(0)
    End Function

    ' Ctrl+N in Frm_ArqueoCaja prints the Z on the alternate non-fiscal printer (its port, COM8, refused
    ' while missing) and leaves the register open, back on its own port; after the X, the emergency close
    ' (Ctrl+Alt+K) closes it with the supervisor's authorisation and no Z report; in back-office mode F12
    ' prints the Z and leaves the closing to the back office, then the program ends (End): that Z runs on a
    ' thread of its own, held at the message before the end and stopped there.
    <Fact>
    Public Sub LosCortesZAlternoDeEmergenciaYDelBackOffice()
        Dim principal As Frm_Main = IniciarCaja()
        Dim codigo As String = CodApertura, antes As Integer = CajaTests.Comandos().Length, alterna As String = Path.Combine(Carpeta, ConfigCaja.PuertoImpresoraSecundaria)
        ConfigPOS.ManejaDocNoFiscal = True
        ConfigCaja.TipoDocNoFiscal = "F"
        File.Delete(alterna)
        CajaTests.CierreZ(principal, Keys.Control Or Keys.N)
        File.WriteAllText(alterna, "")
        CajaTests.CierreZ(principal, Keys.Control Or Keys.N)
        File.Delete(alterna)
        Assert.Equal({"¿Desea imprimir el Corte Z?", "Error abriendo puerto: COM8 por favor verifique", "¿Desea imprimir el Corte Z?", "Reporte Z impreso correctamente"}, Mensajes)
        Assert.Equal({"ReporteZ"}, CajaTests.Comandos().Skip(antes))
        Assert.Equal(ConfigCaja.PuertoImpresoraPrincipal, ConfigCaja.PuertoImpresora)
        Assert.False(CBool(Apertura(codigo)("Cerrada")))

        Limpiar()
        CajaTests.ArqueoX(principal)
        antes = CajaTests.Comandos().Length
        CajaTests.CierreZ(principal, Keys.Control Or Keys.Alt Or Keys.K)
        Assert.True(CBool(Apertura(codigo)("Cerrada")), String.Join("|", Mensajes))
        Assert.Equal(4, TablaServidor("CierresZ").Select($"CodApertura = '{codigo}'").Length)
        Assert.Equal({"AbrirCajonDinero"}, CajaTests.Comandos().Skip(antes))
        Assert.Contains("Cierre de caja ejecutado satisfactoriamente", Mensajes)

        ' The windows earlier tests left open are let go (all but the main windows, whose disposal ends the
        ' program): a dialog shown from another thread disables and enables each of them across threads.
        CajaTests.Reiniciar()
        EnUi(Sub() Application.OpenForms.Cast(Of Form)().Where(Function(f) TypeOf f IsNot Frm_Main).ToList().ForEach(Sub(f) f.Dispose()))
        principal = IniciarCaja()
        codigo = CodApertura : antes = CajaTests.Comandos().Length
        Limpiar()
        Dim fin As New ManualResetEventSlim()
        Respuestas.Add(Function(f)
                           If TypeOf f IsNot FrmMensaje_SoloAceptar OrElse CType(f, FrmMensaje_SoloAceptar).LblMensaje.Text <> "Reporte Z impreso correctamente" Then Return False
                           fin.Set()
                           Thread.Sleep(Timeout.Infinite)
                           Return True
                       End Function)
        CajaTests.ImpresoraFiscal()
        ConfigPOS.CierreCajaBackoffice = True
        Dim cierre As New Thread(Sub() Invocar(New Frm_Opciones, "Btn_Cortez_Click", Nothing, EventArgs.Empty)) With {.IsBackground = True}
        cierre.SetApartmentState(ApartmentState.STA)
        cierre.Start()
        EnUi(Sub()
                 Dim limite As Date = Now.AddSeconds(30)
                 Do Until fin.Wait(50) OrElse Now > limite
                     Application.DoEvents()
                 Loop
             End Sub)
        ConfigPOS.CierreCajaBackoffice = False
        cierre.Abort()
        Assert.True(cierre.Join(10000))
        EnUi(Sub() Application.OpenForms.OfType(Of FrmMensaje_SoloAceptar)().ToList().ForEach(Sub(f) f.Dispose()))
        Assert.True(fin.IsSet, String.Join("|", Mensajes))
        Assert.Equal({"ReporteZ"}, CajaTests.Comandos().Skip(antes))
        Assert.Equal({True, False}, {CBool(Apertura(codigo)("RequiereCierre")), CBool(Apertura(codigo)("Cerrada"))})
        Assert.True(TablaServidor("AperturaCajaUser").Select($"CodApertura = '{codigo}'").All(Function(u) CBool(u("RequiereCierre"))))
    End Sub

    ' Register 02 was left open on an earlier day (semillas/zcierre.xml): its cashier's login tells so and
    ' forces the close: the X (F3), then the Z (F2) on the register's printer.
    <Fact>
    Public Sub ElIngresoCierraLaCajaAbiertaDeUnDiaAnterior()
        IniciarServidor()
        File.WriteAllText(Path.Combine(Carpeta, "caja.sys"), "02" & vbCrLf)
        Dim antes As Integer = CajaTests.Comandos().Length
        EnUi(Sub()
                 QuitarCargaDe(EVSAZA.My.MyProject.Forms.Frm_ArqueoCaja_X)
                 QuitarCargaDe(EVSAZA.My.MyProject.Forms.Frm_ArqueoCaja)
                 CajaTests.Atender(Of Frm_ArqueoCaja_X)(Sub(x)
                                                            Invocar(x, "CargarTrasLicencia")
                                                            CajaTests.ImpresoraFiscal()
                                                            Invocar(x, "Frm_ArqueoCaja_X_KeyDown", x, New KeyEventArgs(Keys.F3))
                                                        End Sub)
                 CajaTests.Atender(Of Frm_ArqueoCaja)(Sub(z)
                                                          Invocar(z, "CargarTrasLicencia")
                                                          CajaTests.ImpresoraFiscal()
                                                          Invocar(z, "Frm_ArqueoCaja_KeyDown", z, New KeyEventArgs(Keys.F2))
                                                          z.Close()
                                                      End Sub)
                 Entrar("5678")
                 EVSAZA.My.MyProject.Forms.Frm_ArqueoCaja_X.CerrarDiaAnterior = False
             End Sub)
        Assert.True(CBool(Apertura("AP02-000001")("Cerrada")), String.Join("|", Mensajes))
        Assert.Equal("La caja posee un apertura de dias anteriores, Debe realizar el cierre de la caja", Mensajes(0))
        Assert.Equal(4, TablaServidor("CortesX").Select("CodApertura = 'AP02-000001'").Length)
        Assert.Equal(4, TablaServidor("CierresZ").Select("CodApertura = 'AP02-000001'").Length)
        Assert.Contains("ReporteZ", CajaTests.Comandos().Skip(antes))
    End Sub

    ' With the Z kept as text (GuardarTxtCorteZ) on a Factory HKA printer, Frm_Opciones offers
    ' Btn_ExtraerCorteZ (hidden for other printers); its Frm_SelcNumCorrelativo asks the Z's number,
    ' refuses none, and Cancelar closes it leaving Frm_Opciones in use.
    <Fact>
    Public Sub ExtraerUnCorteZPideSuNumero()
        Dim principal As Frm_Main = IniciarCaja()
        Dim vistos As New List(Of Boolean), aviso As String = "", libre As Boolean
        For Each modelo In {"VMAX", "Factory HKA"}
            EnUi(Sub()
                     ConfigPOS.GuardarTxtCorteZ = True
                     ConfigCaja.ModeloImpresora = modelo
                     CajaTests.Atender(Of Frm_Opciones)(Sub(o)
                                                            vistos.Add(o.Btn_ExtraerCorteZ.Visible)
                                                            If vistos.Last() Then
                                                                o.Btn_ExtraerCorteZ.PerformClick()
                                                                Dim s As Frm_SelcNumCorrelativo = Application.OpenForms.OfType(Of Frm_SelcNumCorrelativo)().Last()
                                                                s.Btn_Aceptar.PerformClick()
                                                                aviso = s.Etiqueta.Text
                                                                s.Btn_Cancelar.PerformClick()
                                                                Application.DoEvents()
                                                                libre = s.IsDisposed AndAlso o.Enabled
                                                            End If
                                                            o.btn_cancelar.PerformClick()
                                                        End Sub)
                     principal.btn_opciones.PerformClick()
                     ConfigPOS.GuardarTxtCorteZ = False
                 End Sub)
        Next
        Assert.Equal({False, True}, vistos)
        Assert.Equal("Debe ingresar el número de Z a Extraer", aviso)
        Assert.True(libre)
    End Sub
End Class
