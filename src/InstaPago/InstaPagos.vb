' Wraps several InstaPago web services behind synchronous calls: Multibanco bank payments and
' transfers, Zelle validation, a card gateway, Cashea orders and a payment terminal reached over
' HTTP. InstaPagos holds one instance each of the Multibanco, Zelle, Cashea and terminal classes.
' CargarConfiguracion has to run first, because it copies every key, login and terminal address
' into them. Each call builds a query string, form body or JSON body and sends it through
' ClientHttp, blocking until the task completes. It then turns the reply into a result object,
' usually through the class's own ProcesarRespuesta, and reports failures in that object instead
' of throwing them.
Imports System.Net
Imports System.Net.Http
Imports System.Text
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace InstaPago
Public Class InstaPagos

#Region "Propiedades"
    ''' <summary>
    ''' Only CargarConfiguracion assigns this, from the ManejaInstaPagos column. A DBNull there
    ''' gives False, and a missing row leaves the value unchanged, which is False on a fresh
    ''' instance.
    ''' </summary>
    Public Property ManejaInstaPagos As Boolean

#End Region

#Region "Instancias Clases"
    ''' <summary>
    ''' Created together with the owner and not reassigned anywhere here. CargarConfiguracion
    ''' therefore fills its keys in place, and every caller that reads PgoElect shares that one
    ''' configured object.
    ''' </summary>
    Private _PgoElect As New InstaPagoApiMultibanco
    Public ReadOnly Property PgoElect As InstaPagoApiMultibanco
        Get
            Return _PgoElect
        End Get
    End Property

    ''' <summary>
    ''' Like PgoElect, a single instance whose user, password and typeLogin are written in place by
    ''' CargarConfiguracion. It also keeps the bearer token it obtains, so reusing this instance
    ''' avoids logging in again.
    ''' </summary>
    Private _PgoZelle As New InstaPagoApiZelle
    Public ReadOnly Property PgoZelle As InstaPagoApiZelle
        Get
            Return _PgoZelle
        End Get
    End Property

    ''' <summary>
    ''' Receives ApiKey, KeyId, PublicKeyId and locationId from CargarConfiguracion. The headers and
    ''' the order body of every Cashea request are built from these values at call time.
    ''' </summary>
    Private _Cashea As New InstaPagosCashea
    Public ReadOnly Property Cashea As InstaPagosCashea
        Get
            Return _Cashea
        End Get
    End Property


    ''' <summary>
    ''' Its only setting is UrlPuntoVenta, copied from the UrlPuntoVentaInstaPagos column when the
    ''' configuration loads.
    ''' </summary>
    Private _PuntoVenta As New Dx8000
    Public ReadOnly Property PuntoVenta As Dx8000
        Get
            Return _PuntoVenta
        End Get
    End Property

#End Region

#Region "Instancias Clases"
    ''' <summary>
    ''' Reads only the first row of the first table returned for ConfigCaja.CodCaja. With no table
    ''' or no row, every property keeps its earlier value. Each column is tested with IsDBNull
    ''' first, so a null key becomes an empty string and a null login type becomes 1. The remaining
    ''' object values are converted implicitly to the property types.
    ''' </summary>
    Public Sub CargarConfiguracion()
        Dim ds As New DataSet
        ' The empty DataSet created above is replaced by the one Ws returns. There is no Try here,
        ' so any exception from this call, or from reading ds when it comes back as Nothing,
        ' reaches the caller.
        ds = Ws.GetConfiguracionInstaPagoByCaja(ConfigCaja.CodCaja)
        If ds.Tables.Count > 0 Then
            If ds.Tables(0).Rows.Count > 0 Then
                ' The column value is an Object and is converted to Boolean on assignment, so a
                ' column holding something that cannot convert to Boolean throws here.
                ManejaInstaPagos = If(IsDBNull(ds.Tables(0).Rows(0).Item("ManejaInstaPagos")), False, ds.Tables(0).Rows(0).Item("ManejaInstaPagos"))
                ' An empty value here makes Dx8000.EnviarTransaccion build the bare path
                ' /transaction, because it only prefixes UrlPuntoVenta.
                PuntoVenta.UrlPuntoVenta = If(IsDBNull(ds.Tables(0).Rows(0).Item("UrlPuntoVentaInstaPagos")), "", ds.Tables(0).Rows(0).Item("UrlPuntoVentaInstaPagos"))

                ' keyId and publickeyid go into the query string or form body of every Multibanco
                ' request.
                PgoElect.keyId = If(IsDBNull(ds.Tables(0).Rows(0).Item("KeyIDPagoElect")), "", ds.Tables(0).Rows(0).Item("KeyIDPagoElect"))
                PgoElect.publickeyid = If(IsDBNull(ds.Tables(0).Rows(0).Item("PublicKeyIDPagoElect")), "", ds.Tables(0).Rows(0).Item("PublicKeyIDPagoElect"))

                ' Of the Cashea settings, KeyId and PublicKeyId become the idkey and publickeyid
                ' headers of each request, and locationId goes into the CrearOrden body.
                Cashea.ApiKey = If(IsDBNull(ds.Tables(0).Rows(0).Item("ApiKeyCashea")), "", ds.Tables(0).Rows(0).Item("ApiKeyCashea"))
                Cashea.KeyId = If(IsDBNull(ds.Tables(0).Rows(0).Item("KeyIDCashea")), "", ds.Tables(0).Rows(0).Item("KeyIDCashea"))
                Cashea.PublicKeyId = If(IsDBNull(ds.Tables(0).Rows(0).Item("PublicKeyIDCashea")), "", ds.Tables(0).Rows(0).Item("PublicKeyIDCashea"))
                Cashea.locationId = If(IsDBNull(ds.Tables(0).Rows(0).Item("IdCasheaPasarelaPago")), "", ds.Tables(0).Rows(0).Item("IdCasheaPasarelaPago"))

                ' GetToken sends these three Zelle values as email, password and tipoLogin.
                PgoZelle.user = If(IsDBNull(ds.Tables(0).Rows(0).Item("UserZelleInstaPago")), "", ds.Tables(0).Rows(0).Item("UserZelleInstaPago"))
                PgoZelle.password = If(IsDBNull(ds.Tables(0).Rows(0).Item("PasswordZelleInstaPago")), "", ds.Tables(0).Rows(0).Item("PasswordZelleInstaPago"))
                ' A null login type falls back to 1, the same default the Zelle class starts with.
                PgoZelle.typeLogin = If(IsDBNull(ds.Tables(0).Rows(0).Item("TypeLoginZelleInstaPago")), 1, ds.Tables(0).Rows(0).Item("TypeLoginZelleInstaPago"))
            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' The address of one of InstaPago's web APIs. EVSAZA_INSTAPAGO_URL, where set, serves them all
    ''' from another address (a test gateway on this machine): that address, the API's host and its path.
    ''' </summary>
    Friend Shared Function Api(url As String) As String
        ' Read on every call. Each urlApiBase property calls Api on each access, so changing the
        ' variable affects the next request without recreating any object.
        Dim otra As String = Environment.GetEnvironmentVariable("EVSAZA_INSTAPAGO_URL")
        If String.IsNullOrEmpty(otra) Then Return url
        ' Only the host and AbsolutePath of the real address are kept. Its scheme, port and any
        ' query string are dropped when the override is used.
        Dim u As New Uri(url)
        ' Trailing slashes on the override are trimmed so the join has exactly one. For example,
        ' the Multibanco base becomes the override followed by
        ' /merchant.instapago.com/services/api.
        Return otra.TrimEnd("/"c) & "/" & u.Host & u.AbsolutePath
    End Function

#Region "Clases"

    ''' <summary>
    ''' Clase para estandarizar la respuesta de todas las operaciones de Instapago.
    ''' </summary>
    Public Class ResultadoOperacion
        ''' <summary>
        ''' Every method here creates the result with this set to False. Only a parser or an
        ''' explicit success branch turns it True.
        ''' </summary>
        Public Property EjecucionCorrecta As Boolean
        ''' <summary>
        ''' Holds either the server's own message or a text built by the parser. For exceptions, it
        ''' holds a prefix such as "Error crítico: " followed by the exception message.
        ''' </summary>
        Public Property Mensaje As String
        ''' <summary>
        ''' The raw reply text. It is stored before parsing, so it is kept even when the JSON later
        ''' fails to parse.
        ''' </summary>
        Public Property JsonRespuesta As String
    End Class

#End Region

#Region "Pagos API Multibanco"

    ''' <summary>
    ''' Each public method follows one pattern. It escapes every argument, adds keyId and
    ''' publickeyid, and sends a GET query or a form-urlencoded POST. The reply goes through
    ''' ProcesarRespuesta. GET calls use GetStringAsync, which raises on a non-success status, so
    ''' the body is lost and the caller sees the exception message. POST calls read and parse the
    ''' body whatever the status code.
    ''' </summary>
    Public Class InstaPagoApiMultibanco

        ''' <summary>
        ''' Recomputed through Api on every access, so an override of the InstaPago address applies
        ''' to each request as it is built.
        ''' </summary>
        Private ReadOnly Property urlApiBase As String
            Get
                Return Api("https://merchant.instapago.com/services/api")
            End Get
        End Property

        ''' <summary>
        ''' Sent under different key casings depending on the endpoint: keyId or KeyId, and
        ''' publickeyid or PublicKeyId.
        ''' </summary>
        Public Property keyId As String = ""
        Public Property publickeyid As String = ""

#Region "--- Metodos Privados ---"

        ''' <summary>
        ''' Procesamiento de la respuesta Json
        ''' </summary>
        Private Sub ProcesarRespuesta(ByVal respuestaJson As String, ByRef resultado As ResultadoOperacion)
            ' Writes into the caller's resultado object. Any parse or type-conversion error
            ' anywhere below ends in the Catch as a failure with the parser's message.
            Try
                resultado.JsonRespuesta = respuestaJson
                Dim json As JToken = JToken.Parse(respuestaJson)

                ' A top-level JSON array always counts as success, whatever it contains. For
                ' example, a reply of three elements gives "Total registros: 3", and an empty
                ' array gives the empty-list text.
                If json.Type = JTokenType.Array Then
                    ' ---- Caso ARRAY ----
                    Dim arr As JArray = CType(json, JArray)
                    resultado.EjecucionCorrecta = True

                    If arr.Count > 0 Then
                        resultado.Mensaje = String.Format("Lista recibida correctamente. Total registros: {0}", arr.Count)
                    Else
                        resultado.Mensaje = "Lista recibida correctamente, pero está vacía (0 registros)."
                    End If

                ElseIf json.Type = JTokenType.Object Then
                    ' ---- Caso OBJETO ----
                    Dim objeto As JObject = CType(json, JObject)

                    ' Each field starts at a value that means failure. A reply with no success key
                    ' counts as False, and with no code key the empty string never equals "200" or
                    ' "201".
                    Dim pSuccess As Boolean = False
                    Dim pCode As String = ""
                    Dim pMessage As String = ""
                    Dim pStatus As String = ""

                    ' 1. Extracción segura de propiedades
                    If objeto("success") IsNot Nothing Then
                        ' Value(Of Boolean) converts the JSON value, so a boolean true or the
                        ' string "true" both count. A value that cannot convert throws and is
                        ' reported as a JSON error.
                        pSuccess = objeto.Value(Of Boolean)("success")
                    End If

                    If objeto("code") IsNot Nothing Then
                        ' Converting to String lets a numeric code 200 and a string "200" compare
                        ' equal below.
                        pCode = objeto.Value(Of String)("code")
                    End If

                    If objeto("message") IsNot Nothing Then
                        Dim msgToken As JToken = objeto("message")
                        ' A string message is used as is. A non-empty array is kept as its JSON
                        ' text, which spans several lines. An empty array becomes "Array vacío",
                        ' and any other token, such as an object, is kept as its JSON text.
                        If msgToken.Type = JTokenType.String Then
                            pMessage = msgToken.Value(Of String)()
                        ElseIf msgToken.Type = JTokenType.Array Then
                            Dim arrMsg As JArray = CType(msgToken, JArray)
                            If arrMsg.Count > 0 Then
                                pMessage = msgToken.ToString()
                            Else
                                pMessage = "Array vacío"
                            End If
                        Else
                            pMessage = msgToken.ToString()
                        End If
                    End If

                    If objeto("status") IsNot Nothing Then
                        pStatus = objeto.Value(Of String)("status")
                    End If

                    ' trx_status is read after status, so when a reply carries both, trx_status
                    ' decides.
                    If objeto("trx_status") IsNot Nothing Then
                        pStatus = objeto.Value(Of String)("trx_status")
                    End If

                    ' Si no hay mensaje específico, ponemos uno por defecto para que no quede vacío
                    If String.IsNullOrEmpty(pMessage) AndAlso pSuccess AndAlso (pCode = "200" OrElse pCode = "201") Then pMessage = "Operación procesada"

                    ' The default text is applied only on a successful code. A failed reply
                    ' without a message therefore leaves Mensaje empty, which lets the fallback
                    ' further down describe the failure.
                    resultado.Mensaje = pMessage

                    ' For example, {"success":true,"code":"201","status":"pending"} ends with
                    ' EjecucionCorrecta True and the PENDIENTE message that embeds "Operación
                    ' procesada".
                    If pSuccess AndAlso (pCode = "200" OrElse pCode = "201") Then
                        resultado.EjecucionCorrecta = True
                        If Not String.IsNullOrEmpty(pStatus) Then
                            ' The comparison ignores case, so "REJECTED" or "Failed" turn the
                            ' success into a failure. Any other status, such as "approved", leaves
                            ' the result and message untouched.
                            If pStatus.ToLower() = "rejected" OrElse pStatus.ToLower() = "failed" Then
                                resultado.EjecucionCorrecta = False
                                resultado.Mensaje = String.Format("Operación creada pero RECHAZADA por el banco. Estatus: {0}. Mensaje: {1}", pStatus, pMessage)
                            ElseIf pStatus.ToLower() = "pending" Then
                                resultado.Mensaje = String.Format("Operación creada y PENDIENTE de aprobación. Estatus: {0}. Mensaje: {1}", pStatus, pMessage)
                            End If
                        End If
                    Else
                        ' Reached when success is missing or false, or when the code is anything
                        ' but 200 or 201. For example, {"success":false,"code":"400"} with no
                        ' message becomes "Operación fallida. Success: False, Code: 400".
                        resultado.EjecucionCorrecta = False
                        If String.IsNullOrWhiteSpace(resultado.Mensaje) Then
                            resultado.Mensaje = String.Format("Operación fallida. Success: {0}, Code: {1}", pSuccess, pCode)
                        End If
                    End If

                Else
                    ' Covers a bare JSON string, number or null at the top level.
                    resultado.EjecucionCorrecta = False
                    resultado.Mensaje = "Formato de respuesta desconocido."
                End If

            Catch ex As Exception
                resultado.EjecucionCorrecta = False
                ' A non-JSON reply, such as an HTML error page from a POST endpoint, ends here.
                ' Its text is still kept in JsonRespuesta.
                resultado.Mensaje = "Error al interpretar JSON: " & ex.Message
            End Try
        End Sub

#End Region

#Region "1. Pagos P2P"

        ''' <summary>
        ''' The fecha argument is sent as the date parameter. Note that ValidarPagoP2P takes the
        ''' same values in a different parameter order.
        ''' </summary>
        Public Function ConsultarPagoP2P(receiptbank As String, bank As String, phonenumberclient As String, fecha As String, reference As String, amount As String, clientid As String) As ResultadoOperacion
            Dim resultado As New ResultadoOperacion With {.EjecucionCorrecta = False, .JsonRespuesta = String.Empty}
            Dim Url As String = String.Format("{0}/v2/Payments/p2p/GetPayment", urlApiBase)

            Try
                ' Every argument goes through Uri.EscapeDataString, which throws on Nothing. A
                ' Nothing argument therefore ends in the catch as "Error crítico" before any
                ' request is made.
                Dim getUrl As String = String.Format("?receiptbank={0}&bank={1}&keyId={2}&publickeyid={3}&phonenumberclient={4}&date={5}&reference={6}&amount={7}&clientid={8}",
                                                      Uri.EscapeDataString(receiptbank),
                                                      Uri.EscapeDataString(bank),
                                                      Uri.EscapeDataString(keyId),
                                                      Uri.EscapeDataString(publickeyid),
                                                      Uri.EscapeDataString(phonenumberclient),
                                                      Uri.EscapeDataString(fecha),
                                                      Uri.EscapeDataString(reference),
                                                      Uri.EscapeDataString(amount),
                                                      Uri.EscapeDataString(clientid))
                ' Blocking on .Result wraps any failure in an AggregateException, so the caught
                ' message is that wrapper's text. A non-success HTTP status throws before any body
                ' is read.
                Dim respuestaJson As String = ClientHttp.GetStringAsync(Url & getUrl).Result
                ProcesarRespuesta(respuestaJson, resultado)
            Catch ex As Exception
                resultado.EjecucionCorrecta = False
                resultado.Mensaje = "Error crítico: " & ex.Message
            End Try
            Return resultado
        End Function

        ''' <summary>
        ''' The QR data is returned only inside JsonRespuesta. This method checks success but
        ''' extracts nothing from the reply.
        ''' </summary>
        Public Function GenerarQRP2P(bank As String, amount As String) As ResultadoOperacion
            Dim resultado As New ResultadoOperacion With {.EjecucionCorrecta = False, .JsonRespuesta = String.Empty}
            Dim Url As String = String.Format("{0}/v2/Payments/GetPaymentAffiliateQR", urlApiBase)
            Try
                ' Creamos el string con formato
                Dim getUrl As String = String.Format("?PublicKeyId={0}&KeyId={1}&Bank={2}&Amount={3}",
                                                        Uri.EscapeDataString(publickeyid),
                                                        Uri.EscapeDataString(keyId),
                                                        Uri.EscapeDataString(bank),
                                                        Uri.EscapeDataString(amount))
                Dim respuestaJson As String = ClientHttp.GetStringAsync(Url & getUrl).Result
                ProcesarRespuesta(respuestaJson, resultado)
            Catch ex As Exception
                resultado.EjecucionCorrecta = False
                resultado.Mensaje = "Error crítico: " & ex.Message
            End Try
            Return resultado
        End Function

        ''' <summary>
        ''' A list endpoint. An array reply is reported with its record count, and an object reply
        ''' is judged by its success and code fields.
        ''' </summary>
        Public Function ObtenerListaPagosP2P(startdate As String, enddate As String) As ResultadoOperacion
            Dim resultado As New ResultadoOperacion With {.EjecucionCorrecta = False, .JsonRespuesta = String.Empty}
            Dim Url As String = String.Format("{0}/v2/Payments/p2p/GetPaymentList", urlApiBase)
            Try
                Dim getUrl As String = String.Format("?PublicKeyId={0}&KeyId={1}&startdate={2}&enddate={3}", Uri.EscapeDataString(publickeyid), Uri.EscapeDataString(keyId), Uri.EscapeDataString(startdate), Uri.EscapeDataString(enddate))
                Dim respuestaJson As String = ClientHttp.GetStringAsync(Url & getUrl).Result
                ProcesarRespuesta(respuestaJson, resultado)
            Catch ex As Exception
                resultado.EjecucionCorrecta = False
                resultado.Mensaje = "Error crítico: " & ex.Message
            End Try
            Return resultado
        End Function

        ''' <summary>
        ''' The signature orders its parameters clientid, phonenumberclient, bank, fecha, reference,
        ''' receiptbank, amount, which differs from ConsultarPagoP2P. Positional callers must follow
        ''' each signature separately.
        ''' </summary>
        Public Function ValidarPagoP2P(clientid As String, phonenumberclient As String, bank As String, fecha As String, reference As String, receiptbank As String, amount As String) As ResultadoOperacion
            Dim resultado As New ResultadoOperacion With {.EjecucionCorrecta = False, .JsonRespuesta = String.Empty}
            Dim Url As String = String.Format("{0}/v2/payments/p2p/validatepayment", urlApiBase)
            Try
                Dim getUrl As String = String.Format("?PublicKeyId={0}&KeyId={1}&clientid={2}&phonenumberclient={3}&bank={4}&date={5}&reference={6}&receiptbank={7}&amount={8}",
                                                     Uri.EscapeDataString(publickeyid),
                                                     Uri.EscapeDataString(keyId),
                                                     Uri.EscapeDataString(clientid),
                                                     Uri.EscapeDataString(phonenumberclient),
                                                     Uri.EscapeDataString(bank),
                                                     Uri.EscapeDataString(fecha),
                                                     Uri.EscapeDataString(reference),
                                                     Uri.EscapeDataString(receiptbank),
                                                     Uri.EscapeDataString(amount))
                Dim respuestaJson As String = ClientHttp.GetStringAsync(Url & getUrl).Result
                ProcesarRespuesta(respuestaJson, resultado)
            Catch ex As Exception
                resultado.EjecucionCorrecta = False
                resultado.Mensaje = "Error crítico: " & ex.Message
            End Try
            Return resultado
        End Function

#End Region

#Region "2. Pago Movil C2P"

        ''' <summary>
        ''' Sent as a form POST. The reply body is parsed even when the HTTP status is an error, so
        ''' a JSON error body yields the server's own message.
        ''' </summary>
        Public Function EnviarVuetloC2P(clientid As String, phonenumberclient As String, bank As String, ordernumber As String, receiptbank As String, amount As String) As ResultadoOperacion
            Dim resultado As New ResultadoOperacion With {.EjecucionCorrecta = False, .JsonRespuesta = String.Empty}
            Dim Url As String = String.Format("{0}/v2/payments/c2p/change", urlApiBase)
            Try
                Dim postData As String = String.Format("publickeyid={0}&keyId={1}&clientid={2}&phonenumberclient={3}&bank={4}&ordernumber={5}&receiptbank={6}&amount={7}",
                                                       Uri.EscapeDataString(publickeyid),
                                                       Uri.EscapeDataString(keyId),
                                                       Uri.EscapeDataString(clientid),
                                                       Uri.EscapeDataString(phonenumberclient),
                                                       Uri.EscapeDataString(bank),
                                                       Uri.EscapeDataString(ordernumber),
                                                       Uri.EscapeDataString(receiptbank),
                                                       Uri.EscapeDataString(amount))
                ' The values were escaped with EscapeDataString above, which encodes spaces as
                ' %20. That is valid inside a form-urlencoded body.
                Dim content As New StringContent(postData, Encoding.UTF8, "application/x-www-form-urlencoded")
                Dim response As HttpResponseMessage = ClientHttp.PostAsync(Url, content).Result
                Dim respuestaJson As String = response.Content.ReadAsStringAsync().Result
                ProcesarRespuesta(respuestaJson, resultado)
            Catch ex As Exception
                resultado.EjecucionCorrecta = False
                resultado.Mensaje = "Error crítico: " & ex.Message
            End Try
            Return resultado
        End Function

        ''' <summary>
        ''' Same form fields as EnviarVuetloC2P plus the token argument. The request is built
        ''' against a path outside the v2 prefix used elsewhere.
        ''' </summary>
        Public Function RealizarCobroC2P(clientid As String, phonenumberclient As String, bank As String, ordernumber As String, receiptbank As String, amount As String, token As String) As ResultadoOperacion
            Dim resultado As New ResultadoOperacion With {.EjecucionCorrecta = False, .JsonRespuesta = String.Empty}
            Dim Url As String = String.Format("{0}/payments/c2p/collect", urlApiBase)
            Try
                Dim postData As String = String.Format("publickeyid={0}&keyId={1}&clientid={2}&phonenumberclient={3}&bank={4}&ordernumber={5}&receiptbank={6}&amount={7}&token={8}",
                                                       Uri.EscapeDataString(publickeyid),
                                                       Uri.EscapeDataString(keyId),
                                                       Uri.EscapeDataString(clientid),
                                                       Uri.EscapeDataString(phonenumberclient),
                                                       Uri.EscapeDataString(bank),
                                                       Uri.EscapeDataString(ordernumber),
                                                       Uri.EscapeDataString(receiptbank),
                                                       Uri.EscapeDataString(amount),
                                                       Uri.EscapeDataString(token))
                Dim content As New StringContent(postData, Encoding.UTF8, "application/x-www-form-urlencoded")
                ' The header is added to ClientHttp.DefaultRequestHeaders, not to this request. It
                ' stays on the client for every later request sent through it, including requests
                ' from the other classes here.
                ClientHttp.DefaultRequestHeaders.TryAddWithoutValidation("Cache-Control", "no-cache")
                Dim response As HttpResponseMessage = ClientHttp.PostAsync(Url, content).Result
                Dim respuestaJson As String = response.Content.ReadAsStringAsync().Result
                ProcesarRespuesta(respuestaJson, resultado)
            Catch ex As Exception
                resultado.EjecucionCorrecta = False
                resultado.Mensaje = "Error crítico: " & ex.Message
            End Try
            Return resultado
        End Function

        ''' <summary>
        ''' Lists collections and change transfers between startdate and enddate, passed through as
        ''' given.
        ''' </summary>
        Public Function ObtenerListaCobrosVueltosC2P(startdate As String, enddate As String) As ResultadoOperacion
            Dim resultado As New ResultadoOperacion With {.EjecucionCorrecta = False, .JsonRespuesta = String.Empty}
            Dim Url As String = String.Format("{0}/payments/c2p/getpaymentlist", urlApiBase)
            Try
                Dim getUrl As String = String.Format("?PublicKeyId={0}&KeyId={1}&startdate={2}&enddate={3}", Uri.EscapeDataString(publickeyid), Uri.EscapeDataString(keyId), Uri.EscapeDataString(startdate), Uri.EscapeDataString(enddate))
                Dim respuestaJson As String = ClientHttp.GetStringAsync(Url & getUrl).Result
                ProcesarRespuesta(respuestaJson, resultado)
            Catch ex As Exception
                resultado.EjecucionCorrecta = False
                resultado.Mensaje = "Error crítico: " & ex.Message
            End Try
            Return resultado
        End Function

#End Region

#Region "3. Transferencias"

        ''' <summary>
        ''' This endpoint receives the date under the key fecha in the form body, while the P2P and
        ''' direct-debit queries use date.
        ''' </summary>
        Public Function ConsultarTransferenciaP2C(clientid As String, bank As String, reference As String, fecha As String, receiptbank As String, amount As String) As ResultadoOperacion
            Dim resultado As New ResultadoOperacion With {.EjecucionCorrecta = False, .JsonRespuesta = String.Empty}
            Dim Url As String = String.Format("{0}/v2/Transfers/p2c", urlApiBase)
            Try
                Dim postData As String = String.Format("publickeyid={0}&keyId={1}&clientid={2}&bank={3}&reference={4}&receiptbank={5}&amount={6}&fecha={7}", Uri.EscapeDataString(publickeyid), Uri.EscapeDataString(keyId), Uri.EscapeDataString(clientid), Uri.EscapeDataString(bank), Uri.EscapeDataString(reference), Uri.EscapeDataString(receiptbank), Uri.EscapeDataString(amount), Uri.EscapeDataString(fecha))
                Dim content As New StringContent(postData, Encoding.UTF8, "application/x-www-form-urlencoded")
                Dim response As HttpResponseMessage = ClientHttp.PostAsync(Url, content).Result
                Dim respuestaJson As String = response.Content.ReadAsStringAsync().Result
                ProcesarRespuesta(respuestaJson, resultado)
            Catch ex As Exception
                resultado.EjecucionCorrecta = False
                resultado.Mensaje = "Error crítico: " & ex.Message
            End Try
            Return resultado
        End Function

        ''' <summary>
        ''' Builds exactly the same body as ConsultarTransferenciaP2C. Only the /Validate path
        ''' differs.
        ''' </summary>
        Public Function ValidarTransferenciaP2C(clientid As String, bank As String, reference As String, fecha As String, receiptbank As String, amount As String) As ResultadoOperacion
            Dim resultado As New ResultadoOperacion With {.EjecucionCorrecta = False, .JsonRespuesta = String.Empty}
            Dim Url As String = String.Format("{0}/v2/Transfers/p2c/Validate", urlApiBase)
            Try
                Dim postData As String = String.Format("publickeyid={0}&keyId={1}&clientid={2}&bank={3}&reference={4}&receiptbank={5}&amount={6}&fecha={7}", Uri.EscapeDataString(publickeyid), Uri.EscapeDataString(keyId), Uri.EscapeDataString(clientid), Uri.EscapeDataString(bank), Uri.EscapeDataString(reference), Uri.EscapeDataString(receiptbank), Uri.EscapeDataString(amount), Uri.EscapeDataString(fecha))
                Dim content As New StringContent(postData, Encoding.UTF8, "application/x-www-form-urlencoded")
                Dim response As HttpResponseMessage = ClientHttp.PostAsync(Url, content).Result
                Dim respuestaJson As String = response.Content.ReadAsStringAsync().Result
                ProcesarRespuesta(respuestaJson, resultado)
            Catch ex As Exception
                resultado.EjecucionCorrecta = False
                resultado.Mensaje = "Error crítico: " & ex.Message
            End Try
            Return resultado
        End Function

        ''' <summary>
        ''' Sends accountNumber in place of a phone number, with ordernumber identifying the
        ''' transfer in the form body.
        ''' </summary>
        Public Function EnviarTransferenciaC2P(clientid As String, bank As String, accountNumber As String, receiptbank As String, amount As String, ordernumber As String) As ResultadoOperacion
            Dim resultado As New ResultadoOperacion With {.EjecucionCorrecta = False, .JsonRespuesta = String.Empty}
            Dim Url As String = String.Format("{0}/v2/Transfers/c2p/Send", urlApiBase)
            Try
                Dim postData As String = String.Format("publickeyid={0}&keyId={1}&clientid={2}&bank={3}&ordernumber={4}&accountNumber={5}&amount={6}&receiptbank={7}", Uri.EscapeDataString(publickeyid), Uri.EscapeDataString(keyId), Uri.EscapeDataString(clientid), Uri.EscapeDataString(bank), Uri.EscapeDataString(ordernumber), Uri.EscapeDataString(accountNumber), Uri.EscapeDataString(amount), Uri.EscapeDataString(receiptbank))
                Dim content As New StringContent(postData, Encoding.UTF8, "application/x-www-form-urlencoded")
                Dim response As HttpResponseMessage = ClientHttp.PostAsync(Url, content).Result
                Dim respuestaJson As String = response.Content.ReadAsStringAsync().Result
                ProcesarRespuesta(respuestaJson, resultado)
            Catch ex As Exception
                resultado.EjecucionCorrecta = False
                resultado.Mensaje = "Error crítico: " & ex.Message
            End Try
            Return resultado
        End Function

        ''' <summary>
        ''' Returns transfers sent between the two dates. The parser only counts the records and
        ''' leaves their contents in JsonRespuesta.
        ''' </summary>
        Public Function ObtenerListaTransferenciasEmitidasC2P(startdate As String, enddate As String) As ResultadoOperacion
            Dim resultado As New ResultadoOperacion With {.EjecucionCorrecta = False, .JsonRespuesta = String.Empty}
            Dim Url As String = String.Format("{0}/v2/Transfers/c2p/List", urlApiBase)
            Try
                Dim getUrl As String = String.Format("?PublicKeyId={0}&KeyId={1}&startdate={2}&enddate={3}", Uri.EscapeDataString(publickeyid), Uri.EscapeDataString(keyId), Uri.EscapeDataString(startdate), Uri.EscapeDataString(enddate))
                Dim respuestaJson As String = ClientHttp.GetStringAsync(Url & getUrl).Result
                ProcesarRespuesta(respuestaJson, resultado)
            Catch ex As Exception
                resultado.EjecucionCorrecta = False
                resultado.Mensaje = "Error crítico: " & ex.Message
            End Try
            Return resultado
        End Function

        ''' <summary>
        ''' Counterpart of ObtenerListaTransferenciasEmitidasC2P for incoming P2C transfers, using
        ''' the same query shape.
        ''' </summary>
        Public Function ObtenerListaTransferenciasRecibidasP2C(startdate As String, enddate As String) As ResultadoOperacion
            Dim resultado As New ResultadoOperacion With {.EjecucionCorrecta = False, .JsonRespuesta = String.Empty}
            Dim Url As String = String.Format("{0}/v2/Transfers/p2c/List", urlApiBase)
            Try
                Dim getUrl As String = String.Format("?PublicKeyId={0}&KeyId={1}&startdate={2}&enddate={3}", Uri.EscapeDataString(publickeyid), Uri.EscapeDataString(keyId), Uri.EscapeDataString(startdate), Uri.EscapeDataString(enddate))
                Dim respuestaJson As String = ClientHttp.GetStringAsync(Url & getUrl).Result
                ProcesarRespuesta(respuestaJson, resultado)
            Catch ex As Exception
                resultado.EjecucionCorrecta = False
                resultado.Mensaje = "Error crítico: " & ex.Message
            End Try
            Return resultado
        End Function

        ''' <summary>
        ''' Adds a receiptbank filter to the date range. It is escaped like the other values, so an
        ''' empty string is sent as an empty parameter.
        ''' </summary>
        Public Function ObtenerListaTransaccionesAll(startdate As String, enddate As String, receiptbank As String) As ResultadoOperacion
            Dim resultado As New ResultadoOperacion With {.EjecucionCorrecta = False, .JsonRespuesta = String.Empty}
            Dim Url As String = String.Format("{0}/v2/Movements/GetMovementsList", urlApiBase)
            Try
                Dim getUrl As String = String.Format("?PublicKeyId={0}&KeyId={1}&startdate={2}&enddate={3}&receiptbank={4}", Uri.EscapeDataString(publickeyid), Uri.EscapeDataString(keyId), Uri.EscapeDataString(startdate), Uri.EscapeDataString(enddate), Uri.EscapeDataString(receiptbank))
                Dim respuestaJson As String = ClientHttp.GetStringAsync(Url & getUrl).Result
                ProcesarRespuesta(respuestaJson, resultado)
            Catch ex As Exception
                resultado.EjecucionCorrecta = False
                resultado.Mensaje = "Error crítico: " & ex.Message
            End Try
            Return resultado
        End Function

#End Region

#Region "4. Utilidades"

        ''' <summary>
        ''' operation is forwarded unchanged. The bank list stays in JsonRespuesta for the caller to
        ''' read.
        ''' </summary>
        Public Function ObtenerBancosDisponibles(operation As String) As ResultadoOperacion
            Dim resultado As New ResultadoOperacion With {.EjecucionCorrecta = False, .JsonRespuesta = String.Empty}
            Dim Url As String = String.Format("{0}/v2/payments/GetAffiliatedBanks", urlApiBase)
            Try
                Dim getUrl As String = String.Format("?PublicKeyId={0}&KeyId={1}&operation={2}", Uri.EscapeDataString(publickeyid), Uri.EscapeDataString(keyId), Uri.EscapeDataString(operation))
                Dim respuestaJson As String = ClientHttp.GetStringAsync(Url & getUrl).Result
                ProcesarRespuesta(respuestaJson, resultado)
            Catch ex As Exception
                resultado.EjecucionCorrecta = False
                resultado.Mensaje = "Error crítico: " & ex.Message
            End Try
            Return resultado
        End Function

#End Region

#Region "5. Débito Inmediato"

        ''' <summary>
        ''' A form POST. An object reply whose status is pending stays EjecucionCorrecta True, with
        ''' the PENDIENTE message.
        ''' </summary>
        Public Function DomiciliarPagoDebito(clientid As String, bank As String, phonenumberclient As String, receiptbank As String, amount As String, ordernumber As String) As ResultadoOperacion
            Dim resultado As New ResultadoOperacion With {.EjecucionCorrecta = False, .JsonRespuesta = String.Empty}
            Dim Url As String = String.Format("{0}/v2/Payments/DirectDebit", urlApiBase)
            Try
                Dim postData As String = String.Format("publickeyid={0}&keyId={1}&clientid={2}&bank={3}&ordernumber={4}&phonenumberclient={5}&amount={6}&receiptbank={7}", Uri.EscapeDataString(publickeyid), Uri.EscapeDataString(keyId), Uri.EscapeDataString(clientid), Uri.EscapeDataString(bank), Uri.EscapeDataString(ordernumber), Uri.EscapeDataString(phonenumberclient), Uri.EscapeDataString(amount), Uri.EscapeDataString(receiptbank))
                Dim content As New StringContent(postData, Encoding.UTF8, "application/x-www-form-urlencoded")
                Dim response As HttpResponseMessage = ClientHttp.PostAsync(Url, content).Result
                Dim respuestaJson As String = response.Content.ReadAsStringAsync().Result
                ProcesarRespuesta(respuestaJson, resultado)
            Catch ex As Exception
                resultado.EjecucionCorrecta = False
                resultado.Mensaje = "Error crítico: " & ex.Message
            End Try
            Return resultado
        End Function

        ''' <summary>
        ''' Looks up a direct debit by ordernumber together with bank, receiptbank, date and amount
        ''' in the query string.
        ''' </summary>
        Public Function ValidarPagoDomiciliado(ordernumber As String, fecha As String, bank As String, receiptbank As String, amount As String) As ResultadoOperacion
            Dim resultado As New ResultadoOperacion With {.EjecucionCorrecta = False, .JsonRespuesta = String.Empty}
            Dim Url As String = String.Format("{0}/v2/Payments/GetStatusDirectDebit", urlApiBase)
            Try
                Dim getUrl As String = String.Format("?PublicKeyId={0}&KeyId={1}&bank={2}&receiptbank={3}&date={4}&amount={5}&ordernumber={6}", Uri.EscapeDataString(publickeyid), Uri.EscapeDataString(keyId), Uri.EscapeDataString(bank), Uri.EscapeDataString(receiptbank), Uri.EscapeDataString(fecha), Uri.EscapeDataString(amount), Uri.EscapeDataString(ordernumber))
                Dim respuestaJson As String = ClientHttp.GetStringAsync(Url & getUrl).Result
                ProcesarRespuesta(respuestaJson, resultado)
            Catch ex As Exception
                resultado.EjecucionCorrecta = False
                resultado.Mensaje = "Error crítico: " & ex.Message
            End Try
            Return resultado
        End Function

        ''' <summary>
        ''' Lists direct debits between startdate and enddate through the same GET and parse path as
        ''' the other list methods.
        ''' </summary>
        Public Function ObtenerListaPagoDomiciliado(startdate As String, enddate As String) As ResultadoOperacion
            Dim resultado As New ResultadoOperacion With {.EjecucionCorrecta = False, .JsonRespuesta = String.Empty}
            Dim Url As String = String.Format("{0}/v2/Payments/GetListDirectDebit", urlApiBase)
            Try
                Dim getUrl As String = String.Format("?PublicKeyId={0}&KeyId={1}&startdate={2}&enddate={3}", Uri.EscapeDataString(publickeyid), Uri.EscapeDataString(keyId), Uri.EscapeDataString(startdate), Uri.EscapeDataString(enddate))
                Dim respuestaJson As String = ClientHttp.GetStringAsync(Url & getUrl).Result
                ProcesarRespuesta(respuestaJson, resultado)
            Catch ex As Exception
                resultado.EjecucionCorrecta = False
                resultado.Mensaje = "Error crítico: " & ex.Message
            End Try
            Return resultado
        End Function

#End Region

    End Class

#End Region

#Region "Pagos API Zelle"

    ''' <summary>
    ''' GetToken logs in and stores the returned token. ValidarPagoZelle logs in lazily when no
    ''' token is held, while ObtenerListaZellesRecibidos uses whatever token is stored. Validation
    ''' results depend only on the HTTP status; the transaction list goes through ProcesarRespuesta.
    ''' </summary>
    Public Class InstaPagoApiZelle

        Private ReadOnly Property urlApiBase As String
            Get
                ' Resolved through Api on each access. The paths appended below are added after
                ' this base's own /api segment.
                Return Api("https://api.pagosz.instapago.com/api")
            End Get
        End Property

#Region "Autenticacion"
        Public Property user As String = ""
        Public Property password As String = ""
        Public Property typeLogin As Integer = 1

#End Region


#Region "propiedades"
        ''' <summary>
        ''' Written only by GetToken. Both authenticated calls send it as the whole Authorization
        ''' header value, with no scheme prefix added.
        ''' </summary>
        Private Property BearerToken As String = ""

#End Region
#Region "Metodos Privados"
        ''' <summary>
        ''' The parameter is untyped, so the argument arrives as Object and is converted to String
        ''' for JObject.Parse. JSON that is not an object throws.
        ''' </summary>
        Private Function String2JsonObj(ByVal s) As JObject
            Dim txtResult = JObject.Parse(s)
            Return txtResult
        End Function

        ''' <summary>
        ''' Applies the same array and object rules as the Multibanco parser. The difference is how
        ''' an empty message is filled.
        ''' </summary>
        Private Sub ProcesarRespuesta(ByVal respuestaJson As String, ByRef resultado As ResultadoOperacion)
            Try
                resultado.JsonRespuesta = respuestaJson
                Dim json As JToken = JToken.Parse(respuestaJson)

                If json.Type = JTokenType.Array Then
                    ' ---- Caso ARRAY ----
                    Dim arr As JArray = CType(json, JArray)
                    resultado.EjecucionCorrecta = True

                    If arr.Count > 0 Then
                        resultado.Mensaje = String.Format("Lista recibida correctamente. Total registros: {0}", arr.Count)
                    Else
                        resultado.Mensaje = "Lista recibida correctamente, pero está vacía (0 registros)."
                    End If

                ElseIf json.Type = JTokenType.Object Then
                    ' ---- Caso OBJETO ----
                    Dim objeto As JObject = CType(json, JObject)

                    ' --- 1. Inicialización de variables ---
                    Dim pSuccess As Boolean = False
                    Dim pCode As String = ""
                    Dim pMessage As String = ""
                    Dim pStatus As String = ""

                    ' --- 2. Extracción segura de propiedades ---
                    If objeto("success") IsNot Nothing Then
                        pSuccess = objeto.Value(Of Boolean)("success")
                    End If

                    If objeto("code") IsNot Nothing Then
                        pCode = objeto.Value(Of String)("code")
                    End If

                    If objeto("message") IsNot Nothing Then
                        Dim msgToken As JToken = objeto("message")
                        If msgToken.Type = JTokenType.String Then
                            pMessage = msgToken.Value(Of String)()
                        ElseIf msgToken.Type = JTokenType.Array Then
                            Dim arrMsg As JArray = CType(msgToken, JArray)
                            If arrMsg.Count > 0 Then
                                pMessage = msgToken.ToString()
                            Else
                                pMessage = "Array vacío"
                            End If
                        Else
                            pMessage = msgToken.ToString()
                        End If
                    End If

                    ' Status (Intentamos obtenerlo, ya sea de 'status' o 'trx_status')
                    If objeto("status") IsNot Nothing Then
                        pStatus = objeto.Value(Of String)("status")
                    End If

                    If objeto("trx_status") IsNot Nothing Then
                        ' As in the Multibanco parser, trx_status overrides status when both are
                        ' present.
                        pStatus = objeto.Value(Of String)("trx_status")
                    End If

                    ' Si no hay mensaje específico, ponemos uno por defecto para que no quede vacío
                    If String.IsNullOrEmpty(pMessage) Then pMessage = "Operación procesada"

                    ' Unlike the Multibanco parser, the default text is applied whatever the
                    ' outcome. A failed reply without a message therefore carries "Operación
                    ' procesada".
                    resultado.Mensaje = pMessage

                    ' --- 3. Determinación de éxito (Código 200/201 + Success=true) ---
                    If pSuccess AndAlso (pCode = "200" OrElse pCode = "201") Then
                        ' Caso Feliz base
                        resultado.EjecucionCorrecta = True

                        ' Si el status indica Rechazado o Pending, ACLARAMOS el mensaje
                        If Not String.IsNullOrEmpty(pStatus) Then
                            If pStatus.ToLower() = "rejected" OrElse pStatus.ToLower() = "failed" Then
                                ' La API entendió, pero el Banco rechazó (Ej. Ordenante inválido)
                                ' Si ejecucionCorrecta = True, entonces en la pantalla se mostrará en verde,
                                ' Pero debemos indicar que la transaccion esta fallida
                                resultado.EjecucionCorrecta = False

                                resultado.Mensaje = String.Format("Operación creada pero RECHAZADA por el banco. Estatus: {0}. Mensaje: {1}", pStatus, pMessage)

                            ElseIf pStatus.ToLower() = "pending" Then
                                resultado.Mensaje = String.Format("Operación creada y PENDIENTE de aprobación. Estatus: {0}. Mensaje: {1}", pStatus, pMessage)
                            End If
                        End If

                    Else
                        ' Fallo general (Success=false o codigo incorrecto)
                        resultado.EjecucionCorrecta = False

                        ' Si no se seteó un mensaje específico de status, ponemos uno genérico
                        If String.IsNullOrWhiteSpace(resultado.Mensaje) Then
                            resultado.Mensaje = String.Format("Operación fallida. Success: {0}, Code: {1}", pSuccess, pCode)
                        End If
                    End If

                Else
                    resultado.EjecucionCorrecta = False
                    resultado.Mensaje = "Formato de respuesta desconocido."
                End If

            Catch ex As Exception
                resultado.EjecucionCorrecta = False
                resultado.Mensaje = "Error al interpretar JSON: " & ex.Message
            End Try
        End Sub

#End Region

#Region "Metodos Publicos"

        ''' <summary>
        ''' Obtiene el token de autenticacion de la api instapago
        ''' </summary>
        Public Function GetToken() As ResultadoOperacion
            Dim resultado As New ResultadoOperacion With {.EjecucionCorrecta = False, .JsonRespuesta = String.Empty}
            ' Appended to urlApiBase, which already ends in /api.
            Dim Url As String = String.Format("{0}/api/v1/auth/email/login", urlApiBase)

            Try
                ' 1) Crear el HttpRequestMessage para el login
                Dim requestMessage As New HttpRequestMessage(HttpMethod.Post, Url)

                ' 2) Crear el objeto con los datos del login 
                Dim bodyData As New Dictionary(Of String, Object)
                ' The keys must match the login API: email, password and tipoLogin. typeLogin is
                ' serialized as a JSON number.
                bodyData.Add("email", user)
                bodyData.Add("password", password)
                bodyData.Add("tipoLogin", typeLogin)

                ' 3) Convertir el Diccionario a JSON usando Newtonsoft.Json
                Dim jsonBody As String = JsonConvert.SerializeObject(bodyData)

                ' 4) el Content del requestMessage
                requestMessage.Content = New StringContent(jsonBody, Encoding.UTF8, "application/json")

                ' 5) Enviamos la solicitud
                Dim httpResponse As HttpResponseMessage = ClientHttp.SendAsync(requestMessage).GetAwaiter().GetResult()

                ' 6) Leemos el contenido de la respuesta como string (JSON)
                Dim responseString As String = httpResponse.Content.ReadAsStringAsync().GetAwaiter().GetResult()

                ' 7) Verificamos si el código de estado es OK (200)
                If httpResponse.StatusCode = HttpStatusCode.OK Then
                    ' Success depends only on HTTP 200. The body is then parsed just to read the
                    ' token.
                    resultado.EjecucionCorrecta = True
                    resultado.Mensaje = "OK"
                    resultado.JsonRespuesta = responseString

                    Dim txtResult As JObject = String2JsonObj(responseString)
                    ' Reads the top-level token key. If it is missing, BearerToken becomes
                    ' Nothing, which VB compares equal to "", so the next ValidarPagoZelle logs in
                    ' again.
                    BearerToken = txtResult.Value(Of String)("token")

                Else
                    ' The error body must be a JSON object with an errors key. Otherwise parsing
                    ' or the ToString call throws, and the caller gets "Error crítico" without the
                    ' HTTP status code.
                    Dim txtResult As JObject = String2JsonObj(responseString)
                    ' El servidor nos respondió con un error (4xx o 5xx)
                    resultado.EjecucionCorrecta = False
                    resultado.Mensaje = String.Format("Error al obtener token. Código HTTP: {0}. Respuesta: {1}", httpResponse.StatusCode, txtResult("errors").ToString())
                    resultado.JsonRespuesta = responseString
                End If

            Catch ex As Exception
                ' Manejo de cualquier excepción inesperada
                resultado.EjecucionCorrecta = False
                resultado.Mensaje = "Error crítico: " & ex.Message
            End Try

            Return resultado
        End Function

        ''' <summary>
        ''' Valida si la transaccion efectivamente se realizo
        ''' </summary>
        ''' <param name="referencia">Referencia del pago a validar</param>
        ''' <param name="monto">Monto a validar</param>
        Public Function ValidarPagoZelle(ByVal referencia As String, ByVal monto As Decimal) As ResultadoOperacion
            ' A POST with a JSON body holding monto and referencia. The outcome reflects only the
            ' HTTP status code.
            Dim resultado As New ResultadoOperacion With {.EjecucionCorrecta = False, .JsonRespuesta = String.Empty}
            Dim Url As String = String.Format("{0}/api/v1/transacciones/validar", urlApiBase)
            Try
                ' The token comes from the sign-in, made once before the first validation.
                If BearerToken = "" Then GetToken()
                ' The login above runs only while BearerToken is empty, and its own result is not
                ' inspected here.
                Dim requestMessage As New HttpRequestMessage(HttpMethod.Post, Url)
                requestMessage.Headers.Add("Authorization", BearerToken)

                ' 2) Crear el objeto con los datos de la validación
                Dim bodyData As New Dictionary(Of String, Object)
                ' FormatNumber rounds to two decimals through a culture-formatted string, and CDec
                ' parses it back in the same culture. For example, 1234.567 becomes 1234.57 and is
                ' serialized as a JSON number.
                bodyData.Add("monto", CDec(FormatNumber(monto, 2)))
                bodyData.Add("referencia", referencia)

                ' 3) Convertir el Diccionario a JSON usando Newtonsoft.Json
                Dim jsonBody As String = JsonConvert.SerializeObject(bodyData)

                ' 4) el Content del requestMessage
                requestMessage.Content = New StringContent(jsonBody, Encoding.UTF8, "application/json")

                ' 5) Enviamos la solicitud
                Dim httpResponse As HttpResponseMessage = ClientHttp.SendAsync(requestMessage).GetAwaiter().GetResult()

                ' 6) Leemos el contenido de la respuesta como string (JSON)
                Dim responseString As String = httpResponse.Content.ReadAsStringAsync().GetAwaiter().GetResult()

                ' 7) Verificamos si el código de estado es OK (200)
                If httpResponse.StatusCode = HttpStatusCode.OK Then
                    ' The body is stored but not parsed. Any success or status fields inside it
                    ' have no effect on EjecucionCorrecta.
                    resultado.EjecucionCorrecta = True
                    resultado.Mensaje = "OK"
                    resultado.JsonRespuesta = responseString
                Else
                    ' El servidor nos respondió con un error (4xx o 5xx)
                    resultado.EjecucionCorrecta = False
                    resultado.Mensaje = String.Format("Error al validar pago. Código HTTP: {0}. Respuesta: {1}", httpResponse.StatusCode, responseString)
                    resultado.JsonRespuesta = responseString
                End If

            Catch ex As Exception
                resultado.EjecucionCorrecta = False
                resultado.Mensaje = "Error crítico: " & ex.Message
            End Try
            Return resultado
        End Function

        ''' <summary>
        ''' Obtiene el historial de transacciones (con filtros opcionales por fecha).
        ''' </summary>
        ''' <param name="fechaInicio">Fecha de inicio (inclusive).</param>
        ''' <param name="fechaFin">Fecha de fin (inclusive).</param>
        Public Function ObtenerListaZellesRecibidos(ByVal fechaInicio As Date, ByVal fechaFin As Date) As ResultadoOperacion
            ' Does not call GetToken. GetToken, or a ValidarPagoZelle that logged in, must already
            ' have run on this instance, otherwise the stored token is empty.
            Dim resultado As New ResultadoOperacion With {.EjecucionCorrecta = False, .JsonRespuesta = String.Empty}

            Try
                ' Convertimos DateTime a string con formato "yyyy-MM-ddTHH:mm:ssK" (muy típico en APIs REST).
                Dim FechaInicioStr As String = fechaInicio.ToString("yyyy-MM-ddTHH:mm:ssK")
                Dim FechaFinStr As String = fechaFin.ToString("yyyy-MM-ddTHH:mm:ssK")

                ' Ajuste de la URL con parámetros
                '  Además, con EscapeDataString para los parámetros que van en la URL
                '  Ejemplo: /api/v1/transacciones?desde=2025-01-01&hasta=2025-01-31

                Dim safeFechaInicio As String = System.Uri.EscapeDataString(FechaInicioStr)
                ' Escaping turns each colon into %3A and a plus sign in a positive offset into
                ' %2B, so the offset survives the query string.
                Dim safeFechaFin As String = System.Uri.EscapeDataString(FechaFinStr)

                ' Armamos la URL final
                Dim Url As String = String.Format("{0}/api/v1/transacciones?desde={1}&hasta={2}",
                                                  urlApiBase,
                                                  safeFechaInicio,
                                                  safeFechaFin)

                '------------------------------------------------------
                ' 2) Crear el HttpRequestMessage para obtener el historial
                '------------------------------------------------------
                Dim requestMessage As New HttpRequestMessage(HttpMethod.Get, Url)

                ' Autorización mediante el token obtenido
                requestMessage.Headers.Add("Authorization", BearerToken)

                ' Enviamos la solicitud
                Dim httpResponse As HttpResponseMessage = ClientHttp.SendAsync(requestMessage).GetAwaiter().GetResult()

                ' Leemos el contenido de la respuesta como string (JSON)
                Dim responseString As String = httpResponse.Content.ReadAsStringAsync().GetAwaiter().GetResult()

                ' Parsed with this class's ProcesarRespuesta, so an array of transactions is
                ' reported as success with its count.
                ProcesarRespuesta(responseString, resultado)

            Catch ex As Exception
                resultado.EjecucionCorrecta = False
                resultado.Mensaje = "Error crítico al consultar transacciones: " & ex.Message
            End Try

            Return resultado
        End Function


#End Region
    End Class

#End Region

#Region "Pagos Gateway"

    ''' <summary>
    ''' Not held by InstaPagos; callers create it themselves. Card payments go in two steps:
    ''' GenerarPago obtains a PaymentRequestId, then ProcesarPago or ProcesarPagoToken completes the
    ''' payment with it. Every gateway request sets the CommerceId default header first.
    ''' </summary>
    Public Class InstaPagoGateway

        ' URL base para las operaciones de API (puedes ajustarlas según la documentación)
        Private ReadOnly urlApiBase As String = "https://stage.api.gateway.instapago.net/api/"

        ' URL base para la tokenización (Vault)
        Private ReadOnly urlApiToken As String = "https://stage.vault.instapago.net/"

        '-------------------------------------------------------------------------------------
        ' Propiedades globales: keyId, publickeyid, CommerceId 
        ' (si aplica en tu contexto de uso mediante ClientHttp).
        '-------------------------------------------------------------------------------------

        Private ReadOnly keyId As String = ""
        ''' <summary>
        ''' keyId and publickeyid appear only in the ObtenerListaPagosP2P query string.
        ''' </summary>
        Private ReadOnly publickeyid As String = ""
        ''' <summary>
        ''' Sent as the CommerceId default header before each gateway POST or GET. The vault call in
        ''' GenerarPagoToken does not set it.
        ''' </summary>
        Private ReadOnly CommerceId As String = ""

#Region "Metodos Privados"

        ''' <summary>
        ''' Procesa la respuesta JSON de la API de Instapago y la asigna a un objeto ResultadoOperacion.
        ''' Maneja tanto respuestas que son JSON Array como JSON Object.
        ''' </summary>
        ''' <param name="respuestaJson">Cadena JSON recibida de la API.</param>
        ''' <param name="resultado">Objeto ResultadoOperacion a llenar con la información procesada.</param>
        Private Sub ProcesarRespuesta(ByVal respuestaJson As String, ByRef resultado As ResultadoOperacion)
            ' Same rules as the Zelle parser, including the default "Operación procesada" for any
            ' object reply without a message.
            Try
                resultado.JsonRespuesta = respuestaJson

                ' Parsear la respuesta JSON
                Dim json As JToken = JToken.Parse(respuestaJson)

                If json.Type = JTokenType.Array Then
                    ' ---- Caso ARRAY ----
                    Dim arr As JArray = CType(json, JArray)
                    resultado.EjecucionCorrecta = True

                    If arr.Count > 0 Then
                        resultado.Mensaje = String.Format("Lista recibida correctamente. Total registros: {0}", arr.Count)
                    Else
                        resultado.Mensaje = "Lista recibida correctamente, pero está vacía (0 registros)."
                    End If

                ElseIf json.Type = JTokenType.Object Then
                    ' ---- Caso OBJETO ----
                    Dim objeto As JObject = CType(json, JObject)

                    ' --- 1. Inicialización de variables ---
                    Dim pSuccess As Boolean = False
                    Dim pCode As String = ""
                    Dim pMessage As String = ""
                    Dim pStatus As String = ""

                    ' --- 2. Extracción segura de propiedades ---
                    If objeto("success") IsNot Nothing Then
                        pSuccess = objeto.Value(Of Boolean)("success")
                    End If

                    If objeto("code") IsNot Nothing Then
                        pCode = objeto.Value(Of String)("code")
                    End If

                    If objeto("message") IsNot Nothing Then
                        Dim msgToken As JToken = objeto("message")
                        If msgToken.Type = JTokenType.String Then
                            pMessage = msgToken.Value(Of String)()
                        ElseIf msgToken.Type = JTokenType.Array Then
                            Dim arrMsg As JArray = CType(msgToken, JArray)
                            If arrMsg.Count > 0 Then
                                pMessage = msgToken.ToString()
                            Else
                                pMessage = "Array vacío"
                            End If
                        Else
                            pMessage = msgToken.ToString()
                        End If
                    End If

                    ' Status (Intentamos obtenerlo, ya sea de 'status' o 'trx_status')
                    If objeto("status") IsNot Nothing Then
                        pStatus = objeto.Value(Of String)("status")
                    End If

                    If objeto("trx_status") IsNot Nothing Then
                        pStatus = objeto.Value(Of String)("trx_status")
                    End If

                    ' Si no hay mensaje específico, ponemos uno por defecto para que no quede vacío
                    If String.IsNullOrEmpty(pMessage) Then pMessage = "Operación procesada"

                    resultado.Mensaje = pMessage

                    ' --- 3. Determinación de éxito (Código 200/201 + Success=true) ---
                    If pSuccess AndAlso (pCode = "200" OrElse pCode = "201") Then
                        ' Caso Feliz base
                        resultado.EjecucionCorrecta = True

                        ' Si el status indica Rechazado o Pending, ACLARAMOS el mensaje
                        If Not String.IsNullOrEmpty(pStatus) Then
                            If pStatus.ToLower() = "rejected" OrElse pStatus.ToLower() = "failed" Then
                                ' La API entendió, pero el Banco rechazó (Ej. Ordenante inválido)
                                ' Si ejecucionCorrecta = True, entonces en la pantalla se mostrará en verde,
                                ' Pero debemos indicar que la transaccion esta fallida
                                resultado.EjecucionCorrecta = False

                                resultado.Mensaje = String.Format("Operación creada pero RECHAZADA por el banco. Estatus: {0}. Mensaje: {1}", pStatus, pMessage)

                            ElseIf pStatus.ToLower() = "pending" Then
                                resultado.Mensaje = String.Format("Operación creada y PENDIENTE de aprobación. Estatus: {0}. Mensaje: {1}", pStatus, pMessage)
                            End If
                        End If

                    Else
                        ' Fallo general (Success=false o codigo incorrecto)
                        resultado.EjecucionCorrecta = False

                        ' Si no se seteó un mensaje específico de status, ponemos uno genérico
                        If String.IsNullOrWhiteSpace(resultado.Mensaje) Then
                            resultado.Mensaje = String.Format("Operación fallida. Success: {0}, Code: {1}", pSuccess, pCode)
                        End If
                    End If

                Else
                    resultado.EjecucionCorrecta = False
                    resultado.Mensaje = "Formato de respuesta desconocido."
                End If

            Catch ex As Exception
                resultado.EjecucionCorrecta = False
                resultado.Mensaje = "Error al interpretar JSON: " & ex.Message
            End Try
        End Sub

#End Region

#Region "Metodos Publicos"

        ' 1. Generar venta con wallet
        Public Function GenerarPago(amount As String, orderNumber As String, concept As String) As ResultadoOperacion
            ' Sends amount as a JSON string with the currency fixed to VES. The reply must carry
            ' success true and code 200 or 201 before the callers look for data.Id.
            Dim resultado As New ResultadoOperacion With {.EjecucionCorrecta = False, .JsonRespuesta = String.Empty}
            Dim Url As String = String.Format("{0}/payment/Generate", urlApiBase)

            Try
                Dim jsonObj As New JObject
                jsonObj("amount") = amount
                jsonObj("Currency") = "VES"
                jsonObj("OrderNumber") = orderNumber
                jsonObj("Concept") = concept

                Dim jsonBody As String = jsonObj.ToString()
                Dim content As New StringContent(jsonBody, Encoding.UTF8, "application/json")
                ' Removing before adding keeps a single CommerceId value, since Add would
                ' otherwise append another one. The header stays on ClientHttp for later requests
                ' through it.
                ClientHttp.DefaultRequestHeaders.Remove("CommerceId")
                ClientHttp.DefaultRequestHeaders.Add("CommerceId", CommerceId)

                Dim response As HttpResponseMessage = ClientHttp.PostAsync(Url, content).Result
                Dim respuestaJson As String = response.Content.ReadAsStringAsync().Result

                ProcesarRespuesta(respuestaJson, resultado)
            Catch ex As Exception
                resultado.EjecucionCorrecta = False
                resultado.Mensaje = "Error Gateway: " & ex.Message
            End Try
            Return resultado
        End Function

        ' 2. Procesar el pago (confirmación)
        Public Function ProcesarPago(amount As String, orderNumber As String, concept As String, CardNumber As String, CardHolderName As String, ClientId As String, PayerEmail As String, PayerPhone As String, ExpirationDate As String, AccountType As String, Pin As String, CVC As String, Address As String, City As String, State As String, Country As String, Description As String, ZipCode As String) As ResultadoOperacion
            ' Makes two calls: first GenerarPago, whose reply supplies data.Id, then a POST to
            ' payment/send with the card data and that id. Any step that fails returns at once
            ' with EjecucionCorrecta still False.
            Dim resultado As New ResultadoOperacion With {.EjecucionCorrecta = False, .JsonRespuesta = String.Empty}
            Dim Url As String = String.Format("{0}/payment/send", urlApiBase)

            ' Called outside any Try here; GenerarPago catches its own errors and reports them in
            ' its result.
            Dim resGenerarPago As ResultadoOperacion = GenerarPago(amount, orderNumber, concept)
            If Not resGenerarPago.EjecucionCorrecta Then
                resultado.Mensaje = "Error al generar el ID de pago inicial: " & resGenerarPago.Mensaje
                Return resultado
            End If

            Dim PaymentRequestId As String = String.Empty
            Try
                ' For example, a reply of {"data":{"Id":"7"}} yields PaymentRequestId "7". If data
                ' is a plain value instead of an object, indexing it throws and lands in the
                ' catch.
                Dim jsonResGenPago As JObject = JObject.Parse(resGenerarPago.JsonRespuesta)
                If jsonResGenPago("data") IsNot Nothing AndAlso jsonResGenPago("data")("Id") IsNot Nothing Then
                    PaymentRequestId = jsonResGenPago("data")("Id").ToString()
                Else
                    resultado.Mensaje = "No se encontró el PaymentRequestId (data.Id) en la respuesta de GenerarPago."
                    Return resultado
                End If
            Catch ex As Exception
                resultado.Mensaje = "Error al parsear el ID del pago: " & ex.Message
                Return resultado
            End Try

            Try
                Dim jsonObj As New JObject
                ' The card, payer and address fields are sent as JSON strings exactly as received,
                ' next to the PaymentRequestId from the first step.
                jsonObj("amount") = amount
                jsonObj("Currency") = "VES"
                jsonObj("OrderNumber") = orderNumber
                jsonObj("CardNumber") = CardNumber
                jsonObj("CardHolderName") = CardHolderName
                jsonObj("ClientId") = ClientId
                jsonObj("PayerEmail") = PayerEmail
                jsonObj("PayerPhone") = PayerPhone
                jsonObj("ExpirationDate") = ExpirationDate
                jsonObj("AccountType") = AccountType
                jsonObj("Pin") = Pin
                jsonObj("CVC") = CVC
                jsonObj("Address") = Address
                jsonObj("City") = City
                jsonObj("State") = State
                jsonObj("Country") = Country
                jsonObj("Description") = Description
                jsonObj("PaymentRequestId") = PaymentRequestId
                jsonObj("ZipCode") = ZipCode
                Dim jsonBody As String = jsonObj.ToString()
                Dim content As New StringContent(jsonBody, Encoding.UTF8, "application/json")
                ' The CommerceId header is reset here as well, so a CommerceId changed by any
                ' other request on the shared client is overwritten before this POST.
                ClientHttp.DefaultRequestHeaders.Remove("CommerceId")
                ClientHttp.DefaultRequestHeaders.Add("CommerceId", CommerceId)

                Dim response As HttpResponseMessage = ClientHttp.PostAsync(Url, content).Result
                Dim respuestaJson As String = response.Content.ReadAsStringAsync().Result

                ProcesarRespuesta(respuestaJson, resultado)
            Catch ex As Exception
                resultado.EjecucionCorrecta = False
                resultado.Mensaje = "Error Gateway: " & ex.Message
            End Try
            Return resultado
        End Function

        ' 3. Generar token
        Public Function GenerarPagoToken(CardHolderId As String, CardHolder As String, CreditCardNumber As String, ExpirationDate As String, CVV2 As String, AffiliateId As String) As ResultadoOperacion
            ' A form POST to the vault address. The reply goes through the shared parser, so it
            ' must carry success true and code 200 or 201, or ProcesarPagoToken stops.
            Dim resultado As New ResultadoOperacion With {.EjecucionCorrecta = False, .JsonRespuesta = String.Empty}
            Dim Url As String = String.Format("{0}/SaveCard", urlApiToken)

            Try
                Dim postData As String = String.Format("CardHolderId={0}&CardHolder={1}&CreditCardNumber={2}&ExpirationDate={3}&CVV2={4}&AffiliateId={5}",
                                                       Uri.EscapeDataString(CardHolderId),
                                                       Uri.EscapeDataString(CardHolder),
                                                       Uri.EscapeDataString(CreditCardNumber),
                                                       Uri.EscapeDataString(ExpirationDate),
                                                       Uri.EscapeDataString(CVV2),
                                                       Uri.EscapeDataString(AffiliateId))

                Dim content As New StringContent(postData, Encoding.UTF8, "application/x-www-form-urlencoded")

                Dim response As HttpResponseMessage = ClientHttp.PostAsync(Url, content).Result
                Dim respuestaJson As String = response.Content.ReadAsStringAsync().Result

                ProcesarRespuesta(respuestaJson, resultado)

            Catch ex As Exception
                resultado.EjecucionCorrecta = False
                resultado.Mensaje = "Error crítico: " & ex.Message
            End Try
            Return resultado
        End Function

        ' 4. Procesar el pago (confirmación) con token
        Public Function ProcesarPagoToken(amount As String, orderNumber As String, description As String, clientId As String, payerEmail As String, payerPhone As String, CardHolderId As String, CardHolder As String, CreditCardNumber As String, ExpirationDate As String, cvc As String, AffiliateId As String) As ResultadoOperacion
            ' Runs in this order: GenerarPago, then card tokenization, then reading the token,
            ' then reading data.Id, then the POST to GenerateWithToken. Each failed step returns
            ' its own message with EjecucionCorrecta False.
            Dim resultado As New ResultadoOperacion With {.EjecucionCorrecta = False, .JsonRespuesta = String.Empty}

            Dim resGenerarPago As ResultadoOperacion = GenerarPago(amount, orderNumber, description)
            If Not resGenerarPago.EjecucionCorrecta Then
                resultado.Mensaje = "Error al generar el ID de pago inicial: " & resGenerarPago.Mensaje
                Return resultado
            End If

            Dim PaymentRequestId As String = String.Empty

            ' Tokenization runs after GenerarPago has already succeeded. A vault failure therefore
            ' returns after the payment request exists on the gateway.
            Dim resGenerarPagoToken As ResultadoOperacion = GenerarPagoToken(CardHolderId, CardHolder, CreditCardNumber, ExpirationDate, cvc, AffiliateId)

            If Not resGenerarPagoToken.EjecucionCorrecta Then
                resultado.Mensaje = "Error al tokenizar tarjeta: " & resGenerarPagoToken.Mensaje
                Return resultado
            Else
                Dim token As String = String.Empty
                Try
                    Dim jsonGenPagoToken As JObject = JObject.Parse(resGenerarPagoToken.JsonRespuesta)
                    ' The vault token is read from the top-level token key of the vault reply.
                    If jsonGenPagoToken("token") IsNot Nothing Then
                        token = jsonGenPagoToken("token").ToString()
                    Else
                        resultado.Mensaje = "No se recibió el 'token' en la respuesta del Vault."
                        Return resultado
                    End If
                Catch ex As Exception
                    resultado.Mensaje = "Error al parsear token del Vault: " & ex.Message
                    Return resultado
                End Try

                Try
                    Dim jsonResGenPago As JObject = JObject.Parse(resGenerarPago.JsonRespuesta)
                    If jsonResGenPago("data") IsNot Nothing AndAlso jsonResGenPago("data")("Id") IsNot Nothing Then
                        PaymentRequestId = jsonResGenPago("data")("Id").ToString()
                    Else
                        resultado.Mensaje = "No se encontró el PaymentRequestId (data.Id) en la respuesta de GenerarPago."
                        Return resultado
                    End If
                Catch ex As Exception
                    resultado.Mensaje = "Error al parsear el ID del pago: " & ex.Message
                    Return resultado
                End Try

                ' This request carries the token and CVC instead of the card number and expiry,
                ' along with the same PaymentRequestId obtained from GenerarPago.
                Dim Url As String = String.Format("{0}/payment/GenerateWithToken", urlApiBase)

                Try
                    Dim jsonObj As New JObject
                    jsonObj("OrderNumber") = orderNumber
                    jsonObj("token") = token
                    jsonObj("ClientId") = clientId
                    jsonObj("PayerEmail") = payerEmail
                    jsonObj("PayerPhone") = payerPhone
                    jsonObj("CVC") = cvc
                    jsonObj("amount") = amount
                    jsonObj("Description") = description
                    jsonObj("PaymentRequestId") = PaymentRequestId
                    jsonObj("Currency") = "VES"
                    Dim jsonBody As String = jsonObj.ToString()
                    Dim content As New StringContent(jsonBody, Encoding.UTF8, "application/json")
                    ClientHttp.DefaultRequestHeaders.Remove("CommerceId")
                    ClientHttp.DefaultRequestHeaders.Add("CommerceId", CommerceId)

                    Dim response As HttpResponseMessage = ClientHttp.PostAsync(Url, content).Result
                    Dim respuestaJson As String = response.Content.ReadAsStringAsync().Result

                    ProcesarRespuesta(respuestaJson, resultado)
                Catch ex As Exception
                    resultado.EjecucionCorrecta = False
                    resultado.Mensaje = "Error Gateway (Token): " & ex.Message
                End Try
            End If
            Return resultado
        End Function

        ' 5. Consultar pago
        Public Function ObtenerListaPagosP2P(startdate As String, enddate As String) As ResultadoOperacion
            ' A GET to payment/GetPayment. The keys go in the query string and CommerceId in the
            ' default header; a non-success status throws inside GetStringAsync.
            Dim resultado As New ResultadoOperacion With {.EjecucionCorrecta = False, .JsonRespuesta = String.Empty}
            Dim Url As String = String.Format("{0}/payment/GetPayment", urlApiBase)
            Try
                Dim getUrl As String = String.Format("?PublicKeyId={0}&KeyId={1}&startdate={2}&enddate={3}", Uri.EscapeDataString(publickeyid), Uri.EscapeDataString(keyId), Uri.EscapeDataString(startdate), Uri.EscapeDataString(enddate))
                ClientHttp.DefaultRequestHeaders.Remove("CommerceId")
                ClientHttp.DefaultRequestHeaders.Add("CommerceId", CommerceId)

                Dim respuestaJson As String = ClientHttp.GetStringAsync(Url & getUrl).Result
                ProcesarRespuesta(respuestaJson, resultado)
            Catch ex As Exception
                resultado.EjecucionCorrecta = False
                resultado.Mensaje = "Error crítico: " & ex.Message
            End Try
            Return resultado
        End Function

#End Region

    End Class

#End Region

#Region "Pagos Cashea"

    ''' <summary>
    ''' Every request adds idkey and publickeyid to its own HttpRequestMessage, so these headers
    ''' never reach the shared default headers. Methods return different types: ResultadoOperacion
    ''' for locations and cancellation, and dedicated classes for creating, verifying and confirming
    ''' orders.
    ''' </summary>
    Public Class InstaPagosCashea

        ' URL base para las operaciones de API
        Private ReadOnly Property urlApiBase As String
            Get
                ' This base ends with a slash. Each method trims the trailing slashes before
                ' appending its path, so joins have one slash even when Api returns the override
                ' followed by the host and "/".
                Return Api("https://api.bnpl.instapago.com/")
            End Get
        End Property

        ''' <summary>
        ''' ApiKey is stored by CargarConfiguracion. Only KeyId, PublicKeyId and locationId go into
        ''' requests here.
        ''' </summary>
        Public Property ApiKey As String = ""
        Public Property KeyId As String = ""
        Public Property PublicKeyId As String = ""
        Public Property locationId As String = ""

#Region "Metodos Privados"


        Private Function String2JsonObj(ByVal s) As JObject
            Dim txtResult = JObject.Parse(s)
            Return txtResult
        End Function


#End Region

#Region "Metodos Publicos"

        ''' <summary>
        ''' Starts by assuming success. Arrays, scalars and objects without a success key all count
        ''' as success with "Operación procesada". For example, {"success":false,"message":"x"}
        ''' gives False and "x". An empty body fails to parse and is reported as a JSON error.
        ''' </summary>
        Private Sub ProcesarRespuesta(ByVal respuestaJson As String, ByRef resultado As ResultadoOperacion)
            Try
                resultado.JsonRespuesta = respuestaJson
                Dim json As JToken = JToken.Parse(respuestaJson)
                resultado.EjecucionCorrecta = True
                resultado.Mensaje = "Operación procesada"

                If json.Type = JTokenType.Object Then
                    Dim objeto As JObject = CType(json, JObject)

                    If objeto("success") IsNot Nothing Then
                        resultado.EjecucionCorrecta = objeto.Value(Of Boolean)("success")
                    End If

                    If objeto("message") IsNot Nothing Then
                        resultado.Mensaje = objeto.Value(Of String)("message")
                    End If

                End If

            Catch ex As Exception
                resultado.EjecucionCorrecta = False
                resultado.Mensaje = "Error al interpretar JSON: " & ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' A GET to bnpl/locations with the provider fixed to cashea in the query string.
        ''' </summary>
        Public Function ObtenerPuntosDeVenta() As ResultadoOperacion
            Dim resultado As New ResultadoOperacion With {.EjecucionCorrecta = False, .JsonRespuesta = String.Empty}
            Dim Url = urlApiBase
            ' TrimEnd removes every trailing slash, not just one.
            If Url.EndsWith("/") Then Url = Url.TrimEnd("/"c)
            Url = String.Format("{0}/bnpl/locations?provider=cashea", Url)

            Try

                Dim requestMessage As New HttpRequestMessage(HttpMethod.Get, Url)
                ' Headers go on this request only, so different KeyId values on different
                ' instances do not interfere.
                requestMessage.Headers.Add("idkey", KeyId)
                requestMessage.Headers.Add("publickeyid", PublicKeyId)

                ' Enviamos la solicitud
                Dim httpResponse As HttpResponseMessage = ClientHttp.SendAsync(requestMessage).GetAwaiter().GetResult()

                ' Leemos el contenido de la respuesta como string (JSON)
                Dim responseString As String = httpResponse.Content.ReadAsStringAsync().GetAwaiter().GetResult()

                ProcesarRespuesta(responseString, resultado)

            Catch ex As Exception
                resultado.EjecucionCorrecta = False
                resultado.Mensaje = "Error crítico: " & ex.Message
            End Try
            Return resultado
        End Function

        ''' <summary>
        ''' Sends amount as a JSON string together with the configured locationId. The result type
        ''' carries transactionId and Mensaje taken from the reply.
        ''' </summary>
        Public Function CrearOrden(amount As String, invoiceId As String, identificationNumber As String, employeeId As String) As ResultadoCreacionOrdenCashea
            Dim resultado As New ResultadoCreacionOrdenCashea With {.EjecucionCorrecta = False}
            Dim Url = urlApiBase
            If Url.EndsWith("/") Then Url = Url.TrimEnd("/"c)
            Url = String.Format("{0}/bnpl/transactions", Url)

            Try
                Dim jsonObj As New JObject
                jsonObj("provider") = "cashea"
                jsonObj("amount") = amount
                jsonObj("invoiceId") = invoiceId
                jsonObj("identificationNumber") = identificationNumber
                jsonObj("locationId") = locationId
                jsonObj("employeeId") = employeeId
                Dim jsonBody As String = jsonObj.ToString()

                Dim requestMessage As New HttpRequestMessage(HttpMethod.Post, Url)
                requestMessage.Headers.Add("idkey", KeyId)
                requestMessage.Headers.Add("publickeyid", PublicKeyId)
                requestMessage.Content = New StringContent(jsonBody, Encoding.UTF8, "application/json")

                ' Enviamos la solicitud
                Dim httpResponse As HttpResponseMessage = ClientHttp.SendAsync(requestMessage).GetAwaiter().GetResult()

                ' Leemos el contenido de la respuesta como string (JSON)
                Dim responseString As String = httpResponse.Content.ReadAsStringAsync().GetAwaiter().GetResult()

                ' Json.NET matches reply keys to properties without regard to case.
                ' EjecucionCorrecta is then set True after any reply that deserializes, regardless
                ' of the HTTP status; only an exception marks failure.
                resultado = JsonConvert.DeserializeObject(Of ResultadoCreacionOrdenCashea)(responseString)
                resultado.EjecucionCorrecta = True

            Catch ex As Exception
                ErrorLog($"Error creando orden Cashea Instapago: {ex.Message}")
                ' An empty reply deserializes to Nothing, so the next line throws. This check then
                ' restores a fresh object, so the method never returns Nothing.
                If resultado Is Nothing Then resultado = New ResultadoCreacionOrdenCashea
                resultado.EjecucionCorrecta = False
            End Try
            Return resultado
        End Function

        ''' <summary>
        ''' Posts only the provider name to the verify path. On failure, or when success is false,
        ''' it returns the defaults: zero amounts and empty strings. The result type has no success
        ''' flag of its own.
        ''' </summary>
        Public Function ValidarOrden(orderId As String) As ResultadoInfoOrdenCashea

            Dim resultado As New ResultadoInfoOrdenCashea
            Dim Url = urlApiBase
            If Url.EndsWith("/") Then Url = Url.TrimEnd("/"c)
            Url = String.Format("{0}/bnpl/transactions/{1}/verify", Url, orderId)

            Try

                Dim jsonObj As New JObject
                jsonObj("provider") = "cashea"
                Dim jsonBody As String = jsonObj.ToString()

                Dim requestMessage As New HttpRequestMessage(HttpMethod.Post, Url)
                requestMessage.Headers.Add("idkey", KeyId)
                requestMessage.Headers.Add("publickeyid", PublicKeyId)
                requestMessage.Content = New StringContent(jsonBody, Encoding.UTF8, "application/json")

                ' Enviamos la solicitud
                Dim httpResponse As HttpResponseMessage = ClientHttp.SendAsync(requestMessage).GetAwaiter().GetResult()

                ' Leemos el contenido de la respuesta como string (JSON)
                Dim responseString As String = httpResponse.Content.ReadAsStringAsync().GetAwaiter().GetResult()

                Dim txtResult As JObject = String2JsonObj(responseString)
                If txtResult.ContainsKey("success") Then
                    ' Fields are copied only when success is true. For example,
                    ' {"success":true,"downPayment":10,"amount":100} gives fees 0,
                    ' downPaymentStatus "PENDING" and an empty description.
                    If CType(txtResult("success"), Boolean) Then
                        resultado.downPayment = txtResult("downPayment")
                        ' A missing or empty fees value becomes 0. Otherwise the JSON value is
                        ' converted to Decimal on assignment. downPayment and amount have no such
                        ' fallback.
                        resultado.fees = If(String.IsNullOrEmpty(txtResult("fees")), 0D, txtResult("fees"))
                        resultado.amount = txtResult("amount")
                        resultado.downPaymentStatus = If(String.IsNullOrEmpty(txtResult("downPaymentStatus")), "PENDING", txtResult("downPaymentStatus"))
                        resultado.description = If(String.IsNullOrEmpty(txtResult("description")), "", txtResult("description"))
                    End If
                End If

            Catch ex As Exception
                ' Errors are only logged, so the caller receives whatever fields were set before
                ' the exception.
                ErrorLog($"Error validando orden Cashea Instapago: {ex.Message}")
            End Try
            Return resultado
        End Function

        ''' <summary>
        ''' amount and fees are sent as JSON strings with invoiceNum. As in CrearOrden, any reply
        ''' that deserializes is marked as a success.
        ''' </summary>
        Public Function ConfirmarOrden(orderId As String, amount As String, fees As String, invoiceNum As String) As ResultadoConfirmacionOrdenCashea
            Dim resultado As New ResultadoConfirmacionOrdenCashea With {.EjecucionCorrecta = False}
            Dim Url = urlApiBase
            If Url.EndsWith("/") Then Url = Url.TrimEnd("/"c)
            Url = String.Format("{0}/bnpl/transactions/{1}/confirm", Url, orderId)

            Try
                Dim jsonObj As New JObject
                jsonObj("provider") = "cashea"
                jsonObj("amount") = amount
                jsonObj("fees") = fees
                jsonObj("invoiceNum") = invoiceNum
                Dim jsonBody As String = jsonObj.ToString()

                Dim requestMessage As New HttpRequestMessage(HttpMethod.Post, Url)
                requestMessage.Headers.Add("idkey", KeyId)
                requestMessage.Headers.Add("publickeyid", PublicKeyId)
                requestMessage.Content = New StringContent(jsonBody, Encoding.UTF8, "application/json")

                ' Enviamos la solicitud
                Dim httpResponse As HttpResponseMessage = ClientHttp.SendAsync(requestMessage).GetAwaiter().GetResult()

                ' Leemos el contenido de la respuesta como string (JSON)
                Dim responseString As String = httpResponse.Content.ReadAsStringAsync().GetAwaiter().GetResult()

                resultado = JsonConvert.DeserializeObject(Of ResultadoConfirmacionOrdenCashea)(responseString)
                resultado.EjecucionCorrecta = True

            Catch ex As Exception
                ErrorLog($"Error confirmando orden Cashea Instapago: {ex.Message}")
                ' Covers the empty-reply case in the same way as CrearOrden.
                If resultado Is Nothing Then resultado = New ResultadoConfirmacionOrdenCashea
                resultado.EjecucionCorrecta = False
            End Try
            Return resultado
        End Function

        ''' <summary>
        ''' A DELETE with the provider in the query string. The reply goes through the optimistic
        ''' parser, so a body without a success key counts as cancelled, while an empty body counts
        ''' as a JSON error.
        ''' </summary>
        Public Function CancelarOrden(orderId As String) As ResultadoOperacion
            Dim resultado As New ResultadoOperacion With {.EjecucionCorrecta = False, .JsonRespuesta = String.Empty}
            Dim Url = urlApiBase
            If Url.EndsWith("/") Then Url = Url.TrimEnd("/"c)
            Url = String.Format("{0}/bnpl/transactions/{1}?provider=cashea", Url, orderId)

            Try

                Dim requestMessage As New HttpRequestMessage(HttpMethod.Delete, Url)
                requestMessage.Headers.Add("idkey", KeyId)
                requestMessage.Headers.Add("publickeyid", PublicKeyId)

                ' Enviamos la solicitud
                Dim httpResponse As HttpResponseMessage = ClientHttp.SendAsync(requestMessage).GetAwaiter().GetResult()

                ' Leemos el contenido de la respuesta como string (JSON)
                Dim responseString As String = httpResponse.Content.ReadAsStringAsync().GetAwaiter().GetResult()

                ProcesarRespuesta(responseString, resultado)

            Catch ex As Exception
                ErrorLog($"Error cancelando orden Cashea Instapago: {ex.Message}")
                resultado.EjecucionCorrecta = False
                resultado.Mensaje = "Error crítico: " & ex.Message
            End Try
            Return resultado
        End Function

#End Region

#Region "Clases"
        ''' <summary>
        ''' Filled by deserializing the CrearOrden reply. The method itself overwrites
        ''' EjecucionCorrecta afterwards.
        ''' </summary>
        Public Class ResultadoCreacionOrdenCashea
            Public Property EjecucionCorrecta As Boolean = False
            Public Property transactionId As String = ""
            Public Property Mensaje As String = ""

        End Class
        ''' <summary>
        ''' All values start at zero or empty. That is exactly what ValidarOrden returns when
        ''' verification fails or reports no success.
        ''' </summary>
        Public Class ResultadoInfoOrdenCashea
            Public Property downPayment As Decimal = 0D
            Public Property fees As Decimal = 0D
            Public Property amount As Decimal = 0D
            Public Property downPaymentStatus As String = ""
            Public Property description As String = ""
        End Class
        ''' <summary>
        ''' purchaseId and status come from the confirm reply. EjecucionCorrecta is set by
        ''' ConfirmarOrden, not read from the reply.
        ''' </summary>
        Public Class ResultadoConfirmacionOrdenCashea
            Public Property EjecucionCorrecta As Boolean = False
            Public Property purchaseId As String = ""
            Public Property status As String = ""
        End Class
#End Region
    End Class

#End Region

#Region "Pagos Punto de Venta DX8000"

    ''' <summary>
    ''' Drives a payment terminal through an HTTP service at UrlPuntoVenta. Unlike the InstaPago
    ''' classes it has its own reply handling, and it reads the body only on a 2xx status.
    ''' </summary>
    Public Class Dx8000

        Public Property UrlPuntoVenta As String = ""

        Public Function EnviarTransaccion(operacion As String,
                                          monto As Decimal,
                                          tipoCuenta As String,
                                          cedula As String,
                                          numeroOrden As String,
                                          mensaje As String) As ResultadoOperacion

            Dim resultado As New ResultadoOperacion With {.EjecucionCorrecta = False, .JsonRespuesta = String.Empty}
            ' The path is joined with a single slash, so a UrlPuntoVenta ending in "/" produces a
            ' double slash.
            Dim Url As String = String.Format("{0}/transaction", UrlPuntoVenta)

            Try
                ' Construir el objeto Json con el body indicado en la documentación 
                Dim jsonObj As New JObject
                jsonObj("operacion") = operacion
                ' monto is a Decimal, so it is serialized as a JSON number, while the other fields
                ' are strings.
                jsonObj("monto") = monto
                jsonObj("tipoCuenta") = tipoCuenta
                jsonObj("cedula") = cedula
                jsonObj("numeroOrden") = numeroOrden
                jsonObj("mensaje") = mensaje

                Dim jsonBody As String = jsonObj.ToString()
                Dim content As New StringContent(jsonBody, Encoding.UTF8, "application/json")

                ' Envío POST
                Dim respuestaHttp = ClientHttp.PostAsync(Url, content).Result
                ' Only a 2xx status reads the body. On any other status, JsonRespuesta stays empty
                ' and the message carries the status code and reason phrase.
                If respuestaHttp.IsSuccessStatusCode Then
                    ' Leemos el contenido de la respuesta como string (JSON)
                    Dim Resp = respuestaHttp.Content.ReadAsStringAsync().Result
                    resultado.JsonRespuesta = Resp

                    ' Parseamos la respuesta para extraer la estructura Json del parametro
                    ' de la transacción
                    ' Verificar si la respuesta es un objeto JSON válido 
                    Try
                        Dim json As JToken = JToken.Parse(Resp)
                        If json.Type = JTokenType.Object Then
                            ' Si es un objeto JSON, verificar si contiene la propiedad "success" y "message"
                            Dim objeto As JObject = CType(json, JObject)
                            If objeto("success") IsNot Nothing Then
                                ' A JSON object without a success key counts as failure here, the
                                ' opposite of the Cashea parser.
                                resultado.EjecucionCorrecta = objeto.Value(Of Boolean)("success")
                            Else
                                resultado.EjecucionCorrecta = False
                            End If
                            If objeto("message") IsNot Nothing Then
                                resultado.Mensaje = objeto.Value(Of String)("message")
                            Else
                                resultado.Mensaje = "Respuesta recibida del POS."
                            End If
                        Else
                            resultado.EjecucionCorrecta = False
                            resultado.Mensaje = "Respuesta recibida del POS (no JSON-objeto)."
                        End If
                    Catch
                        ' Si la respuesta no es un objeto JSON ( Es un string)
                        resultado.EjecucionCorrecta = False
                        ' A plain-text reply keeps its text in JsonRespuesta but is always treated
                        ' as a failure.
                        resultado.Mensaje = "Respuesta recibida del POS (texto)."
                    End Try
                Else
                    resultado.EjecucionCorrecta = False
                    ' For example, a 404 reply gives "Error HTTP: NotFound - Not Found".
                    resultado.Mensaje = $"Error HTTP: {respuestaHttp.StatusCode} - {respuestaHttp.ReasonPhrase}"
                End If
            Catch ex As Exception
                resultado.EjecucionCorrecta = False
                ' Covers connection errors and an unusable UrlPuntoVenta. The .Result wrapper
                ' means the message is the AggregateException text.
                resultado.Mensaje = "Error al enviar transacción: " & ex.Message
            End Try

            Return resultado
        End Function
    End Class

#End Region

End Class
End Namespace
