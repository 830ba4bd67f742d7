' Stand-in for the payment gateways the register calls over HTTP, which can't be had here:
' - Sitef's local card service (the code's fixed http://localhost:5000/api/<operación>),
' - Sitef's web API (ConfigSitef.UrlSitef, seeded as http://localhost:5000/sitef/),
' - the MegaSoft merchant service (Principal.UrlMegasoft, http://localhost:5000/megasoft),
' - InstaPago's point-of-sale terminal (ConfigInstaPago.UrlPuntoVentaInstaPagos, http://localhost:5000/instapago),
'   and its web APIs (multibank payments, Zelle, Cashea), each under its host there
'   (http://localhost:5000/instapago/<host>/<path>, where the program's EVSAZA_INSTAPAGO_URL sends them).
' All are served on loopback port PASARELAS_PUERTO (5000). A payment is approved with a new
' reference unless its amount is listed in PASARELAS_RECHAZAR (e.g. "66.60;120"), which is declined
' as a bank declines it. Every approved operation (and a declined MegaSoft card payment, its last
' processed voucher) is appended to PASARELAS_DATOS (one JSON object a line, default
' <temp>/evsaza_pasarelas.jsonl): a transfer or mobile payment whose reference is
' already there answers as verified before, and a Cashea order is followed there from its creation.
' The terminals' administration answers from that file too: voids, vouchers, reports and batch
' closes. A batch ("lote") is a group's operations since its last close: MegaSoft's cards, Sitef's
' cards, and Sitef's electronic payments of each bank (acquirer).
Imports System.Globalization
Imports System.Net
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Module Pasarelas
    Private ReadOnly Archivo As String = If(Environment.GetEnvironmentVariable("PASARELAS_DATOS"), Path.Combine(Path.GetTempPath(), "evsaza_pasarelas.jsonl"))
    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private ReadOnly Rechazos As Decimal() = If(Environment.GetEnvironmentVariable("PASARELAS_RECHAZAR"), "").Split({";"c, " "c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(m) Decimal.Parse(m, Inv)).ToArray()
    ' Sitef writes Cashea's amounts as the store does: "1.234,56".
    Private ReadOnly Local As New NumberFormatInfo With {.NumberDecimalSeparator = ",", .NumberGroupSeparator = "."}
    Private Puerto As String
    Private ReadOnly Candado As New Object

    Sub Main()
        Puerto = If(Environment.GetEnvironmentVariable("PASARELAS_PUERTO"), "5000")
        Dim l As New HttpListener
        l.Prefixes.Add($"http://localhost:{Puerto}/")
        l.Prefixes.Add($"http://127.0.0.1:{Puerto}/")
        l.Start()
        Console.WriteLine($"Pasarelas en el puerto {Puerto}; operaciones en {Archivo}")
        Do
            Dim ctx As HttpListenerContext = l.GetContext()
            Threading.ThreadPool.QueueUserWorkItem(Sub() Atender(ctx))
        Loop
    End Sub

    Private Sub Atender(ctx As HttpListenerContext)
        Dim partes() As String = ctx.Request.Url.AbsolutePath.Split({"/"c}, StringSplitOptions.RemoveEmptyEntries)
        Dim salida As Object = Nothing
        Try
            Dim texto As String = New StreamReader(ctx.Request.InputStream).ReadToEnd()
            Dim q As JObject = If(texto.TrimStart().StartsWith("{"), JObject.Parse(texto), New JObject)
            Console.WriteLine(ctx.Request.Url.AbsolutePath & " " & texto)
            SyncLock Candado
                Select Case If(partes.FirstOrDefault(), "").ToLower()
                    Case "api" : salida = SitefLocal(partes.Last(), q)
                    Case "sitef" : salida = SitefWeb(partes, q)
                    Case "megasoft" : salida = MegaSoft(partes.Last(), q)
                    Case "instapago" : salida = InstaPago(partes, Campos(ctx.Request, texto, q))
                End Select
            End SyncLock
            If salida Is Nothing Then ctx.Response.StatusCode = 404 : salida = "Ruta desconocida: " & ctx.Request.Url.AbsolutePath
        Dim j As JObject = TryCast(salida, JObject)
        If j?("_http") IsNot Nothing Then ctx.Response.StatusCode = CInt(j("_http")) : j.Remove("_http")
        Catch ex As Exception
            ctx.Response.StatusCode = 500
            salida = ex.Message
        End Try
        Dim datos() As Byte = If(TryCast(salida, Byte()), Text.Encoding.UTF8.GetBytes(If(TypeOf salida Is JObject, CType(salida, JObject).ToString(Formatting.None), salida.ToString())))
        ctx.Response.ContentType = If(TypeOf salida Is Byte(), "image/png", If(TypeOf salida Is JObject, "application/json", "text/plain"))
        ctx.Response.OutputStream.Write(datos, 0, datos.Length)
        ctx.Response.Close()
    End Sub

#Region "Operaciones guardadas"
    Private Function Operaciones() As IEnumerable(Of JObject)
        If Not File.Exists(Archivo) Then Return {}
        Return File.ReadAllLines(Archivo).Where(Function(l) l.Trim() <> "").Select(Function(l) JObject.Parse(l)).ToList()
    End Function

    ' Records an approved operation with its number, reference (by default the number) and batch.
    Private Function Registrar(pasarela As String, operacion As String, monto As Decimal, q As JObject, Optional referencia As String = Nothing, Optional grupo As String = Nothing) As JObject
        Dim n As Integer = Operaciones().Count() + 1
        Dim r As New JObject From {{"pasarela", pasarela}, {"operacion", operacion}, {"numero", n}, {"referencia", If(referencia, n.ToString("D8"))},
            {"monto", monto}, {"fecha", Now}, {"solicitud", q}}
        If grupo IsNot Nothing Then r("grupo") = grupo
        r("lote") = Lote(GrupoDe(r))
        File.AppendAllText(Archivo, r.ToString(Formatting.None) & vbLf)
        Return r
    End Function

    Private Function Buscar(pasarela As String, operacion As String, referencia As String) As JObject
        Return Operaciones().LastOrDefault(Function(o) CStr(o("pasarela")) = pasarela AndAlso CStr(o("operacion")) = operacion AndAlso CStr(o("referencia")) = referencia)
    End Function

    ' An amount as the gateway receives it: "1234.50", a JSON number, or cents with no separator.
    Private Function Monto(q As JObject, clave As String, Optional centimos As Boolean = False) As Decimal
        Dim v As String = q.Value(Of String)(clave)
        Dim m As Decimal = If(String.IsNullOrEmpty(v), 0D, Decimal.Parse(v, NumberStyles.Number, Inv))
        Return If(centimos, m / 100, m)
    End Function

    Private Function Rechazada(m As Decimal) As Boolean
        Return m <= 0 OrElse Rechazos.Contains(Math.Round(m, 2))
    End Function

    Private Function Comprobante(titulo As String, r As JObject) As String
        If r("solicitud")("comprobante") IsNot Nothing Then Return CStr(r("solicitud")("comprobante"))
        Return String.Join(vbLf, titulo, CStr(r("operacion")).ToUpper(), "FECHA: " & CDate(r("fecha")).ToString("dd/MM/yyyy HH:mm"), $"REF: {r("referencia")}  LOTE: {r("lote")}",
                           "MONTO: " & CDec(r("monto")).ToString("N2", Inv), If(CStr(r("operacion")) = "rechazo", "RECHAZADA", "APROBADA"))
    End Function

    ' Payments a batch counts, and the Sitef web API's among them.
    Private ReadOnly Ventas As String() = {"tarjeta", "ventaTransaccion", "MercantilPanama", "Biopago", "getTrfSitef", "getZelleSitef", "getBusquedaSitef", "setVueltoSitef", "setTrfSitef"}
    Private ReadOnly Web As String() = Ventas.Skip(4).ToArray()

    ' The batch group of an operation: its gateway, and for Sitef's electronic payments their bank too.
    Private Function GrupoDe(o As JObject) As String
        If o("grupo") IsNot Nothing Then Return CStr(o("grupo"))
        Return CStr(o("pasarela")) & If(Web.Contains(CStr(o("operacion"))), "-" & Banco(o), "")
    End Function

    ' The store's bank in an electronic payment, as the acquirer's number (0102 -> 102).
    Private Function Banco(o As JObject) As Integer
        Dim s As JToken = o("solicitud")
        Return CInt(Val(If(s("receivingbank"), If(s("issuingbank"), s("destinationbank")))?.ToString()))
    End Function

    ' The group's open batch: one more than its closes.
    Private Function Lote(grupo As String) As Integer
        Return Operaciones().Count(Function(o) CStr(o("operacion")) = "cierre" AndAlso GrupoDe(o) = grupo) + 1
    End Function

    Private Function Anulada(o As JObject) As Boolean
        Return Operaciones().Any(Function(a) CStr(a("operacion")) = "anulacion" AndAlso a("pasarela").Equals(o("pasarela")) AndAlso a("referencia").Equals(o("referencia")))
    End Function

    ' The payments of the group's open batch that were not voided.
    Private Function Abiertas(grupo As String) As List(Of JObject)
        Dim n As Integer = Lote(grupo)
        Return Operaciones().Where(Function(o) Ventas.Contains(CStr(o("operacion"))) AndAlso GrupoDe(o) = grupo AndAlso CInt(o("lote")) = n AndAlso Not Anulada(o)).ToList()
    End Function

    ' A batch's report, pre-close or close: its payments (each one where detailed), count and total.
    Private Function Resumen(titulo As String, encabezado As String, grupo As String, ventas As List(Of JObject), detalle As Boolean) As String
        Dim l As New List(Of String) From {titulo, encabezado, "FECHA: " & Now.ToString("dd/MM/yyyy HH:mm"), "LOTE: " & Lote(grupo)}
        If detalle Then l.AddRange(ventas.Select(Function(v) $"REF: {v("referencia")}  MONTO: {CDec(v("monto")).ToString("N2", Inv)}"))
        l.Add("TRANSACCIONES: " & ventas.Count)
        l.Add("TOTAL: " & ventas.Sum(Function(v) CDec(v("monto"))).ToString("N2", Inv))
        Return String.Join(vbLf, l)
    End Function
#End Region

#Region "Sitef"
    ' The local card service: card sales (debit/credit, international) and BioPago, the terminal's
    ' menu and a closed batch's report.
    Private Function SitefLocal(op As String, q As JObject) As Object
        If op = "menuTransaccion" Then Return MenuSitef(q, q.Value(Of String)("opmenu"), If(q.Value(Of String)("doc"), ""))
        If op = "generar_reporte" Then Return LoteSitef(CInt(Val(q.Value(Of String)("lote"))))
        If Not {"ventaTransaccion", "MercantilPanama", "Biopago"}.Contains(op) Then Return New JObject From {{"codigo", "404"}, {"descripcion", "Operación no disponible: " & op}}
        Dim m As Decimal = Monto(q, If(q("monto") IsNot Nothing, "monto", "value"))
        If Rechazada(m) Then Return New JObject From {{"codigo", "51"}, {"descripcion", "TRANSACCION RECHAZADA - FONDOS INSUFICIENTES"}}
        Dim r As JObject = Registrar("sitef", op, m, q)
        Return New JObject From {{"resultado", "Transaccion aprobada"}, {"NrOperac", r("referencia")}, {"Lote", r("lote")}, {"BancoAdquiriente", If(op = "MercantilPanama", "0105", "0102")},
            {"TipoTrx", If(q.Value(Of String)("tarjeta") = "2", "CREDITO", "DEBITO")}, {"Ticket", Comprobante("SITEF", r)}}
    End Function

    Private Function Aprobada(r As JObject) As JObject
        Return New JObject From {{"resultado", "Transaccion aprobada"}, {"NrOperac", r("referencia")}, {"Lote", r("lote")}, {"Ticket", Comprobante("SITEF", r)}}
    End Function

    Private Function ErrorLocal(descripcion As String) As JObject
        Return New JObject From {{"codigo", "25"}, {"descripcion", descripcion}}
    End Function

    ' The terminal's menu: 2 last voucher, 16 the last three (as text), 3 void a card payment of the
    ' open batch by its reference, amount and card type, 5/6 close the batch (Platco/Consorcio; an
    ' empty batch only when forced), 11/12 the batch's total or detailed report.
    Private Function MenuSitef(q As JObject, menu As String, doc As String) As Object
        Dim tickets = Operaciones().Where(Function(o) GrupoDe(o) = "sitef" AndAlso o("operacion").ToString() <> "getQrSitef").ToList()
        Dim ventas As List(Of JObject) = Abiertas("sitef"), red As String = If(menu = "6" OrElse menu = "12", "SITEF CONSORCIO", "SITEF PLATCO")
        Select Case menu
            Case "2"
                If tickets.Count = 0 Then Return ErrorLocal("NO EXISTEN COMPROBANTES")
                Return Aprobada(tickets.Last())
            Case "16"
                Return String.Join(vbLf & vbLf, tickets.Skip(Math.Max(0, tickets.Count - 3)).Select(Function(t) Comprobante("SITEF", t)))
            Case "3"
                Dim venta As JObject = ventas.LastOrDefault(Function(o) CStr(o("referencia")) = doc AndAlso CDec(o("monto")) = Monto(q, "monto") AndAlso If(o("solicitud").Value(Of String)("tarjeta"), "1") = q.Value(Of String)("tarjeta"))
                If venta Is Nothing Then Return ErrorLocal("TRANSACCION NO ENCONTRADA EN EL LOTE ABIERTO")
                Return Aprobada(Registrar("sitef", "anulacion", CDec(venta("monto")), q, doc))
            Case "5", "6"
                If ventas.Count = 0 AndAlso doc <> "FORZADO" Then Return ErrorLocal("NO HAY TRANSACCIONES PENDIENTES POR CERRAR")
                q("comprobante") = Resumen(red, If(doc = "FORZADO", "CIERRE FORZADO", "CIERRE DE LOTE"), "sitef", ventas, True)
                Return Aprobada(Registrar("sitef", "cierre", ventas.Sum(Function(v) CDec(v("monto"))), q, Nothing, "sitef"))
            Case "11", "12"
                Return New JObject From {{"resultado", "Transaccion aprobada"}, {"NrOperac", 0}, {"Ticket", Resumen(red, "REPORTE " & doc.ToUpper(), "sitef", ventas, doc = "detallado")}}
        End Select
        Return ErrorLocal("Opción de menú no disponible: " & menu)
    End Function

    ' A batch's card payments, closed or open, as the terminal reports them.
    Private Function LoteSitef(n As Integer) As JObject
        Dim filas = Operaciones().Where(Function(o) GrupoDe(o) = "sitef" AndAlso Ventas.Contains(CStr(o("operacion"))) AndAlso CInt(o("lote")) = n).Select(Function(o) New JObject From {
            {"codlojasitef", "00000001"}, {"idt_terminal", "SE000001"}, {"nlote", n}, {"desc_estadotrn", If(Anulada(o), "ANULADA", "APROBADA")}, {"descr_sit", o("operacion")},
            {"data_trn", CDate(o("fecha")).ToString("yyyyMMdd")}, {"hora_trn", CDate(o("fecha")).ToString("HHmmss")}, {"documento", "501878******1234"},
            {"valor_trn", CInt(CDec(o("monto")) * 100)}, {"cod_autoriz", o("referencia")}}).ToList()
        If filas.Count = 0 Then Return New JObject From {{"status", "error"}, {"resultado", $"LOTE {n} SIN TRANSACCIONES"}}
        Return New JObject From {{"status", "success"}, {"resultado", New JArray(filas)}}
    End Function

    Private Function Datos(contenido As JObject) As JObject
        Return New JObject From {{"code", 200}, {"status", "OK"}, {"data", contenido}}
    End Function

    Private Function ErrorSitef(codigo As String, descripcion As String) As JObject
        Return New JObject From {{"data", New JObject From {{"error_list", New JArray(New JObject From {{"error_code", codigo}, {"description", descripcion}})}}}}
    End Function

    ' The web API: sign-in, checking a customer's transfer, Zelle or mobile payment by its reference,
    ' the mobile payment QR, change sent by mobile payment or transfer, and Cashea orders.
    Private Function SitefWeb(p() As String, q As JObject) As Object
        Dim op As String = p.Last()
        Dim m As Decimal = Monto(q, "amount")
        Select Case op
            Case "apiToken"
                If String.IsNullOrEmpty(q.Value(Of String)("username")) Then Return New JObject From {{"code", 401}, {"message", "Credenciales inválidas"}}
                Return Datos(New JObject From {{"token", Guid.NewGuid().ToString("N")}})
            Case "getTrfSitef", "getZelleSitef", "getBusquedaSitef"
                Dim ref As String = If(q.Value(Of String)("paymentreference"), q.Value(Of String)("authorizationcode"))
                If String.IsNullOrWhiteSpace(ref) OrElse Rechazada(m) Then Return ErrorSitef("404", "Transacción no encontrada")
                Dim previa As JObject = Buscar("sitef", op, ref)
                Dim r As JObject = If(previa, Registrar("sitef", op, m, q, ref))
                Dim movimiento As New JObject From {{"trx_date", Today.ToString("yyyy-MM-dd")}, {"payment_reference", ref}, {"amount", m.ToString("0.00", Inv)},
                    {"destination_bank_id", If(q("receivingbank"), q("destinationbank"))}, {"destination_bank", If(q("receivingbank"), q("destinationbank"))},
                    {"phone_number", q("phonenumber")}, {"origin_mobile_number", q("debitphone")}, {"sequential_number", q("sequentialnumber")},
                    {"payment_method", If(op = "getBusquedaSitef", "P2C", "TRF")}}
                Return New JObject From {{"data", New JObject From {{"marcada", If(previa Is Nothing, "", "verified")}, {"transaction_list", New JArray(movimiento)}}}}
            Case "getQrSitef"
                If Rechazada(m) Then Return ErrorSitef("400", "Monto inválido")
                Dim r As JObject = Registrar("sitef", op, m, q)
                Return New JObject From {{"data", New JObject From {{"transaction_c2p_response", New JObject From {
                    {"trx_internal_status", $"http://localhost:{Puerto}/sitef/qr/{r("referencia")}.png"}, {"payment_reference", r("referencia")}, {"amount", m.ToString("0.00", Inv)}}}}}}
            Case "setVueltoSitef", "setTrfSitef"
                If Rechazada(m) Then Return ErrorSitef("51", "Vuelto rechazado por el banco")
                Dim r As JObject = Registrar("sitef", op, m, q)
                Return New JObject From {{"data", New JObject From {{"transaction_c2p_response", New JObject From {{"trx_status", "approved"}, {"payment_reference", r("referencia")},
                    {"amount", m.ToString("0.00", Inv)}, {"payment_method", If(op = "setVueltoSitef", "C2P", "TRF")}, {"setVueltoSitef", q("destinationid")}}}}}}
            Case "getHistoryByStallSitef", "getHistZelleSitef"
                Dim zelle As Boolean = op = "getHistZelleSitef", desde As Date = CDate(If(q("trxdate"), q("trxDateIni"))), hasta As Date = CDate(If(q("trxdate"), q("trxDateEnd")))
                Dim filas = Operaciones().Where(Function(o) If(zelle, CStr(o("operacion")) = "getZelleSitef", Web.Contains(CStr(o("operacion")))) AndAlso CDate(o("fecha")).Date >= desde AndAlso CDate(o("fecha")).Date <= hasta AndAlso
                    (q.Value(Of String)("acquirer") Is Nothing OrElse Banco(o) = q.Value(Of Integer)("acquirer"))).Select(Function(o) If(zelle, New JObject From {
                    {"trx_date", CDate(o("fecha")).ToString("yyyy-MM-dd HH:mm:ss")}, {"payment_reference", o("referencia")}, {"sequential_number", o("solicitud")("sequentialnumber")}, {"sender_name", ""},
                    {"destination_bank", Banco(o)}, {"amount", CDbl(o("monto"))}}, New JObject From {
                    {"id", o("numero")}, {"dateTransaction", CDate(o("fecha")).ToString("yyyy-MM-dd HH:mm:ss")}, {"invoiceNumber", If(o("solicitud")("invoiceNumber"), "")}, {"nameTransaction", If(CStr(o("operacion")).StartsWith("set"), "vuelto", "consulta")},
                    {"paymentReference", o("referencia")}, {"lote", o("lote")}, {"amount", CDbl(o("monto"))}, {"destinationId", If(o("solicitud")("destinationid"), "")},
                    {"destinationMobile", If(o("solicitud")("destinationmobilenumber"), "")}, {"destinationBank", Banco(o)}, {"adquiriente", Banco(o)},
                    {"telefonoDebito", If(o("solicitud")("debitphone"), "")}, {"transCode", "00"}, {"transMsg", "APROBADA"}}))
                Return Datos(New JObject From {{If(zelle, "transaction_list", "Historico"), New JArray(filas)}})
            Case "getCloseByStallSitef"
                ' The bank's electronic payments since its last close, closed in one batch.
                Dim g As String = "sitef-" & q.Value(Of Integer)("acquirer"), ventas As List(Of JObject) = Abiertas(g), n As Integer = Lote(g)
                If ventas.Count = 0 Then Return Datos(New JObject)
                Registrar("sitef", "cierre", ventas.Sum(Function(v) CDec(v("monto"))), q, Nothing, g)
                Dim cantidad As New JObject From {{"Total", ventas.Count}}, totales As New JObject
                For Each t In {"Vueltos:set", "Consultas:get", "Transferencia:getTrf", "Clavepago:getBusqueda"}.Select(Function(x) x.Split(":"c))
                    Dim d = ventas.Where(Function(v) CStr(v("operacion")).StartsWith(t(1))).ToList()
                    cantidad(t(0)) = d.Count
                    totales(If(t(0) = "Clavepago", "ClavePago", t(0)) & " Bs") = d.Sum(Function(v) CDec(v("monto")))
                Next
                Return Datos(New JObject From {{q.Value(Of String)("acquirer").PadLeft(4, "0"c), New JObject From {{"lote", n}, {"Cantidad", cantidad}, {"Totales", totales}}}})
            Case "procesar-completo" : Return CasheaSitef(q, m)
            Case "scan-qr" : Return Datos(New JObject From {{"uuid", q("uuid")}})
        End Select
        If p.Length > 2 AndAlso p(p.Length - 2) = "qr" Then
            Dim r As JObject = Buscar("sitef", "getQrSitef", Path.GetFileNameWithoutExtension(op))
            If r IsNot Nothing Then Return New QRCoder.PngByteQRCode(New QRCoder.QRCodeGenerator().CreateQrCode(r("solicitud").ToString(Formatting.None), QRCoder.QRCodeGenerator.ECCLevel.M)).GetGraphic(8)
        End If
        Return Nothing
    End Function

    ' Cashea through Sitef: an order is created for the amount, its down payment (40%) is paid
    ' and the rest financed; the register then confirms it with the invoice, or cancels it.
    Private Function CasheaSitef(q As JObject, m As Decimal) As JObject
        Dim accion As String = q.Value(Of String)("action")
        If accion = "crear-orden" Then
            If Rechazada(m) Then Return New JObject From {{"code", 400}, {"status", "ERROR"}, {"data", New JObject From {{"message", "Cliente sin línea de crédito disponible"}}}}
            Dim r As JObject = Registrar("cashea", accion, m, q, Guid.NewGuid().ToString())
            Return Datos(New JObject From {{"uuid", r("referencia")}, {"idNumber", r("numero")}, {"amount", m}})
        End If
        Dim orden As JObject = Buscar("cashea", "crear-orden", q.Value(Of String)("uuid"))
        If orden Is Nothing Then Return New JObject From {{"code", 404}, {"status", "ERROR"}, {"data", New JObject From {{"code", 404}, {"message", "Orden no encontrada"}}}}
        Dim total As Decimal = CDec(orden("monto"))
        Registrar("cashea", accion, If(accion = "validar-pago", total, m), q, CStr(orden("referencia")))
        If accion <> "validar-pago" Then Return Datos(New JObject From {{"uuid", orden("referencia")}, {"status", accion}})
        Dim inicial As Decimal = Math.Round(total * 0.4D, 2)
        Return Datos(New JObject From {{"code", 200}, {"transaction_c2p_response", New JObject From {{"amount", inicial.ToString("N2", Local)},
            {"financed_amount", (total - inicial).ToString("N2", Local)}, {"down_payment_status", "PAID"}}}})
    End Function
#End Region

#Region "MegaSoft"
    ' The merchant service: a card payment (accion "tarjeta") and Cashea orders, in cents; the
    ' terminal's options: the void of the open batch's last payment (its keypad would ask which),
    ' the last approved and last processed vouchers, pre-close, close and the last close; and the
    ' prepaid cards: a card's PIN set, and its balance once it has one (nothing tops cards up here).
    ' A voucher is a file whose name the reply gives.
    Private Function MegaSoft(op As String, q As JObject) As Object
        If op = "ping" Then Return "pong"
        If op = "terminate" Then Return "terminado"
        Dim accion As String = q.Value(Of String)("accion")
        Select Case accion
            Case "tarjeta", "creacionCashea"
                Dim m As Decimal = Monto(q, "montoTransaccion", True)
                If Rechazada(m) Then Registrar("megasoft", "rechazo", m, q) : Return Merchant("51", "FONDOS INSUFICIENTES", q, Nothing)
                Dim r As JObject = Registrar("megasoft", accion, m, q)
                Dim res As JObject = Merchant("00", "APROBADA", q, r)
                If accion = "creacionCashea" Then
                    Dim inicial As Decimal = Math.Round(m * 0.4D, 2)
                    res("montoTransaccion") = (inicial * 100).ToString("0", Inv)
                    res("montoFinanciado") = ((m - inicial) * 100).ToString("0", Inv)
                    res("numSeqOrden") = r("numero").ToString()
                    res("idOrden") = r("referencia")
                End If
                Return res
            Case "confirmacionCashea", "cancelacionCashea"
                Dim orden As JObject = Operaciones().LastOrDefault(Function(o) CStr(o("operacion")) = "creacionCashea" AndAlso
                    (CStr(o("referencia")) = q.Value(Of String)("idOrden") OrElse CStr(o("numero")) = q.Value(Of String)("numSeqOrden")))
                If orden Is Nothing Then Return Merchant("14", "ORDEN NO ENCONTRADA", q, Nothing)
                Return Merchant("00", "APROBADA", q, Registrar("megasoft", accion, CDec(orden("monto")), q, CStr(orden("referencia"))))
            Case "anulacion"
                Dim venta As JObject = Abiertas("megasoft").LastOrDefault()
                If venta Is Nothing Then Return Merchant("14", "NO HAY TRANSACCIONES POR ANULAR", q, Nothing)
                Dim r As JObject = Registrar("megasoft", accion, CDec(venta("monto")), q, CStr(venta("referencia")))
                Return Merchant("00", "ANULACION APROBADA", q, r, Comprobante("MEGASOFT", r))
            Case "imprimeUltimoVoucher", "imprimeUltimoVoucherP"
                Dim tipos As String() = If(accion.EndsWith("P"), {"tarjeta", "rechazo", "anulacion"}, {"tarjeta"})
                Dim r As JObject = Operaciones().LastOrDefault(Function(o) CStr(o("pasarela")) = "megasoft" AndAlso tipos.Contains(CStr(o("operacion"))))
                If r Is Nothing Then Return Merchant("14", "NO EXISTE VOUCHER", q, Nothing)
                Return Merchant("00", "VOUCHER IMPRESO", q, r, "COPIA" & vbLf & Comprobante("MEGASOFT", r))
            Case "precierre", "cierre"
                Dim ventas As List(Of JObject) = Abiertas("megasoft")
                q("comprobante") = Resumen("MEGASOFT", If(accion = "cierre", "CIERRE DE LOTE", "PRECIERRE"), "megasoft", ventas, True)
                Dim r As JObject = If(accion = "cierre", Registrar("megasoft", accion, ventas.Sum(Function(v) CDec(v("monto"))), q, Nothing, "megasoft"), Nothing)
                Return Merchant("00", If(r Is Nothing, "PRECIERRE", "CIERRE") & " APROBADO", q, r, CStr(q("comprobante")))
            Case "ultimoCierre"
                Dim r As JObject = Operaciones().LastOrDefault(Function(o) GrupoDe(o) = "megasoft" AndAlso CStr(o("operacion")) = "cierre")
                If r Is Nothing Then Return Merchant("14", "NO EXISTE CIERRE PREVIO", q, Nothing)
                Return Merchant("00", "ULTIMO CIERRE", q, r, Comprobante("MEGASOFT", r))
            Case "mantenimientoPINTVirtual"
                Return Merchant("00", "PIN ASIGNADO", q, Registrar("megasoft", "pin", 0, q, q.Value(Of String)("numeroTarjeta")))
            Case "consultaDeCardsPrepago"
                If Buscar("megasoft", "pin", q.Value(Of String)("numeroTarjeta")) Is Nothing Then Return Merchant("55", "TARJETA SIN PIN ASIGNADO", q, Nothing)
                Return Merchant("00", "SALDO DISPONIBLE: 0.00", q, Nothing)
        End Select
        Return Merchant("12", "TRANSACCION INVALIDA", q, Nothing)
    End Function

    Private Function Merchant(codigo As String, mensaje As String, q As JObject, r As JObject, Optional voucher As String = Nothing) As JObject
        Dim ref As String = If(r Is Nothing, "0", CStr(r("referencia")))
        Dim nombre As String = If(voucher Is Nothing, "", Path.Combine(Path.GetDirectoryName(Path.GetFullPath(Archivo)), $"voucher_{Guid.NewGuid():N}.txt"))
        If voucher IsNot Nothing Then File.WriteAllText(nombre, voucher.Replace(vbLf, vbCrLf))
        Return New JObject From {{"codRespuesta", codigo}, {"mensajeRespuesta", mensaje}, {"nombreVoucher", nombre}, {"existeCopiaVoucher", voucher IsNot Nothing},
            {"numSeq", If(r?("numero"), 0).ToString()}, {"numeroTarjeta", "501878******1234"}, {"cedula", If(q.Value(Of String)("cedula"), "")},
            {"montoTransaccion", If(q.Value(Of String)("montoTransaccion"), "0")}, {"tipoCuenta", "Corriente"}, {"tipoTarjeta", "D"},
            {"fechaTransaccion", Today.ToString("yyyyMMdd")}, {"horaTransaccion", Now.ToString("HHmmss")}, {"terminalVirtual", "00000001"},
            {"tipoTransaccion", q.Value(Of String)("accion")}, {"numeroAutorizacion", ref}, {"codigoAfiliacion", "12345678"}, {"tid", "00000001"},
            {"numeroReferencia", ref}, {"nombreAutorizador", "MEGASOFT"}, {"codigoAdquiriente", "0105"}, {"numeroLote", If(r?("lote"), "0").ToString()},
            {"tipoProducto", "TARJETA"}, {"tipoMoneda", "0"}, {"descrMoneda", "VES"}, {"tipoCriptomoneda", ""}, {"descrCriptomoneda", ""}, {"montoCriptomoneda", "0"}}
    End Function
#End Region

#Region "InstaPago"
    Private ReadOnly Tokens As New HashSet(Of String)

    ' A request's query and form fields (keys in lower case), its method and authorization, beside its JSON body's.
    Private Function Campos(r As HttpListenerRequest, texto As String, q As JObject) As JObject
        For Each par In r.Url.Query.TrimStart("?"c).Split("&"c).Concat(If(q.Count = 0, texto.Split("&"c), {}))
            Dim kv() As String = par.Split({"="c}, 2)
            If kv.Length = 2 Then q(Uri.UnescapeDataString(kv(0)).ToLower()) = Uri.UnescapeDataString(kv(1).Replace("+", " "))
        Next
        q("metodo") = r.HttpMethod
        q("autorizacion") = If(r.Headers("Authorization"), "")
        Return q
    End Function

    Private Function Respuesta(exito As Boolean, codigo As String, mensaje As JToken, Optional r As JObject = Nothing) As JObject
        Dim o As New JObject From {{"success", exito}, {"code", codigo}, {"message", mensaje}}
        If r IsNot Nothing Then o("reference") = r("referencia") : o("referencedest") = r("referencia") : o("amount") = r("monto")
        Return o
    End Function

    ' The DX8000 terminal (/instapago/transaction): a card purchase for an amount in cents. The web
    ' APIs under their hosts: the multibank API's affiliated banks, a customer's mobile payment (P2P)
    ' or transfer (P2C) verified once by its reference, and change sent by mobile payment (C2P) or
    ' transfer; Zelle's sign-in and a Zelle verified once with its token; Cashea orders, created,
    ' verified (their 40% down payment paid), confirmed with the invoice, or cancelled.
    Private Function InstaPago(p() As String, q As JObject) As JObject
        Dim op As String = p.Last().ToLower(), m As Decimal
        Select Case If(p.Length > 2, p(1), "")
            Case ""
                m = Monto(q, "monto", True)
                If Rechazada(m) Then Return New JObject From {{"success", False}, {"message", "TRANSACCION RECHAZADA - FONDOS INSUFICIENTES"}}
                Dim r As JObject = Registrar("instapago", q.Value(Of String)("operacion"), m, q)
                Return New JObject From {{"success", True}, {"message", "APROBADA"}, {"reference", r("referencia")}, {"lote", r("lote")}, {"Bank", "0102"}, {"cardtype", "1"}}
            Case "merchant.instapago.com"
                m = Monto(q, "amount")
                Select Case op
                    Case "getaffiliatedbanks"
                        Return Respuesta(True, "200", New JArray(New JObject From {{"idSudeBan", "0102"}, {"smallName", "VENEZUELA"}}, New JObject From {{"idSudeBan", "0134"}, {"smallName", "BANESCO"}}))
                    Case "validatepayment", "validate"
                        Dim ref As String = q.Value(Of String)("reference")
                        If String.IsNullOrWhiteSpace(ref) OrElse Rechazada(m) Then Return Respuesta(False, "404", "Pago no encontrado")
                        If Buscar("instapago", op, ref) IsNot Nothing Then Return Respuesta(False, "409", "El pago ya fue validado")
                        Return Respuesta(True, "200", "Pago validado", Registrar("instapago", op, m, q, ref))
                    Case "change", "send"
                        If Rechazada(m) Then Return Respuesta(False, "400", "Operación rechazada por el banco")
                        Return Respuesta(True, "201", "Operación aprobada", Registrar("instapago", op, m, q))
                End Select
            Case "api.pagosz.instapago.com"
                If op = "login" Then
                    If String.IsNullOrEmpty(q.Value(Of String)("email")) OrElse String.IsNullOrEmpty(q.Value(Of String)("password")) Then Return New JObject From {{"_http", 401}, {"errors", New JObject From {{"email", "Credenciales inválidas"}}}}
                    Dim t As String = Guid.NewGuid().ToString("N")
                    Tokens.Add(t)
                    Return New JObject From {{"token", t}}
                End If
                If Not Tokens.Contains(q.Value(Of String)("autorizacion")) Then Return New JObject From {{"_http", 401}, {"message", "No autorizado"}}
                Dim ref As String = q.Value(Of String)("referencia")
                m = Monto(q, "monto")
                If String.IsNullOrWhiteSpace(ref) OrElse Rechazada(m) Then Return New JObject From {{"_http", 404}, {"message", "Transacción no encontrada"}}
                If Buscar("instapago", "zelle", ref) IsNot Nothing Then Return New JObject From {{"_http", 409}, {"message", "La transacción ya fue validada"}}
                Dim z As JObject = Registrar("instapago", "zelle", m, q, ref)
                Return New JObject From {{"referencia", ref}, {"monto", m}, {"estado", "VALIDADA"}, {"fecha", z("fecha")}}
            Case "api.bnpl.instapago.com"
                If op = "transactions" Then
                    m = Monto(q, "amount")
                    If Rechazada(m) Then Return New JObject From {{"success", False}, {"message", "Cliente sin línea de crédito disponible"}}
                    Return New JObject From {{"transactionId", Registrar("instapago", "orden", m, q, Guid.NewGuid().ToString())("referencia")}}
                End If
                Dim id As String = If(q.Value(Of String)("metodo") = "DELETE", op, p(p.Length - 2))
                Dim orden As JObject = Buscar("instapago", "orden", id)
                If orden Is Nothing Then Return New JObject From {{"success", False}, {"message", "Orden no encontrada"}}
                Dim total As Decimal = CDec(orden("monto")), inicial As Decimal = Math.Round(total * 0.4D, 2)
                Select Case If(q.Value(Of String)("metodo") = "DELETE", "cancelar", op)
                    Case "verify" : Return New JObject From {{"success", True}, {"amount", total}, {"downPayment", inicial}, {"fees", 0}, {"downPaymentStatus", "PAID"}}
                    Case "confirm" : Return New JObject From {{"purchaseId", Registrar("instapago", "confirmacion", total, q, id)("numero")}, {"status", "CONFIRMED"}}
                    Case "cancelar"
                        Registrar("instapago", "cancelacion", total, q, id)
                        Return New JObject From {{"success", True}, {"message", "Orden cancelada"}}
                End Select
        End Select
        Return Nothing
    End Function
#End Region
End Module
