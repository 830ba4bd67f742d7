' Stand-in for the printers the program reaches over HTTP on this machine: the Desarrollos PNP helper
' service (http://localhost:7035/api/impresoraPNP/, ImpresionPNP), the BemaTech helper service
' (http://localhost:7037/api/impresoraBematech/, ImpresionBemaTech) and the AEG fiscal printer's
' network address (POST /cmdoJson on port 7038, the address the register's IpImpresoraFiscal names,
' ImpresionAEG). No printer is driven: every command that prints is appended to the printer log (a line:
' time, printer, command, data as JSON; an AEG command with a "valor", the subtotal's, whole) and each printer answers from the state those commands built
' (document open, counters of invoices, credit and debit notes, non-fiscal documents, X and Z reports,
' each document's commands, which a reprint logs again as its "copia").
' At start the log's earlier lines are replayed, so counters survive a restart as a printer keeps them.
' PNP and BemaTech answer {"Success","mensaje"}; a command out of sequence (port closed, no document
' open, one already open, a number never issued) fails with the reason in mensaje. PNP "status/x"
' answers "OK" and keeps for "ultimo" the line the callers read: 0 query, 1 printer status, 2 fiscal
' status, 3 error "00", 4 Z reports, 5 X reports, 6 non-fiscal documents, 7 last credit note, 8 last
' debit note, 9 last invoice; "comando" "º|1|n" / "º|2|n" reprints invoice / credit note n. BemaTech
' takes a whole document in one request and answers its number (invoices and credit notes share one
' counter), which "reimprimir" takes back. AEG answers one {"cmd","code"} a command (0 done, 5 unknown,
' 17 out of sequence, 48 no such document to reprint); "end*" gives the document's number in dataD,
' "StaInf" gives dataD (status 1 idle, 2/3/4 invoice/credit/debit note open, 6 non-fiscal; last numbers)
' or dataS (serial).
' Setting: EVSAZA_PRINTER_LOG = log file (default <temp>/evsaza_printer.log).
Imports System.Net
Imports System.Threading
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Module ImpresorasLocales
    Private ReadOnly Log As String = If(Environment.GetEnvironmentVariable("EVSAZA_PRINTER_LOG"), Path.Combine(Path.GetTempPath(), "evsaza_printer.log"))
    Private ReadOnly Impresoras As New Dictionary(Of String, Impresora) From {{"PNP", New Impresora}, {"BemaTech", New Impresora}, {"AEG", New Impresora}}
    ' Queries and port handling print nothing and are not logged.
    Private ReadOnly Consultas As String() = {"health", "abrirPuerto", "cerrarPuerto", "status", "ultimo", "numeroReducciones", "numeroSerie", "StaInf"}

    ' One printer. Doc: "" none, "F" invoice, "NC", "ND", "DNF" non-fiscal document. Actual holds the
    ' commands of the open document; Copias each document's, by kind and number, which a reprint copies.
    Private Class Impresora
        Public Abierta As Boolean, Doc As String = "", Ultimo As String = "", Copia As String
        Public ReadOnly Cuenta As New Dictionary(Of String, Integer) From {{"F", 0}, {"NC", 0}, {"ND", 0}, {"DNF", 0}, {"X", 0}, {"Z", 0}}
        Public ReadOnly Actual As New List(Of String), Copias As New Dictionary(Of String, String)

        Public Sub Abrir(k As String)
            Exigir(Doc = "", "Hay un documento abierto")
            Doc = k
            Actual.RemoveRange(0, Actual.Count - 1)
        End Sub

        ' Closes the open document, of one of the kinds given, and answers its number.
        Public Function Cerrar(ParamArray k() As String) As String
            Exigir(k.Contains(Doc), "No hay documento abierto")
            Cuenta(Doc) += 1
            Cerrar = Cuenta(Doc).ToString("D8")
            Copias(Doc & Cuenta(Doc)) = String.Join(" | ", Actual)
            Doc = ""
        End Function

        Public Sub Reimprimir(k As String, numero As String)
            Dim n As Integer
            If Not Integer.TryParse(numero, n) OrElse n < 1 OrElse n > Cuenta(k) Then Throw New ArgumentException("Documento no encontrado: " & numero)
            Copia = If(Copias.ContainsKey(k & n), Copias(k & n), "")
        End Sub
    End Class

    Private Sub Exigir(condicion As Boolean, motivo As String)
        If Not condicion Then Throw New InvalidOperationException(motivo)
    End Sub

    Sub Main()
        If File.Exists(Log) Then
            For Each l In File.ReadAllLines(Log)
                Dim c = l.Split({vbTab(0)}, 4)
                If c.Length = 4 AndAlso Impresoras.ContainsKey(c(1)) Then
                    Impresoras(c(1)).Abierta = True
                    Try
                        Ejecutar(c(1), c(2), JToken.Parse(c(3)), False)
                    Catch
                    End Try
                End If
            Next
            For Each i In Impresoras.Values : i.Abierta = False : Next
        End If
        For Each puerto In {7035, 7037, 7038}
            Try
                Dim l As New HttpListener
                l.Prefixes.Add($"http://localhost:{puerto}/")
                l.Prefixes.Add($"http://127.0.0.1:{puerto}/")
                l.Start()
                Dim hilo As New Thread(Sub() Escuchar(l)) With {.IsBackground = True}
                hilo.Start()
            Catch ex As Exception
                Console.Error.WriteLine("No se pudo escuchar en el puerto " & puerto & ": " & ex.Message)
            End Try
        Next
        Console.WriteLine("PNP en 7035, BemaTech en 7037, AEG en 7038; registro " & Log)
        Thread.Sleep(Timeout.Infinite)
    End Sub

    Private Sub Escuchar(l As HttpListener)
        Do
            Dim ctx = l.GetContext()
            Dim texto As String
            Try
                Dim cuerpo = New StreamReader(ctx.Request.InputStream, Text.Encoding.UTF8).ReadToEnd()
                ' /api/impresoraXXX/accion[/argumento], or the AEG printer's /cmdoJson
                Dim partes = ctx.Request.Url.AbsolutePath.Split({"/"c}, StringSplitOptions.RemoveEmptyEntries)
                SyncLock Impresoras
                    If ctx.Request.Url.Port = 7038 Then
                        texto = New JArray(JArray.Parse(cuerpo).Select(Function(c) Aeg(c("cmd").ToString(), If(c("valor") Is Nothing, c("data"), c)))).ToString(Formatting.None)
                    Else
                        Dim r As New JObject From {{"Success", True}, {"mensaje", "OK"}}
                        Try
                            r("mensaje") = Ejecutar(If(ctx.Request.Url.Port = 7035, "PNP", "BemaTech"), partes(2), If(cuerpo = "", New JValue(If(partes.Length > 3, partes(3), "")), JToken.Parse(cuerpo)))
                        Catch ex As Exception
                            r("Success") = False : r("mensaje") = ex.Message
                        End Try
                        texto = r.ToString(Formatting.None)
                    End If
                End SyncLock
            Catch ex As Exception
                ctx.Response.StatusCode = 400 : texto = ex.Message
            End Try
            Dim b = Text.Encoding.UTF8.GetBytes(texto)
            ctx.Response.ContentType = "application/json; charset=utf-8"
            ctx.Response.OutputStream.Write(b, 0, b.Length)
            ctx.Response.Close()
        Loop
    End Sub

    ' An AEG command's answer; what it prints is logged.
    Private Function Aeg(c As String, d As JToken) As JObject
        Dim r As New JObject From {{"cmd", c}, {"code", 0}}
        Try
            Dim v = Ejecutar("AEG", c, If(d, JValue.CreateNull()))
            If c = "StaInf" AndAlso CStr(d("status")) = "NroRegMa" Then r("dataS") = v Else If v <> "OK" Then r("dataD") = v
        Catch ex As Exception
            r("code") = If(TypeOf ex Is NotSupportedException, 5, If(TypeOf ex Is ArgumentException, 48, 17))
        End Try
        Return r
    End Function

    ' Runs a command on a printer (logging it unless replayed) and answers its mensaje or dataD; a refusal throws.
    Private Function Ejecutar(nombre As String, a As String, d As JToken, Optional registrar As Boolean = True) As String
        Dim i = Impresoras(nombre)
        Dim r As String = "OK"
        If Not Consultas.Contains(a) Then i.Actual.Add(a & " " & d.ToString(Formatting.None))
        i.Copia = Nothing
        If nombre = "AEG" Then
            r = ComandoAeg(i, a, d)
        ElseIf a = "health" Then
            r = "healthy"
        ElseIf a = "abrirPuerto" Then
            i.Abierta = If(nombre = "PNP", d, d("puerto")).ToString() <> ""
            Exigir(i.Abierta, "Puerto no indicado")
        Else
            Exigir(i.Abierta, "Puerto cerrado")
            r = If(nombre = "PNP", ComandoPnp(i, a, d), ComandoBemaTech(i, a, d))
        End If
        If registrar AndAlso Not Consultas.Contains(a) Then Anotar(nombre, a, d)
        ' A reprint logs the copy of the document it reprinted.
        If registrar AndAlso i.Copia IsNot Nothing Then Anotar(nombre, "copia", New JValue(i.Copia))
        Return r
    End Function

    Private Sub Anotar(nombre As String, a As String, d As JToken)
        File.AppendAllText(Log, Now.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & nombre & vbTab & a & vbTab & d.ToString(Formatting.None) & vbLf)
    End Sub

    Private Function ComandoPnp(i As Impresora, a As String, d As JToken) As String
        Select Case a
            Case "cerrarPuerto" : i.Abierta = False
            Case "abrirFactura" : i.Abrir("F")
            Case "notaCredito" : i.Abrir("NC")
            Case "abrirDocNoFiscal" : i.Abrir("DNF")
            Case "agregarReneglon", "textoFiscal", "subtotalFiscal", "descuento" : Exigir(i.Doc = "F" OrElse i.Doc = "NC", "No hay documento fiscal abierto")
            Case "lineaNoFiscal" : Exigir(i.Doc = "DNF", "No hay documento no fiscal abierto")
            Case "totalizarFactura" : Return i.Cerrar("F", "NC")
            Case "cerrarDocNoFiscal" : Return i.Cerrar("DNF")
            Case "corteX", "corteZ"
                Exigir(i.Doc = "", "Hay un documento abierto")
                i.Cuenta(a.Substring(5)) += 1
            Case "comando"
                Dim c = d("comando").ToString().Split("|"c)
                If c(0) = "º" AndAlso c.Length > 2 Then
                    Exigir(i.Doc = "", "Hay un documento abierto")
                    i.Reimprimir(If(c(1) = "2", "NC", "F"), c(2))
                Else
                    Exigir(i.Doc <> "", "No hay documento abierto")
                End If
            Case "status"
                i.Ultimo = String.Join(",", d.ToString(), "00000", "0000", "00", i.Cuenta("Z").ToString("D4"), i.Cuenta("X").ToString("D4"),
                                       i.Cuenta("DNF").ToString("D8"), i.Cuenta("NC").ToString("D8"), i.Cuenta("ND").ToString("D8"), i.Cuenta("F").ToString("D8"))
            Case "ultimo" : Return i.Ultimo
            Case "abrirGaveta", "cortarPapel", "codigoBarra"
            Case Else : Throw New NotSupportedException("Comando desconocido: " & a)
        End Select
        Return "OK"
    End Function

    Private Function ComandoBemaTech(i As Impresora, a As String, d As JToken) As String
        Select Case a
            Case "cerrarPuerto" : i.Abierta = False
            Case "factura", "notaCredito"
                Exigir(d("lineas").Any(), "Documento sin lineas")
                i.Abrir("F")
                Return i.Cerrar("F")
            Case "noFiscal"
                i.Abrir("DNF")
                Return i.Cerrar("DNF")
            Case "reimprimir" : i.Reimprimir("F", d("documento").ToString())
            Case "corteX", "corteZ"
                i.Cuenta(a.Substring(5)) += 1
            Case "numeroReducciones" : Return i.Cuenta("Z").ToString("D4")
            Case "numeroSerie" : Return "BEM0000001"
            Case "abrirGaveta"
            Case Else : Throw New NotSupportedException("Comando desconocido: " & a)
        End Select
        Return "OK"
    End Function

    Private ReadOnly Ultimos As New Dictionary(Of String, String) From {{"NroUltFac", "F"}, {"NroUltNC", "NC"}, {"NroUltND", "ND"}, {"NroUltZ", "Z"}, {"NroUltX", "X"}, {"NroUltDNF", "DNF"}}
    Private ReadOnly Reimpresiones As New Dictionary(Of String, String) From {{"rFactura", "F"}, {"rNotCre", "NC"}, {"rNotdeb", "ND"}, {"rDoNFis", "DNF"}, {"rReporZ", "Z"}, {"rReporX", "X"}}

    ' The command's kind of document comes from its ending: ...NC, ...ND, ...DNF, else an invoice.
    Private Function ComandoAeg(i As Impresora, c As String, d As JToken) As String
        Dim k = If(c.EndsWith("DNF"), "DNF", If(c.EndsWith("NC"), "NC", If(c.EndsWith("ND"), "ND", "F")))
        Select Case c
            Case "StaInf"
                Dim s = d("status").ToString()
                If s = "NroRegMa" Then Return "AEG0000001"
                If s = "StaPtr" Then Return If(i.Doc = "", "1", If(i.Doc = "F", "2", If(i.Doc = "NC", "3", If(i.Doc = "ND", "4", "6"))))
                Return If(Ultimos.ContainsKey(s), i.Cuenta(Ultimos(s)).ToString(), "0")
            Case "cliF", "aperDNF" : i.Abrir(k)
            Case "nroFacNC", "fechFacNC", "conSerNC", "rifCiNC", "razSocNC", "nroFacND", "fechFacND", "conSerND", "rifCiND", "razSocND"
                If i.Doc <> k Then i.Abrir(k)
            Case "endFac", "endNC", "endND", "endDNF" : Return CInt(i.Cerrar(k)).ToString()
            Case "impRepX", "genImpRepZ"
                Exigir(i.Doc = "", "Hay un documento abierto")
                i.Cuenta(c.Substring(c.Length - 1)) += 1
            Case "reimRep"
                For Each n In d("nroReg") : i.Reimprimir(Reimpresiones(d("tipoRe").ToString()), n.ToString()) : Next
            Case "cancDoc" : i.Doc = ""
            Case "openCash", "openCashSinDNF", "SetTime", "descFP", "getRepZ"
            Case Else
                If Not {"proF", "prod", "anuPo", "desMo", "desPo", "RecMo", "RecPo", "comPo", "subTo", "endPo", "fpa", "pieTi", "codBar", "efe"}.Any(Function(p) c.StartsWith(p)) Then Throw New NotSupportedException(c)
                Exigir(i.Doc = k, "Comando fuera de secuencia")
        End Select
        Return "OK"
    End Function
End Module
