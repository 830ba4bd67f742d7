' Payment-terminal administration: Frm_Opciones (Frm_Main F7) Alt+B opens the register's
' gateway options, MegaSoft's Frm_OpcionesMerchant (and Frm_Cards) or Sitef's Frm_OpcionesSitef and its
' screens, answered by the gateways' stand-in (stubs/Pasarelas) from the operations it keeps. Vouchers
' print on the register's fiscal printer (the VMAX stand-in's log); reports are exported as files.
Imports EVSAZA.Globales
Imports Newtonsoft.Json

Public Class TerminalTests
    Implements IDisposable
    Private ReadOnly P As Frm_Main
    Private ReadOnly Antes() As String

    Public Sub New()
        Limpiar()
        P = IniciarCaja()
        IniciarPasarelas()
        EnUi(Sub() Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("es-VE"))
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

    ' Frm_Opciones as Frm_Main opens it, Alt+B, and the gateway's options form (T) answered by the action.
    Private Sub Terminal(Of T As Form)(accion As Action(Of T))
        Atender(accion)
        Atender(Of Frm_Opciones)(Sub(o) Tecla(o, Keys.Alt Or Keys.B))
        P.btn_opciones.PerformClick()
    End Sub

    ' ... by the keys pressed on it, while it stays open.
    Private Sub Terminal(Of T As Form)(ParamArray teclas() As Keys)
        Terminal(Of T)(Sub(f)
                           For Each k In teclas.TakeWhile(Function(x) f.Visible)
                               Tecla(f, k)
                           Next
                       End Sub)
    End Sub

    Private Shared Sub Tecla(f As Form, k As Keys)
        Invocar(f, "Frm_Opciones_KeyDown", f, New KeyEventArgs(k))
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
        If Not File.Exists(RegistroImpresoras) Then Return {}
        Return File.ReadAllLines(RegistroImpresoras).Skip(n).Select(Function(l) l.Split(vbTab(0))).Where(Function(c) c.Length > 3 AndAlso c(2) = "TextoNoFiscal").Select(Function(c) c(3)).ToArray()
    End Function

    Private Shared Function Lineas() As Integer
        Return If(File.Exists(RegistroImpresoras), File.ReadAllLines(RegistroImpresoras).Length, 0)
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
                 Terminal(Of Frm_OpcionesMerchant)(Sub(f)
                                                         Tecla(f, Keys.F5)
                                                         For Each m In {"12345", "5000"}
                                                             ms.metodo(New Dictionary(Of String, Object) From {{"accion", "tarjeta"}, {"montoTransaccion", m}, {"cedula", "12345678"}})
                                                         Next
                                                         For Each k In {Keys.F4, Keys.F1, Keys.F2, Keys.F3, Keys.F5, Keys.F6}
                                                             Tecla(f, k)
                                                         Next
                                                     End Sub)
                 Atender(Of Frm_Cards)(Sub(c)
                                           Invocar(c, "Frm_Cards_KeyDown", c, New KeyEventArgs(Keys.F2))
                                           Invocar(c, "Frm_Cards_KeyDown", c, New KeyEventArgs(Keys.F1))
                                       End Sub)
                 ' F7's button is hidden (its designer's Visible = False, and nothing shows it): its handler is run.
                 Terminal(Of Frm_OpcionesMerchant)(Sub(f) Invocar(f, "Btn_OpcionesCards_Click", f, EventArgs.Empty))
             End Sub)
        Assert.Equal({"CIERRE APROBADO", "PRECIERRE APROBADO", "ANULACION APROBADA", "VOUCHER IMPRESO", "VOUCHER IMPRESO", "CIERRE APROBADO", "ULTIMO CIERRE"}.Select(Function(m) $"Respuesta del merchant: ""{m}""").
                     Concat({"Respuesta del merchant:  ""PIN ASIGNADO""", "Respuesta del merchant: ""SALDO DISPONIBLE: 0.00"""}), Mensajes)
        Dim texto As String = String.Join(vbLf, Impreso(desde))
        ' The pre-close counts both payments; the void takes the last (50,00) off; the close counts the
        ' other, and its reprint is the same.
        Assert.Contains("TRANSACCIONES: 2" & vbLf & "TOTAL: 173.45", texto)
        Assert.Matches("ANULACION\n.*\n.*\nMONTO: 50.00", texto)
        Assert.Equal(2, texto.Split({"TRANSACCIONES: 1" & vbLf & "TOTAL: 123.45"}, StringSplitOptions.None).Length - 1)
    End Sub

    ' A card payment on Sitef's card service as Frm_TarjetaSitef makes it; hands back its reply.
    Private Shared Function Venta(monto As String) As Newtonsoft.Json.Linq.JObject
        Return stf.MetodoTarjeta("ventaTransaccion", JsonConvert.SerializeObject(New Dictionary(Of String, Object) From {{"monto", monto}, {"tarjeta", "1"}, {"cedula", "12345678"}, {"tipo", "1"}}))
    End Function

    ' Sitef's options: whatever the card batch held is closed (F7, forced); two card payments, a transfer
    ' and a Zelle payment; the second card payment voided (F1, Frm_AnularTransaccionSitef, with the
    ' supervisor); the detailed report (F6) and the close (F8) count the first; the last voucher and last
    ' three (F2, F3); the closed batch's report (F9) in PDF; the electronic payments (F4, Frm_ReporteSitef)
    ' in PDF and their bank's close in Excel; the Zelle history (F10) in PDF; each report left with Esc.
    <Fact>
    Public Sub SitefAnulaReportaYCierraSusLotes()
        Dim desde As Integer = Lineas(), clave As String = Now.ToString("HHmmssfff"), lote As String = "", anulada As String = ""
        Dim vouchers As String = Path.Combine(Carpeta, "Reportes", "vouchers")
        If Directory.Exists(vouchers) Then Directory.Delete(vouchers, True)
        EnUi(Sub()
                 Pasarela("S")
                 Platco()
                 Terminal(Of Frm_OpcionesSitef)(Keys.F7)
                 lote = Venta("80.00")("Lote").ToString()
                 anulada = Venta("30.00")("NrOperac").ToString()
                 stf.MetodoPagoElectronico("Auth/getTrfSitef", JsonConvert.SerializeObject(New Dictionary(Of String, Object) From {{"amount", "40.00"}, {"paymentreference", "T" & clave}, {"receivingbank", 105}}))
                 stf.MetodoPagoElectronico("Auth/getZelleSitef", JsonConvert.SerializeObject(New Dictionary(Of String, Object) From {{"amount", "15.00"}, {"authorizationcode", "Z" & clave}, {"destinationbank", "0105"}, {"sequentialnumber", "1-01-" & clave}}))
                 Autorizar()
                 Atender(Of Frm_AnularTransaccionSitef)(Sub(a)
                                                              a.Txt_Referencia.Text = anulada
                                                              a.Txt_monto.Text = "30"
                                                              a.Btn_procesar.PerformClick()
                                                          End Sub)
                 Terminal(Of Frm_OpcionesSitef)(Keys.F1)
                 For Each k In {Keys.F6, Keys.F8, Keys.F2, Keys.F3}
                     If k = Keys.F6 OrElse k = Keys.F8 Then Platco()
                     Terminal(Of Frm_OpcionesSitef)(k)
                 Next
                 Atender(Of Frm_ExportarSitef)(Sub(x) x.Btn_Pdf.PerformClick())
                 Atender(Of Frm_ConsultaLoteSitef)(Sub(c)
                                                         c.Txt_Lote.Text = lote
                                                         c.Btn_Aceptar.PerformClick()
                                                     End Sub)
                 Terminal(Of Frm_OpcionesSitef)(Keys.F9)
                 Atender(Of Frm_ExportarSitef)(Sub(x) x.Btn_Excel.PerformClick())
                 Atender(Of Frm_ReporteSitef)(Sub(r)
                                                  Invocar(r, "Frm_ReporteSitef_KeyDown", r, New KeyEventArgs(Keys.F3))
                                                  r.Cbo_Banco.SelectedValue = "0105"
                                                  Invocar(r, "Frm_ReporteSitef_KeyDown", r, New KeyEventArgs(Keys.F5))
                                                  Invocar(r, "Frm_ReporteSitef_KeyDown", r, New KeyEventArgs(Keys.Escape))
                                              End Sub)
                 Terminal(Of Frm_OpcionesSitef)(Keys.F4)
                 Atender(Of Frm_ReporteZelleSitef)(Sub(z)
                                                         Invocar(z, "Frm_ReporteZelleSitef_KeyDown", z, New KeyEventArgs(Keys.F3))
                                                         Invocar(z, "Frm_ReporteZelleSitef_KeyDown", z, New KeyEventArgs(Keys.Escape))
                                                     End Sub)
                 Terminal(Of Frm_OpcionesSitef)(Keys.F10)
             End Sub)
        Dim texto As String = String.Join(vbLf, Impreso(desde)), hoy As String = Today.ToString("yyyyMMdd")
        Assert.False(Mensajes.Any(Function(m) Not m.StartsWith("¿Seguro") AndAlso m <> "Reporte generado satisfactoriamente" AndAlso m <> "Cierre ejecutado satisfactoriamente"), String.Join("|", Mensajes))
        Assert.Contains("ANULACION" & vbLf, texto)
        Assert.Contains("REPORTE DETALLADO", texto)
        ' The close (F8), and again as the last voucher (F2) and among the last three (F3).
        Assert.Equal(3, texto.Split({"CIERRE DE LOTE"}, StringSplitOptions.None).Length - 1)
        Assert.Contains("TRANSACCIONES: 1" & vbLf & "TOTAL: 80.00", texto)
        Assert.Matches($"\tANULADA\t.*\t30\t{anulada}", Exportado($"Lote_{lote}_{hoy}.pdf"))
        Assert.Contains("T" & clave, Exportado($"MovimientosSitef {hoy}.pdf"))
        Assert.Matches("\n0105\t\d+\t[1-9]", Exportado($"CierreSitef {hoy}.xls"))
        Assert.Contains("Z" & clave, Exportado($"MovimientosZelleSitef {hoy}.pdf"))
        Assert.Equal(4, Mensajes.Where(Function(m) m = "Reporte generado satisfactoriamente").Count())
    End Sub

    ' The gateways' refusals, in the program's own messages: MegaSoft's void with its batch just closed;
    ' Sitef's close of an empty batch (after a forced one), a void without its reference and of a
    ' reference the open batch doesn't hold, a batch query with no number and of a batch that holds
    ' nothing, and the electronic payments' close with no bank chosen.
    <Fact>
    Public Sub LasPasarelasRechazanConLosMensajesDelPrograma()
        EnUi(Sub()
                 Pasarela("M")
                 Autorizar()
                 Terminal(Of Frm_OpcionesMerchant)(Keys.F5, Keys.F1)
                 Pasarela("S")
                 Platco()
                 Terminal(Of Frm_OpcionesSitef)(Keys.F7)
                 Platco()
                 Terminal(Of Frm_OpcionesSitef)(Keys.F8)
                 Autorizar()
                 Atender(Of Frm_AnularTransaccionSitef)(Sub(a)
                                                              a.Txt_monto.Text = "30"
                                                              a.Btn_procesar.PerformClick()
                                                              a.Txt_Referencia.Text = "99999999"
                                                              a.Btn_procesar.PerformClick()
                                                          End Sub)
                 Terminal(Of Frm_OpcionesSitef)(Keys.F1)
                 Atender(Of Frm_ConsultaLoteSitef)(Sub(c)
                                                         c.Btn_Aceptar.PerformClick()
                                                         c.Txt_Lote.Text = "9999"
                                                         c.Btn_Aceptar.PerformClick()
                                                     End Sub)
                 Terminal(Of Frm_OpcionesSitef)(Keys.F9)
                 Atender(Of Frm_ReporteSitef)(Sub(r) Invocar(r, "Frm_ReporteSitef_KeyDown", r, New KeyEventArgs(Keys.F5)))
                 Terminal(Of Frm_OpcionesSitef)(Keys.F4)
             End Sub)
        Dim sitef As String = "No se ha obtenido una respuesta satisfactoria de la API de Sitef." & vbCrLf & "Respuesta: "
        Assert.Equal({"Respuesta del merchant: ""CIERRE APROBADO""", "Respuesta del merchant: ""NO HAY TRANSACCIONES POR ANULAR""",
                      sitef & "NO HAY TRANSACCIONES PENDIENTES POR CERRAR", "Debe ingresar el número de referencia", sitef & "TRANSACCION NO ENCONTRADA EN EL LOTE ABIERTO",
                      "Debe ingresar un número de lote para realizar la consulta.", sitef & "LOTE 9999 SIN TRANSACCIONES", "Debe seleccionar un Banco para ejecutar el cierre"}, Mensajes)
    End Sub
End Class
