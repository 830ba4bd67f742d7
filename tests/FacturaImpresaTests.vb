' A paid sale saved with F2 and printed on the register's printer model: ImprimirFiscal
' (Frm_Pago.ImprimirFiscal.vb) sends it to the fiscal printer stand-ins' log, the ticket printer's PDF or the
' report print file, then GuardarFactura saves it with the fiscal number the printer gave.
Public Class FacturaImpresaTests
    Private ReadOnly P As Frm_Main

    Public Sub New()
        Limpiar()
        IniciarImpresoras()
        P = IniciarCaja()
        EnUi(Sub()
                 Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("es-VE")
                 P.Reiniciar()
             End Sub)
    End Sub

    ' The register's printer model (sub-model for the electronic invoice), as Frm_Main.Correlativo sets it.
    Private Shared Sub Modelo(nombre As String, Optional submodelo As String = "")
        ConfigCaja.ModeloImpresora = nombre
        ConfigCaja.SudModeloImpresora = submodelo
        ConfigCaja.PuertoImpresora = If(nombre = "VMAX", RegistroImpresoras & ".puerto", "COM1")
        File.WriteAllText(RegistroImpresoras & ".puerto", "")
    End Sub

    ' A sale of one article paid in cash in Bs and saved with F2, the form answered by the action after
    ' that. Hands back the invoice's number and the fiscal number Frm_Main showed.
    Private Function Vender(Optional despues As Action(Of Frm_Pago) = Nothing, Optional barra As String = "7591234500011", Optional cedula As String = "12345678") As String()
        Dim numero As String() = Nothing
        EnUi(Sub()
                 P.txt_cedula.Text = cedula
                 Invocar(P, "Txt_cedula_KeyDown", P.txt_cedula, New KeyEventArgs(Keys.Enter))
                 P.txt_barra.Text = barra
                 Invocar(P, "Txt_barra_KeyDown", P.txt_barra, New KeyEventArgs(Keys.Enter))
                 numero = {P.Lbl_NroFactura.Text, P.Lbl_NumFactFiscal.Text}
                 Responder(Of Frm_Donaciones)(Sub(d) d.Btn_Cancelar.PerformClick())
                 Responder(Of Frm_Pago)(Sub(f)
                                            f.Btn_Efectivo.PerformClick()
                                            f.Btn_Agregar.PerformClick()
                                            Invocar(f, "Frm_Pago_KeyDown", f, New KeyEventArgs(Keys.F2))
                                            If despues IsNot Nothing Then despues(f)
                                            If Not f.IsDisposed AndAlso f.Visible Then f.Btn_Cancelar.PerformClick()
                                        End Sub)
                 Invocar(P, "Frm_Main_KeyDown", P, New KeyEventArgs(Keys.F6))
                 For Each r In Application.OpenForms.OfType(Of ReportsLaunch)().ToArray() : r.Close() : Next
             End Sub)
        Return numero
    End Function

    Private Shared Function Factura(numero As String) As DataRow
        Return TablaServidor("FacturaHDR").Select($"NumFactura = '{numero}'").SingleOrDefault()
    End Function

    Private Shared Function Moneda(s As Frm_SelectorMonedaFormaLibre) As Boolean
        s.Cbo_Moneda.SelectedValue = "Bs"
        s.Btn_Aceptar.PerformClick()
        Return True
    End Function

    ' One sale per model: the printer's log, the ticket's PDF or the report shows the invoice's line
    ' and number; it is saved with the fiscal number the printer issued or the register's, and a
    ' free-form one with the control number it took.
    <Fact>
    Public Sub LaVentaSeImprimeEnCadaModeloYSeGuarda()
        Dim auto = ConfigPOS.ImprimirDocAuto
        ConfigPOS.ImprimirDocAuto = True
        Try
            For Each caso In {({"Desarrollos PNP", "PNP\tagregarReneglon", "\tPNP\tabrirFactura\t"}), ({"VMAX", "VMAX\tItem", "\tVMAX\tAbrirCF\t"}),
                              ({"AEG", "AEG\tproF", "\tAEG\tendFac\t"}), ({"BemaTech", "BemaTech\tfactura", "\tBemaTech\tfactura\t"}),
                              ({"Ticket", "TOTAL", ""}), ({"PrinterX", "Factura.rpt", ""}), ({"FormaLibre", "FormaLibre_Factura", ""})}
                Limpiar()
                Modelo(caso(0))
                Dim log = Largo(RegistroImpresoras), rep = Largo(ArchivoReportes), momento = PdfsHechos(), control = ""
                Responder(Of Frm_SelcNumCorrelativo)(Sub(c)
                                                         control = c.txt_filtro.Text
                                                         c.Btn_Aceptar.PerformClick()
                                                     End Sub)
                Respuestas.Add(Function(f) TypeOf f Is Frm_SelectorMonedaFormaLibre AndAlso Moneda(CType(f, Frm_SelectorMonedaFormaLibre)))
                Dim numero = Vender()
                Dim salida = If(caso(0) = "Ticket", PdfDesde(momento), Desde(RegistroImpresoras, log) & Desde(ArchivoReportes, rep))
                Dim hdr = Factura(numero(0))
                Assert.True(hdr IsNot Nothing AndAlso salida.Contains("Harina de ma") AndAlso salida.Contains(numero(0)) AndAlso
                            Text.RegularExpressions.Regex.IsMatch(salida, caso(1)), caso(0) & " " & numero(0) & ": " & String.Join("|", Mensajes) & vbLf & salida)
                ' A fiscal printer's own number (its count of invoices, which earlier tests on other ports share
                ' the log with), else the register's.
                If caso(2) = "" Then Assert.Equal(numero(1), hdr("NumTicketFiscal")) Else Assert.Matches("^0*[1-9][0-9]*$", CStr(hdr("NumTicketFiscal")))
                Assert.Equal(If(caso(0) = "FormaLibre", control, ""), hdr("NroControl").ToString())
            Next
        Finally
            ConfigPOS.ImprimirDocAuto = auto
            Modelo("FormaLibre")
        End Try
    End Sub

    ' On AEG, a loyalty discount (customer V26202020's 2 %) on A0006, whose promotion takes 10 % off the
    ' line: after the line's discount the printer gets 2 % on what is left, not 2 % less that discount in Bs.
    <Fact>
    Public Sub ElDescuentoDeFidelizacionEnAEGEsSuPorcentajeTrasElDescuentoDeLinea()
        Try
            Modelo("AEG")
            Dim log = Largo(RegistroImpresoras)
            Vender(barra:="A0006", cedula:="26202020")
            Dim salida = Desde(RegistroImpresoras, log)
            Assert.True(salida.Contains("AEG" & vbTab & "desMoF" & vbTab & "730"), String.Join("|", Mensajes) & vbLf & salida)
            Assert.Contains("AEG" & vbTab & "subToF" & vbTab & "{""cmd"":""subToF"",""data"":3,""valor"":200}", salida)
        Finally
            Modelo("FormaLibre")
        End Try
    End Sub

    ' With dispatch orders on, saving prints the order of each line's dispatch location (the coffee's,
    ' ALM1) on its printer, and its lines and the invoice are marked as dispatched.
    <Fact>
    Public Sub LaOrdenDeDespachoSeImprimeAlGuardar()
        Dim emite = ConfigPOS.EmiteOrdenDespacho, tipo = ConfigPOS.TipoOrdenDespacho
        ConfigPOS.EmiteOrdenDespacho = True
        ConfigPOS.TipoOrdenDespacho = "R"
        Try
            Modelo("PrinterX")
            Dim antes = Largo(ArchivoReportes)
            Dim numero = Vender(barra:="7591234500042")(0)
            Dim hojas = Desde(ArchivoReportes, antes)
            Assert.True(hojas.Contains("Impresora: DESPACHO-VIVERES") AndAlso hojas.Contains("Café molido 500 g") AndAlso hojas.Contains(numero), String.Join("|", Mensajes) & vbLf & hojas)
            Assert.True(CBool(Factura(numero)("ImpresoDespacho")))
            Assert.All(TablaServidor("FacturaLINE").Select($"NumFactura = '{numero}'"), Sub(l) Assert.True(CBool(l("ImpresoDespacho"))))
        Finally
            ConfigPOS.EmiteOrdenDespacho = emite
            ConfigPOS.TipoOrdenDespacho = tipo
            Modelo("FormaLibre")
        End Try
    End Sub

    ' The electronic invoice: NOVUS gives the control number, UNIDIGITAL (after its login) the
    ' document's id; the invoice is saved with it as sent.
    <Fact>
    Public Sub LaFacturaElectronicaSeEnviaYSeGuardaConSuNumero()
        Try
            For Each sub_ In {"NOVUS", "UNIDIGITAL"}
                Limpiar()
                Modelo("Factura Elect", sub_)
                ' Frm_Main signs in to UNIDIGITAL as it resets for that model.
                If sub_ = "UNIDIGITAL" Then EnUi(Sub() FacturaElectronicaUNIDIGITAL.ComprobarLoginUnidital(fechaHoraloginUnidigital))
                Respuestas.Add(Function(f) TypeOf f Is Frm_SelectorMonedaFormaLibre AndAlso Moneda(CType(f, Frm_SelectorMonedaFormaLibre)))
                Responder(Of Frm_SelectorFormatoDigital)(Sub(s) s.Btn_Aceptar.PerformClick())
                Dim numero = Vender()(0)
                Dim hdr = Factura(numero), clave = If(sub_ = "NOVUS", {"NroControl", "NroControl"}, {"StrongId", "strongId"})
                Assert.True(hdr IsNot Nothing AndAlso CBool(hdr("EnviadoFactElect")), sub_ & ": " & String.Join("|", Mensajes))
                Dim doc = TablaServidor("DocumentosElectronicos").Select($"Proveedor = '{sub_}' AND {clave(0)} = '{hdr(clave(1))}'").Single()
                Assert.Contains("Harina de ma", CStr(doc("Documento")))
            Next
        Finally
            Modelo("FormaLibre")
        End Try
    End Sub

    ' A fiscal printer that cannot be opened gives the program's message and saves nothing; the
    ' payment stays on the form, and once the printer answers F2 prints and saves the invoice. A
    ' printer that refuses the invoice (a document left open on it) makes the program ask whether it
    ' printed: on the supervisor's word it is saved without printing again.
    <Fact>
    Public Sub UnaImpresoraQueFallaNoPierdeLaFactura()
        Dim antes As DataRow = Nothing, guardar As Boolean
        Try
            Modelo("Desarrollos PNP")
            ConfigCaja.PuertoImpresora = ""
            Dim numero = Vender(Sub(f)
                                    antes = Factura(P.Lbl_NroFactura.Text)
                                    guardar = f.Btn_guardar.Enabled AndAlso f.Cobros.Tables("LINE").Rows.Count = 1
                                    ConfigCaja.PuertoImpresora = "COM1"
                                    Invocar(f, "Frm_Pago_KeyDown", f, New KeyEventArgs(Keys.F2))
                                End Sub)(0)
            Assert.Equal("Error abriendo puerto:  por favor verifique", Mensajes.Last())
            Assert.True(antes Is Nothing AndAlso guardar)
            Assert.NotNull(Factura(numero))

            Limpiar()
            Modelo("Desarrollos PNP")
            Using w As New Net.WebClient With {.BaseAddress = "http://localhost:7035/api/impresoraPNP/"}
                w.DownloadString("abrirPuerto/COM1")
                w.UploadString("abrirFactura", "{""razon"":""Otro"",""rif"":""V1""}")
                Responder(Of Frm_Autorizacion)(Sub(a)
                                                   a.Txt_con.Text = "9999"
                                                   a.Btn_Aceptar.PerformClick()
                                               End Sub)
                numero = Vender()(0)
                w.DownloadString("abrirPuerto/COM1")
                w.DownloadString("totalizarFactura")
            End Using
            Assert.Contains("¿SE IMPRIMIÒ LA FACTURA CORRECTAMENTE?", Mensajes)
            Assert.NotNull(Factura(numero))
        Finally
            Modelo("FormaLibre")
        End Try
    End Sub

    ' An invoice printed through the Factory HKA library (ImpresionHKA_DotNET) with an item at the
    ' fiscal printer's reduced rate (PorcImp_R, 8 in the seed): the item goes out on the reduced
    ' rate's tax code (a line starting with a double quote), its discount right after it.
    <Fact>
    Public Sub LaFacturaEnLaHKAImprimeElArticuloConLaTasaReducida()
        Dim puerto As String = RegistroImpresoras & ".puerto", impreso As Long = Largo(RegistroImpresoras)
        File.WriteAllText(puerto, "")
        Dim datos As New DataSet, hdr As DataTable = datos.Tables.Add(), lin As DataTable = datos.Tables.Add()
        For Each c In {"NomCliente", "CodCliente", "NumFactura", "Direccion", "NombreVendedorPOS", "NomCaja", "NumTicketFiscal"} : hdr.Columns.Add(c) : Next
        hdr.Rows.Add("Cliente", "V12345678", "A01-00000099", "Caracas", "Cajero", "01", "00000099")
        For Each c In {"CodArticulo", "CodBarra", "Descripcion"} : lin.Columns.Add(c) : Next
        For Each c In {"Cantidad", "Precio", "PorcImpuesto", "MontoDescuento"} : lin.Columns.Add(c, GetType(Decimal)) : Next
        lin.Rows.Add("A0001", "7591234000011", "Harina", 1D, 10D, 16D, 0D)
        lin.Rows.Add("A0009", "7591234000099", "Pan reducido", 2D, 5D, 8D, 1D)
        EnUi(Sub()
                 EVSAZA.My.MyProject.Forms.Frm_Pago.Txt_IGTF.Text = "0"
                 ImpresionHKA_DotNET.AbrirpuertoFHKA(puerto)
                 ImpresionHKA_DotNET.ImprimirFacturaFHKA(datos)
                 ImpresionHKA_DotNET.CerrarpuertoFHKA()
                 EVSAZA.My.MyProject.Forms.Frm_Pago = Nothing
             End Sub)
        Dim comandos As List(Of String) = Desde(RegistroImpresoras, impreso).Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(l) l.Split(vbTab(0)).Last()).ToList()
        Dim linea As Integer = comandos.FindIndex(Function(c) c.StartsWith(Chr(34)) AndAlso c.EndsWith("Pan reducido"))
        Assert.True(linea > 0 AndAlso comandos(linea + 1).StartsWith("GM-*"), String.Join("|", comandos))
    End Sub

    ' The currency selector closed with its X after an earlier sale chose Bs: the invoice keeps the
    ' program's USD, not the earlier sale's choice.
    <Fact>
    Public Sub LaMonedaNoElegidaDejaLaFacturaEnDolares()
        Dim auto = ConfigPOS.ImprimirDocAuto
        ConfigPOS.ImprimirDocAuto = True
        Try
            Modelo("FormaLibre")
            Responder(Of Frm_SelcNumCorrelativo)(Sub(c) c.Btn_Aceptar.PerformClick())
            Respuestas.Add(Function(f) TypeOf f Is Frm_SelectorMonedaFormaLibre AndAlso Moneda(CType(f, Frm_SelectorMonedaFormaLibre)))
            Dim primera = Vender()(0)
            Limpiar()
            Responder(Of Frm_SelcNumCorrelativo)(Sub(c) c.Btn_Aceptar.PerformClick())
            Responder(Of Frm_SelectorMonedaFormaLibre)(Sub(s) s.Close())
            Dim segunda = Vender()(0)
            Assert.Equal("Bs", Factura(primera)("MonedaFE"))
            Assert.Equal("USD", Factura(segunda)?("MonedaFE"))
        Finally
            ConfigPOS.ImprimirDocAuto = auto
            Modelo("FormaLibre")
        End Try
    End Sub
End Class
