' Stand-in for the payment gateways the register calls over HTTP, which can't be had here:
' - Sitef's local card service (the code's fixed http://localhost:5000/api/<operación>),
' - Sitef's web API (ConfigSitef.UrlSitef, seeded as http://localhost:5000/sitef/),
' - the MegaSoft merchant service (Principal.UrlMegasoft, http://localhost:5000/megasoft),
' - InstaPago's point-of-sale terminal (ConfigInstaPago.UrlPuntoVentaInstaPagos, http://localhost:5000/instapago).
' All are served on loopback port PASARELAS_PUERTO (5000). A payment is approved with a new
' reference unless its amount is listed in PASARELAS_RECHAZAR (e.g. "66.60;120"), which is declined
' as a bank declines it. Every approved operation is appended to PASARELAS_DATOS (one JSON object a
' line, default <temp>/evsaza_pasarelas.jsonl): a transfer or mobile payment whose reference is
' already there answers as verified before, and a Cashea order is followed there from its creation.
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
                    Case "instapago" : salida = InstaPago(q)
                End Select
            End SyncLock
            If salida Is Nothing Then ctx.Response.StatusCode = 404 : salida = "Ruta desconocida: " & ctx.Request.Url.AbsolutePath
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
    Private Function Registrar(pasarela As String, operacion As String, monto As Decimal, q As JObject, Optional referencia As String = Nothing) As JObject
        Dim n As Integer = Operaciones().Count() + 1
        Dim r As New JObject From {{"pasarela", pasarela}, {"operacion", operacion}, {"numero", n}, {"referencia", If(referencia, n.ToString("D8"))},
            {"lote", Today.ToString("yyMMdd")}, {"monto", monto}, {"fecha", Now}, {"solicitud", q}}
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
        Return String.Join(vbLf, titulo, CStr(r("operacion")).ToUpper(), "FECHA: " & Now.ToString("dd/MM/yyyy HH:mm"), $"REF: {r("referencia")}  LOTE: {r("lote")}",
                           "MONTO: " & CDec(r("monto")).ToString("N2", Inv), "APROBADA")
    End Function
#End Region

#Region "Sitef"
    ' The local card service: card sales (debit/credit, international) and BioPago.
    Private Function SitefLocal(op As String, q As JObject) As JObject
        If Not {"ventaTransaccion", "MercantilPanama", "Biopago"}.Contains(op) Then Return New JObject From {{"codigo", "404"}, {"descripcion", "Operación no disponible: " & op}}
        Dim m As Decimal = Monto(q, If(q("monto") IsNot Nothing, "monto", "value"))
        If Rechazada(m) Then Return New JObject From {{"codigo", "51"}, {"descripcion", "TRANSACCION RECHAZADA - FONDOS INSUFICIENTES"}}
        Dim r As JObject = Registrar("sitef", op, m, q)
        Return New JObject From {{"resultado", "Transaccion aprobada"}, {"NrOperac", r("referencia")}, {"Lote", r("lote")}, {"BancoAdquiriente", If(op = "MercantilPanama", "0105", "0102")},
            {"TipoTrx", If(q.Value(Of String)("tarjeta") = "2", "CREDITO", "DEBITO")}, {"Ticket", Comprobante("SITEF", r)}}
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
    ' The merchant service: a card payment (accion "tarjeta") and Cashea orders, in cents.
    Private Function MegaSoft(op As String, q As JObject) As Object
        If op = "ping" Then Return "pong"
        If op = "terminate" Then Return "terminado"
        Dim accion As String = q.Value(Of String)("accion")
        Select Case accion
            Case "tarjeta", "creacionCashea"
                Dim m As Decimal = Monto(q, "montoTransaccion", True)
                If Rechazada(m) Then Return Merchant("51", "FONDOS INSUFICIENTES", q, Nothing)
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
        End Select
        Return Merchant("12", "TRANSACCION INVALIDA", q, Nothing)
    End Function

    Private Function Merchant(codigo As String, mensaje As String, q As JObject, r As JObject) As JObject
        Dim ref As String = If(r Is Nothing, "0", CStr(r("referencia")))
        Return New JObject From {{"codRespuesta", codigo}, {"mensajeRespuesta", mensaje}, {"nombreVoucher", ""}, {"existeCopiaVoucher", False},
            {"numSeq", If(r?("numero"), 0).ToString()}, {"numeroTarjeta", "501878******1234"}, {"cedula", If(q.Value(Of String)("cedula"), "")},
            {"montoTransaccion", If(q.Value(Of String)("montoTransaccion"), "0")}, {"tipoCuenta", "Corriente"}, {"tipoTarjeta", "D"},
            {"fechaTransaccion", Today.ToString("yyyyMMdd")}, {"horaTransaccion", Now.ToString("HHmmss")}, {"terminalVirtual", "00000001"},
            {"tipoTransaccion", q.Value(Of String)("accion")}, {"numeroAutorizacion", ref}, {"codigoAfiliacion", "12345678"}, {"tid", "00000001"},
            {"numeroReferencia", ref}, {"nombreAutorizador", "MEGASOFT"}, {"codigoAdquiriente", "0105"}, {"numeroLote", If(r?("lote"), "0").ToString()},
            {"tipoProducto", "TARJETA"}, {"tipoMoneda", "0"}, {"descrMoneda", "VES"}, {"tipoCriptomoneda", ""}, {"descrCriptomoneda", ""}, {"montoCriptomoneda", "0"}}
    End Function
#End Region

#Region "InstaPago"
    ' The DX8000 terminal: a card purchase for an amount in cents.
    Private Function InstaPago(q As JObject) As JObject
        Dim m As Decimal = Monto(q, "monto", True)
        If Rechazada(m) Then Return New JObject From {{"success", False}, {"message", "TRANSACCION RECHAZADA - FONDOS INSUFICIENTES"}}
        Dim r As JObject = Registrar("instapago", q.Value(Of String)("operacion"), m, q)
        Return New JObject From {{"success", True}, {"message", "APROBADA"}, {"reference", r("referencia")}, {"lote", r("lote")}, {"Bank", "0102"}, {"cardtype", "1"}}
    End Function
#End Region
End Module
