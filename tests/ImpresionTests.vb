' Printing and reprinting: the register's printer model (ConfigCaja) decides where a
' document goes; the printer stand-ins' log, the ticket printer's PDF and the report print file show
' what came out. The documents reprinted here are seeded in semillas/impresion.xml.
Public Class ImpresionTests
    Public Sub New()
        Limpiar()
        IniciarImpresoras()
    End Sub

    ' The register's printer model, switched as Frm_Main.Correlativo sets it; the fiscal printers
    ' driven by a library open their port as a device file.
    Private Shared Sub Modelo(nombre As String)
        ConfigCaja.ModeloImpresora = nombre
        ConfigCaja.PuertoImpresora = If(nombre = "VMAX", RegistroImpresoras & ".puerto", "COM1")
        File.WriteAllText(RegistroImpresoras & ".puerto", "")
    End Sub

    ' Frm_Main's F7 (options), then the given key there, the supervisor authorising what asks for it;
    ' the options close with Escape.
    Private Shared Sub Opcion(principal As Frm_Main, tecla As Keys)
        Responder(Of Frm_Autorizacion)(Sub(a)
                                           a.Txt_con.Text = "9999"
                                           a.Btn_Aceptar.PerformClick()
                                       End Sub)
        Responder(Of Frm_Opciones)(Sub(o)
                                       Invocar(o, "Frm_Opciones_KeyDown", o, New KeyEventArgs(tecla))
                                       Invocar(o, "Frm_Opciones_KeyDown", o, New KeyEventArgs(Keys.Escape))
                                   End Sub)
        ' The options built afresh, with the settings the test has just given (an earlier test's may be kept).
        EnUi(Sub()
                 EVSAZA.My.MyProject.Forms.Frm_Opciones = Nothing
                 Invocar(principal, "Frm_Main_KeyDown", principal, New KeyEventArgs(Keys.F7))
             End Sub)
    End Sub

    ' Reprint (F7 in the options) of the document of a kind that the filter (number or RIF) finds.
    Private Shared Sub Reimprimir(principal As Frm_Main, tipo As String, filtro As String)
        Responder(Of Frm_Reimprimir)(Sub(r)
                                         r.Cbo_TipoDoc.SelectedValue = tipo
                                         r.Txt_Filtro.Text = filtro
                                         r.Btn_Reimprimir.PerformClick()
                                         If Not r.IsDisposed Then r.Btn_Cancelar.PerformClick()
                                     End Sub)
        Opcion(principal, Keys.F7)
    End Sub

    ' The seeded documents reprinted on the ticket printer and the report printers show their own
    ' lines and totals; on a fiscal printer, a number the printer never issued gives the program's
    ' message for that printer.
    <Fact>
    Public Sub LosDocumentosSeReimprimenConSusLineasYTotales()
        Dim principal = IniciarCaja()
        Try
            Dim antes = Largo(ArchivoReportes), momento = PdfsHechos()
            Modelo("Ticket")
            ConfigTickera.ImprimirCodigoBarra = True
            ConfigTickera.ContenidoCodigoBarra = "{0}"
            Reimprimir(principal, "FACT", "09000090")
            Dim ticket = PdfDesde(momento)
            ConfigTickera.ImprimirCodigoBarra = False
            Assert.Contains("[imágenes: 1]", ticket)
            Modelo("PrinterX")
            Reimprimir(principal, "FACT", "09000090")
            Reimprimir(principal, "NC", "00000904")
            Reimprimir(principal, "NE", "00000903")
            Modelo("FormaLibre")
            Reimprimir(principal, "ND", "00000902")
            Dim reportes = Desde(ArchivoReportes, antes) ' amounts in the locale the earlier tests set (es-VE or invariant)
            Assert.True(ticket.Contains("Harina de maíz") AndAlso Text.RegularExpressions.Regex.IsMatch(ticket, "TOTAL +Bs 249[.,]81"), String.Join("|", Mensajes) & vbLf & ticket)
            For Each esperado In {"Factura.rpt", "Documento = COPIA", "Aceite vegetal 1 l", "249.81", "NotaCredito.rpt", "50.81",
                                  "OrdenDeEntrega.rpt", "Arroz blanco 1 kg", "FormaLibre_NotaDebito", "Flete a domicilio", "11.60"}
                Assert.True(reportes.Replace(",", ".").Contains(esperado), esperado & " / " & String.Join("|", Mensajes) & vbLf & reportes)
            Next

            For Each caso In {({"Desarrollos PNP", "Error Remprimiendo documento fiscal"}), ({"VMAX", "Error Reimprimiendo factura fiscal"}),
                              ({"AEG", "Error Reimprimiendo factura fiscal"}), ({"BemaTech", "Error imprimiendo copia Doc. fiscal. Error: Documento no encontrado"})}
                Limpiar()
                Modelo(caso(0))
                Reimprimir(principal, "FACT", "09000090")
                Assert.True(Mensajes.Any(Function(m) m.StartsWith(caso(1))), caso(0) & ": " & String.Join("|", Mensajes))
            Next
        Finally
            EnUi(Sub() principal.Correlativo())
        End Try
    End Sub

    ' The invoice reprinted on the ticket printer gives its comment lines its total in USD (the Bs
    ' total over the rate: 249,81 / 36,50) and, with a first address cut under 40, prints the rest of
    ' the address ("Calle 5, Caracas" cut after 10) on a second line.
    <Fact>
    Public Sub LaFacturaReimpresaEnTicketDaSuTotalEnDolaresYSuDireccionEntera()
        Dim principal = IniciarCaja()
        Dim comentario = ConfigTickera.PrinterCommentLineHDR1, corte = ConfigTickera.PrinterLongDirection1
        Try
            Dim momento = PdfsHechos()
            Modelo("Ticket")
            ConfigTickera.PrinterCommentLineHDR1 = "USD {8:0.00}" ' DT_ComentariosImpresora's TotalDocUSD
            ConfigTickera.PrinterLongDirection1 = 10
            Reimprimir(principal, "FACT", "09000090")
            Dim ticket = PdfDesde(momento)
            Assert.True(Text.RegularExpressions.Regex.IsMatch(ticket, "USD 6[.,]84") AndAlso Text.RegularExpressions.Regex.IsMatch(ticket, "(?m)^ *aracas *$"), String.Join("|", Mensajes) & vbLf & ticket)
        Finally
            ConfigTickera.PrinterCommentLineHDR1 = comentario
            ConfigTickera.PrinterLongDirection1 = corte
            EnUi(Sub() principal.Correlativo())
        End Try
    End Sub

    ' A dispatch order printed on the ticket printer (Frm_Pago's ImprimirOrdenDespachoTickera, as
    ' a sale with TipoOrdenDespacho "T" prints it) wraps a 70-character description after 30 and 60
    ' characters: each part prints once.
    <Fact>
    Public Sub LaOrdenDeDespachoEnTicketNoRepiteLaDescripcion()
        IniciarCaja()
        Dim datos As New DataSet()
        Dim hdr = datos.Tables.Add("HDR"), linea = datos.Tables.Add("LINE")
        For Each c In {"NumFactura", "CodCliente", "NomCliente", "Direccion", "CodigoVendedorSAP"}
            hdr.Columns.Add(c)
        Next
        hdr.Columns.Add("FechaFactura", GetType(Date))
        hdr.Rows.Add("A01-00000099", "V12345678", "Pedro González", "Calle 5, Caracas", "V01", Today)
        For Each c In {"CodigoAlmacen", "CodArticulo", "CodBarra", "Descripcion"}
            linea.Columns.Add(c)
        Next
        linea.Columns.Add("Cantidad", GetType(Decimal))
        linea.Rows.Add("ALM1", "A0001", "7591234500011", String.Concat(Enumerable.Range(1, 7).Select(Function(k) $"PARTE{k}----")), 1D)
        Dim momento = PdfsHechos()
        EnUi(Sub()
                 Using pago As New Frm_Pago
                     pago.ImprimirOrdenDespachoTickera(datos)
                 End Using
             End Sub)
        Dim ticket = PdfDesde(momento)
        Assert.True(ticket.Contains("PARTE4") AndAlso Split(ticket, "PARTE7").Length = 2, String.Join("|", Mensajes) & vbLf & ticket)
    End Sub

    ' A collection receipt (Alt+E in the options) reprints its report with its own invoices.
    <Fact>
    Public Sub ElReciboDeCobroSeReimprime()
        Dim principal = IniciarCaja(), antes = Largo(ArchivoReportes)
        Responder(Of Frm_ReimprimirReciboCobro)(Sub(r)
                                                    r.txt_filtro.Text = "RC01-000090"
                                                    r.Btn_guardar.PerformClick()
                                                    If Not r.IsDisposed Then r.Btn_Cancelar.PerformClick()
                                                End Sub)
        Opcion(principal, Keys.Alt Or Keys.E)
        Dim reporte = Desde(ArchivoReportes, antes)
        Assert.True(reporte.Contains("ReciboCobro.rpt") AndAlso reporte.Contains("RC01-000090") AndAlso reporte.Contains("09000090"), String.Join("|", Mensajes) & vbLf & reporte)
    End Sub

    ' A dispatch order (Alt+C in the options) is reprinted once per location, each on its location's
    ' printer, and its lines end up printed again.
    <Fact>
    Public Sub LaOrdenDeDespachoSeReimprimePorUbicacion()
        Dim principal = IniciarCaja()
        Dim emite = ConfigPOS.EmiteOrdenDespacho
        ConfigPOS.EmiteOrdenDespacho = True
        Try
            Dim antes = Largo(ArchivoReportes)
            Responder(Of Frm_Reimprimir_despacho)(Sub(d)
                                                      d.txt_filtro.Text = "A01-00000090"
                                                      d.Btn_guardar.PerformClick()
                                                      d.Btn_Cancelar.PerformClick()
                                                  End Sub)
            Opcion(principal, Keys.Alt Or Keys.C)
            Dim hojas = Desde(ArchivoReportes, antes)
            Assert.Contains(Mensajes, Function(m) m.Contains("ubicacion ALM1"))
            Assert.Contains(Mensajes, Function(m) m.Contains("ubicacion ALM2"))
            Assert.True(hojas.Contains("Impresora: DESPACHO-VIVERES") AndAlso hojas.Contains("Harina de maíz 1 kg") AndAlso
                        hojas.Contains("Impresora: DESPACHO-ACEITES") AndAlso hojas.Contains("Aceite vegetal 1 l"), String.Join("|", Mensajes) & vbLf & hojas)
            Assert.All(TablaServidor("FacturaLINE").Select("NumFactura = 'A01-00000090'"), Sub(l) Assert.True(CBool(l("ImpresoDespacho"))))
        Finally
            ConfigPOS.EmiteOrdenDespacho = emite
        End Try
    End Sub

    ' An invoice whose dispatch orders are pending at two locations (A01-00000091, 090's copy with
    ' neither order printed): reprinting prints both sheets in one go, and both locations' lines and
    ' the invoice end up printed.
    <Fact>
    Public Sub LaOrdenDeDespachoDeDosUbicacionesMarcaTodasSusLineas()
        CambiarServidor(Sub(ds)
                            For Each t In {"FacturaHDR", "FacturaLINE"}
                                For Each r As DataRow In ds.Tables(t).Select("NumFactura = 'A01-00000090'")
                                    Dim c As DataRow = ds.Tables(t).NewRow()
                                    c.ItemArray = r.ItemArray
                                    c("NumFactura") = "A01-00000091" : c("ImpresoDespacho") = False
                                    ds.Tables(t).Rows.Add(c)
                                Next
                            Next
                        End Sub)
        Dim principal = IniciarCaja()
        Dim emite = ConfigPOS.EmiteOrdenDespacho
        ConfigPOS.EmiteOrdenDespacho = True
        Try
            Dim antes = Largo(ArchivoReportes)
            Responder(Of Frm_Reimprimir_despacho)(Sub(d)
                                                      d.txt_filtro.Text = "A01-00000091"
                                                      d.Btn_guardar.PerformClick()
                                                      d.Btn_Cancelar.PerformClick()
                                                  End Sub)
            Opcion(principal, Keys.Alt Or Keys.C)
            Dim hojas = Desde(ArchivoReportes, antes)
            Assert.True(hojas.Contains("Harina de maíz 1 kg") AndAlso hojas.Contains("Aceite vegetal 1 l"), String.Join("|", Mensajes) & vbLf & hojas)
            Assert.All(TablaServidor("FacturaLINE").Select("NumFactura = 'A01-00000091'"), Sub(l) Assert.True(CBool(l("ImpresoDespacho")), CStr(l("Ubicacion"))))
            Assert.True(CBool(TablaServidor("FacturaHDR").Select("NumFactura = 'A01-00000091'").Single()("ImpresoDespacho")))
        Finally
            ConfigPOS.EmiteOrdenDespacho = emite
        End Try
    End Sub

    ' The register's voucher printer (Cajas.ImpresoraVoucher, which only CargarConfig sets).
    Private Shared Sub Voucher(tipo As String)
        GetType(ConfiguracionCaja).GetProperty("TipoImpresoraVoucher").SetValue(ConfigCaja, tipo)
    End Sub

    ' A card voucher and a donation ticket go to the register's voucher printer: the fiscal printer of
    ' each model (its non-fiscal document) or the ticket printer.
    <Fact>
    Public Sub ElVoucherYElTicketDeDonacionSeImprimenEnLaImpresoraDeVouchers()
        IniciarCaja()
        Dim anterior = ConfigCaja.TipoImpresoraVoucher
        Try
            Voucher("Fiscal")
            For Each m In {"Desarrollos PNP", "VMAX", "AEG", "BemaTech"}
                Dim antes = Largo(RegistroImpresoras)
                Modelo(m)
                EnUi(Sub()
                         ImprimirVoucherSitef("APROBADA" & vbCrLf & "REF 123456")
                         ImprimirTicketDonacion(5D)
                     End Sub)
                Dim log = Desde(RegistroImpresoras, antes)
                Assert.True(log.Contains("SITEF") AndAlso log.Contains("REF 123456") AndAlso log.Contains("Monto Donacion"), m & ": " & String.Join("|", Mensajes) & vbLf & log)
            Next
            Voucher("Ticket")
            Dim momento = PdfsHechos()
            EnUi(Sub() ImprimirVoucherSitef("APROBADA" & vbCrLf & "REF 654321"))
            Assert.Contains("REF 654321", PdfDesde(momento))
        Finally
            Voucher(anterior)
            Modelo("FormaLibre")
        End Try
    End Sub

    ' A document printed on the ticket printer (Frm_PrintDocTicket, as the forms show it) from its
    ' header and line: a row each for the data set's tables, with the columns given.
    Private Shared Sub Ticket(caso As String, datos As DataSet, hdr As Object(), linea As Object())
        For Each t In {({"HDR", hdr}), ({"LINE", linea})}
            Dim fila As DataRow = datos.Tables(CStr(t(0))).NewRow(), valores As Object() = t(1)
            For k = 0 To valores.Length - 1 Step 2
                fila(CStr(valores(k))) = valores(k + 1)
            Next
            datos.Tables(CStr(t(0))).Rows.Add(fila)
        Next
        EnUi(Sub() Call New Frm_PrintDocTicket With {.DatosImpresion = datos, .Caso = caso}.ShowDialog())
    End Sub

    ' A quote and an invoice (on its ticket and on the copy's) whose USD rate is zero can't be drawn
    ' (their total in USD divides by it): the cashier is told each ticket was not printed.
    <Fact>
    Public Sub LaCotizacionQueNoSePuedeDibujarLoDice()
        Dim principal = IniciarCaja()
        AceptarCajas()
        Dim hdr As Object() = {"NumTicketFiscal", "CT01-00000099", "FechaFactura", Today, "Total", 100D, "TotalRetenciones", 0D, "TasaUSD", 0D, "Comentario", ""}
        Dim linea As Object() = {"CodArticulo", "A0001", "Cantidad", 1D, "ArtMedible", False, "CodCombo", ""}
        Ticket("Cotizacion", Globales.Ws.GetCotizacionLineYHdrNumfactura("", "", ""), hdr, linea)
        For Each caso In {"Factura", "ReImp_Factura"}
            Ticket(caso, principal.DatosFactura.Clone(), hdr, linea)
        Next
        Assert.Equal(3, Mensajes.Where(Function(m) m.StartsWith("Error al imprimir")).Count())
    End Sub

    ' A credit note (on its ticket and on the return note's) and a dispatch order without their date
    ' can't be drawn: the cashier is told each ticket was not printed.
    <Fact>
    Public Sub LaNotaDeCreditoSinFechaLoDice()
        Dim principal = IniciarCaja()
        AceptarCajas()
        For Each caso In {"NotaCredito", "NotaDevolucion"}
            Ticket(caso, Globales.Ws.GetTablasNCreditoByCodigo("", ""),
                   {"NumTicketFiscal", "DE-00000099", "TotalUsd", 10D, "TotalRetenciones", 0D, "TasaUSDFact", 36.5D, "Direccion", ""},
                   {"CodArticulo", "A0001", "Cantidad", 1D, "ArtMedible", False, "CodCombo", ""})
        Next
        Ticket("Orden_De_Despacho", principal.DatosFactura.Clone(), {"NumFactura", "A01-00000099", "Direccion", ""}, {"CodArticulo", "A0001", "Cantidad", 1D})
        Assert.Equal(3, Mensajes.Where(Function(m) m.StartsWith("Error al imprimir")).Count())
    End Sub

    ' A ticket sent to a printer the register doesn't have: the cashier is told, and the printing
    ' window closes, so the job that printed it goes on.
    <Fact>
    Public Sub ElTicketSinImpresoraLoDiceYSeCierra()
        IniciarCaja()
        AceptarCajas()
        Dim impresora = ConfigTickera.ImpresoraFactura
        ConfigTickera.ImpresoraFactura = "NO-EXISTE"
        Try
            Ticket("Cotizacion", Globales.Ws.GetCotizacionLineYHdrNumfactura("", "", ""), {}, {})
        Finally
            ConfigTickera.ImpresoraFactura = impresora
        End Try
        Assert.Contains(Mensajes, Function(m) m.StartsWith("Error: "))
    End Sub
End Class
