' Payment-terminal administration (issue 20): Frm_Opciones (Frm_Main F7) Alt+B opens the register's
' gateway options, MegaSoft's Frm_OpcionesMerchant (and Frm_Cards) or Sitef's Frm_OpcionesSitef and its
' screens, answered by the gateways' stand-in (stubs/Pasarelas) from the operations it keeps. Vouchers
' print on the register's fiscal printer (the VMAX stand-in's log); reports are exported as files.
Imports EVSAZA.Globales
Imports Newtonsoft.Json

Public Class TerminalTests
    Implements IDisposable
    Private Shared ReadOnly Log As String = If(Environment.GetEnvironmentVariable("EVSAZA_PRINTER_LOG"), Path.Combine(Path.GetTempPath(), "evsaza_printer.log"))
    Private ReadOnly P As Frm_Main
    Private ReadOnly Antes() As String

    Public Sub New()
        Limpiar()
        P = IniciarCaja()
        IniciarPasarelas()
        Antes = {ConfigCaja.ModeloImpresora, ConfigCaja.PuertoImpresora, ConfigCaja.TipoImpresoraVoucher}
        ConfigCaja.ModeloImpresora = "VMAX"
        ConfigCaja.PuertoImpresora = Path.Combine(Path.GetTempPath(), "evsaza-vmax")
        If Not File.Exists(ConfigCaja.PuertoImpresora) Then File.WriteAllText(ConfigCaja.PuertoImpresora, "")
        Poner("TipoImpresoraVoucher", "1")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ConfigCaja.ModeloImpresora = Antes(0)
        ConfigCaja.PuertoImpresora = Antes(1)
        Poner("TipoImpresoraVoucher", Antes(2))
        EnUi(Sub() Pasarela(""))
    End Sub

    ' A register setting as its configuration loads it.
    Private Shared Sub Poner(nombre As String, valor As Object)
        GetType(ConfiguracionCaja).GetProperty(nombre).SetValue(ConfigCaja, valor)
    End Sub

    ' The register's gateway ("M" MegaSoft, "S" Sitef, "" none), with the Sitef sign-in Frm_Main's setup makes.
    Private Shared Sub Pasarela(tipo As String)
        Poner("PasarelaPago", tipo <> "")
        Poner("TipoPasarelaPago", tipo)
        stf.CargarConfiguracion()
        If tipo = "S" Then stf.Login()
    End Sub

    ' The next modal form of type T answered by the action, then closed and let go (so that its default
    ' instance is made anew when the program opens it again).
    Private Shared Sub Atender(Of T As Form)(accion As Action(Of T))
        Responder(Of T)(Sub(f)
                            Try
                                accion(f)
                            Catch ex As Exception
                                Mensajes.Add(ex.ToString())
                            End Try
                            If f.Visible Then f.Close()
                            f.Dispose()
                        End Sub)
    End Sub

    ' Frm_Opciones as Frm_Main opens it, Alt+B, and the gateway's options form (T) answered by the keys.
    Private Sub Terminal(Of T As Form)(ParamArray teclas() As Keys)
        Atender(Of T)(Sub(f)
                          For Each k In teclas
                              If f.Visible Then Invocar(f, "Frm_Opciones_KeyDown", f, New KeyEventArgs(k))
                          Next
                      End Sub)
        Atender(Of Frm_Opciones)(Sub(o) Invocar(o, "Frm_Opciones_KeyDown", o, New KeyEventArgs(Keys.Alt Or Keys.B)))
        P.btn_opciones.PerformClick()
    End Sub

    Private Shared Sub Autorizar()
        Atender(Of Frm_Autorizacion)(Sub(a)
                                           a.Txt_con.Text = "9999"
                                           a.Btn_Aceptar.PerformClick()
                                       End Sub)
    End Sub

    ' Sitef's network for the next close or report: Platco.
    Private Shared Sub Platco()
        Atender(Of Frm_TipoSitef)(Sub(t) t.Btn_Platco.PerformClick())
    End Sub

    ' The printer's non-fiscal text since line n of its log.
    Private Shared Function Impreso(Optional n As Integer = 0) As String()
        If Not File.Exists(Log) Then Return {}
        Return File.ReadAllLines(Log).Skip(n).Select(Function(l) l.Split(vbTab(0))).Where(Function(c) c.Length > 3 AndAlso c(2) = "TextoNoFiscal").Select(Function(c) c(3)).ToArray()
    End Function

    Private Shared Function Lineas() As Integer
        Return If(File.Exists(Log), File.ReadAllLines(Log).Length, 0)
    End Function

    Private Shared Function Exportado(nombre As String) As String
        Dim f As String = Path.Combine(Carpeta, "Reportes", "vouchers", nombre)
        Return If(File.Exists(f), File.ReadAllText(f), "")
    End Function

    ' MegaSoft's options: whatever the batch held is closed (F5); two card payments, then pre-close (F4),
    ' the void of the last (F1, with the supervisor), the last approved and last processed vouchers
    ' (F2, F3), the close (F5) and its reprint (F6); and the prepaid card's PIN and balance (Frm_Cards).
    <Fact>
    Public Sub MegaSoftAnulaReimprimeYCierraSuLote()
        Dim desde As Integer = Lineas()
        EnUi(Sub()
                 Pasarela("M")
                 Autorizar()
                 Atender(Of Frm_OpcionesMerchant)(Sub(f)
                                                        Invocar(f, "Frm_Opciones_KeyDown", f, New KeyEventArgs(Keys.F5))
                                                        For Each m In {"12345", "5000"}
                                                            ms.metodo(New Dictionary(Of String, Object) From {{"accion", "tarjeta"}, {"montoTransaccion", m}, {"cedula", "12345678"}})
                                                        Next
                                                        For Each k In {Keys.F4, Keys.F1, Keys.F2, Keys.F3, Keys.F5, Keys.F6}
                                                            Invocar(f, "Frm_Opciones_KeyDown", f, New KeyEventArgs(k))
                                                        Next
                                                    End Sub)
                 Atender(Of Frm_Opciones)(Sub(o) Invocar(o, "Frm_Opciones_KeyDown", o, New KeyEventArgs(Keys.Alt Or Keys.B)))
                 P.btn_opciones.PerformClick()
                 Atender(Of Frm_Cards)(Sub(c)
                                           Invocar(c, "Frm_Cards_KeyDown", c, New KeyEventArgs(Keys.F2))
                                           Invocar(c, "Frm_Cards_KeyDown", c, New KeyEventArgs(Keys.F1))
                                       End Sub)
                 ' F7's button is hidden (its designer's Visible = False, and nothing shows it): its handler is run.
                 Atender(Of Frm_OpcionesMerchant)(Sub(f) Invocar(f, "Btn_OpcionesCards_Click", f, EventArgs.Empty))
                 Atender(Of Frm_Opciones)(Sub(o) Invocar(o, "Frm_Opciones_KeyDown", o, New KeyEventArgs(Keys.Alt Or Keys.B)))
                 P.btn_opciones.PerformClick()
             End Sub)
        Assert.Equal({"CIERRE APROBADO", "PRECIERRE APROBADO", "ANULACION APROBADA", "VOUCHER IMPRESO", "VOUCHER IMPRESO", "CIERRE APROBADO", "ULTIMO CIERRE"}.Select(Function(m) $"Respuesta del merchant: ""{m}""").
                     Concat({"Respuesta del merchant:  ""PIN ASIGNADO""", "Respuesta del merchant: ""SALDO DISPONIBLE: 0.00"""}), Mensajes)
        Dim texto As String = String.Join(vbLf, Impreso(desde))
        ' The pre-close counts both payments; the void takes the last (50,00) off; the close counts the
        ' other, and its reprint is the same.
        Assert.Contains("TRANSACCIONES: 2" & vbLf & "TOTAL: 173.45", texto)
        Assert.Contains("ANULACION", texto)
        Assert.Contains("MONTO: 50.00" & vbLf & "APROBADA", texto)
        Assert.Equal(2, texto.Split({"TRANSACCIONES: 1" & vbLf & "TOTAL: 123.45"}, StringSplitOptions.None).Length - 1)
    End Sub
End Class
