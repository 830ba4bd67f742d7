' Connects the point of sale to the Sitef payment API. CargarConfiguracion loads the register's
' URL, credentials and codes into private fields. Login then trades the user name and an MD5 of
' the password for a token. The Metodo functions post JSON with that token and return the reply as
' a JObject. The token in BearerTokenSitef is the state every request shares, so
' CargarConfiguracion must run before Login, and Login before any payment call; each HTTP call
' blocks on its task and swallows request failures instead of throwing.
Imports System.Text
Imports System.Security.Cryptography
Imports System.Net
Imports System.Net.Http
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Public Class Sitef
    Private FilePath As String = My.Application.Info.DirectoryPath & "\Reportes\log\Sitef.txt"
    ''' <summary>
    ''' Folder for voucher files; it ends in a backslash so a file name can be appended directly.
    ''' </summary>
    Public ReadOnly Property RutaVoucher As String = My.Application.Info.DirectoryPath & "\Reportes\vouchers\"
    ''' <summary>
    ''' Backing value for ConexionActiva; only Login sets it, to True after a successful token
    ''' exchange, and nothing in this class sets it back.
    ''' </summary>
    Private _ConexionActiva As Boolean = False


    Private _ManejaSitef As Boolean
    Private _UrlSitef As String = ""
    Private _UsuarioSitef As String = ""
    Private _PasswordSitef As String = ""
    Private _BearerTokenSitef As String = ""
    Private _TokenEncriptadoSitef As String = ""
    Private _CodigoSucursalSitef As String = ""
    Private _CodigoCajaSitef As String = ""
    Private _ImpresionVoucherSitef As String = ""
    Private _PosUUID As String = ""

    Public ReadOnly VersionAPICashea As String = "2.0.0"

    Public Property Monto As Decimal = 0D
    Public Property Fecha As Date = Today.Date
    Public Property Referencia As String = ""
    Public Property Imprimir As Boolean = False
    Public Property TipoExportacion As String = ""
    Public Property Cedula As String = ""
    Public Property Telefono As String = ""
    Public Property Banco As String = ""
    Public Property TotalMovimientos As Integer = 0
    Public Property ConsultasAprobadas As Integer = 0
    Public Property VueltosAprobados As Integer = 0
    Public Property MontoConsultas As Decimal = 0
    Public Property MontoVueltos As Decimal = 0
    Public Property ModoPrueba As Boolean = False


    Public Property ManejaSitef As Boolean
        Get
            Return _ManejaSitef
        End Get
        Private Set(value As Boolean)
            _ManejaSitef = value
        End Set
    End Property

    Private Property UrlSitef As String
        Get
            Return _UrlSitef
        End Get
        Set(value As String)
            _UrlSitef = value
        End Set
    End Property

    Public Property UsuarioSitef As String
        Get
            Return _UsuarioSitef
        End Get
        Private Set(value As String)
            _UsuarioSitef = value
        End Set
    End Property

    Private Property PasswordSitef As String
        Get
            Return _PasswordSitef
        End Get
        Set(value As String)
            _PasswordSitef = value
        End Set
    End Property

    Public Property BearerTokenSitef As String
        Get
            Return _BearerTokenSitef
        End Get
        Set(value As String)
            _BearerTokenSitef = value
        End Set
    End Property

    Public Property TokenEncriptadoSitef As String
        Get
            Return _TokenEncriptadoSitef
        End Get
        Private Set(value As String)
            _TokenEncriptadoSitef = value
        End Set
    End Property

    Public Property CodigoSucursalSitef As String
        Get
            Return _CodigoSucursalSitef
        End Get
        Private Set(value As String)
            _CodigoSucursalSitef = value
        End Set
    End Property

    Public Property posUUID As String
        Get
            Return _PosUUID
        End Get
        Private Set(value As String)
            _PosUUID = value
        End Set
    End Property

    Public Property ImpresionVoucherSitef As String
        Get
            Return _ImpresionVoucherSitef
        End Get
        Private Set(value As String)
            _ImpresionVoucherSitef = value
        End Set
    End Property

    Public Property CodigoCajaSitef As String
        Get
            Return _CodigoCajaSitef
        End Get
        Private Set(value As String)
            _CodigoCajaSitef = value
        End Set
    End Property

    Public Property ConexionActiva As String
        Get
            Return _ConexionActiva
        End Get
        Private Set(value As String)
            _ConexionActiva = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the MD5 digest as 32 lowercase hex characters, two per byte via "x2". The input is
    ''' encoded as ASCII, so non-ASCII characters become '?' before hashing. Login uses it for the
    ''' password it sends and for TokenEncriptadoSitef.
    ''' </summary>
    Private Function EncritarMD5(Cadena As String) As String
        Dim md5Obj = New MD5CryptoServiceProvider()
        Dim bytesToHash() As Byte = Encoding.ASCII.GetBytes(Cadena)
        bytesToHash = md5Obj.ComputeHash(bytesToHash)
        Dim resul = ""

        For Each b As Byte In bytesToHash
            resul += b.ToString("x2")
        Next
        Return resul
    End Function
    ''' <summary>
    ''' Reads the Sitef settings from the first row of the first table returned for
    ''' ConfigCaja.CodCaja. With no tables nothing changes. With no rows everything is switched off
    ''' and blanked, though ModoPrueba keeps its prior value. Must run before Login, which builds
    ''' its URL and credentials from these fields.
    ''' </summary>
    Public Sub CargarConfiguracion()
        Dim ds As New DataSet
        ds = Ws.GetConfiguracionSitefByCaja(ConfigCaja.CodCaja)

        If ds.Tables.Count() > 0 Then
            If (ds.Tables(0).Rows.Count = 0) Then
                ManejaSitef = False
                UrlSitef = ""
                UsuarioSitef = ""
                PasswordSitef = ""
                CodigoSucursalSitef = ""
                CodigoCajaSitef = ""
                ImpresionVoucherSitef = ""
                posUUID = ""
            Else
                ManejaSitef = If(IsDBNull(ds.Tables(0).Rows(0)("ManejaSitef")), False, CBool(ds.Tables(0).Rows(0)("ManejaSitef")))
                UrlSitef = If(IsDBNull(ds.Tables(0).Rows(0)("UrlSitef")), "", CStr(ds.Tables(0).Rows(0)("UrlSitef")))
                UsuarioSitef = If(IsDBNull(ds.Tables(0).Rows(0)("UsuarioSitef")), "", CStr(ds.Tables(0).Rows(0)("UsuarioSitef")))
                PasswordSitef = If(IsDBNull(ds.Tables(0).Rows(0)("PasswordSitef")), "", CStr(ds.Tables(0).Rows(0)("PasswordSitef")))
                CodigoSucursalSitef = If(IsDBNull(ds.Tables(0).Rows(0)("CodigoSucursalSitef")), "", CStr(ds.Tables(0).Rows(0)("CodigoSucursalSitef")))
                CodigoCajaSitef = If(IsDBNull(ds.Tables(0).Rows(0)("CodigoCajaSitef")), "", CStr(ds.Tables(0).Rows(0)("CodigoCajaSitef")))
                ' A null print setting defaults to "N" here, while the no-row branch leaves it
                ' empty.
                ImpresionVoucherSitef = If(IsDBNull(ds.Tables(0).Rows(0)("ImpresionVoucherSitef")), "N", CStr(ds.Tables(0).Rows(0)("ImpresionVoucherSitef")))
                posUUID = If(IsDBNull(ds.Tables(0).Rows(0)("IdCasheaPasarelaPago")), "", CStr(ds.Tables(0).Rows(0)("IdCasheaPasarelaPago")))
                ' Test mode is on only when the URL equals a fixed test address, compared
                ' case-insensitively by upper-casing both sides.
                ModoPrueba = UrlSitef.ToUpper = "http://203.0.113.10:8443/sitef".ToUpper
            End If
        End If


    End Sub

    ''' <summary>
    ''' Parses text into a JObject; malformed text, such as an HTML error page, yields an empty
    ''' JObject, so callers test for missing keys instead of catching exceptions.
    ''' </summary>
    Private Function String2JsonObj(s) As JObject
        Dim obj As JObject
        Try
            obj = JObject.Parse(s)
        Catch ex As JsonReaderException
            obj = New JObject()
        End Try
        Return obj
    End Function


#Region "GESTION DE COMUNICACION CON ENDPOINTS SITEF"


    ''' <summary>
    ''' Exchanges the user name and the MD5 of the password for a token. Success is judged by a
    ''' "code" field of 200 in the JSON body, not by the HTTP status. For example, a body of
    ''' {"code":401} shows the session error message. An unreachable server leaves "{}", which has
    ''' no code, so the no-connection message is shown instead.
    ''' </summary>
    Public Function Login() As Boolean

        Dim UrlEndpoint As String = UrlSitef & "/apiToken"
        Dim dataString As String = "{}"
        Dim data = "{""username"": """ & UsuarioSitef & """,""password"": """ & EncritarMD5(PasswordSitef) & """}"
        Dim jsonObj As JObject
        Try
            Dim contentPayload = New StringContent(data, Encoding.UTF8, "application/json")
            Dim Respuesta As HttpResponseMessage = ClientHttp.PostAsync(UrlEndpoint, contentPayload).GetAwaiter().GetResult()
            dataString = Respuesta.Content.ReadAsStringAsync().GetAwaiter().GetResult()
        Catch ex As Exception
            dataString = "{}"

        Finally
            Try
                ' Runs on success and failure alike; any error from closing the splash is
                ' swallowed so it cannot replace the login result.
                CerrarSplashRobusto()

            Catch
            End Try
        End Try

        jsonObj = String2JsonObj(dataString)

        If jsonObj.ContainsKey("code") AndAlso CInt(jsonObj("code")) = 200 Then


            Dim data1 As JToken = jsonObj("data")
            BearerTokenSitef = data1("token").ToString
            ' Keeps both the token and its MD5 digest; the request methods send only the plain
            ' token.
            TokenEncriptadoSitef = EncritarMD5(BearerTokenSitef)
            ConexionActiva = True
            Return True

        Else

            Dim msg As String
            msg = If(jsonObj.ContainsKey("code"), "Error al iniciar sesión con Sitef", "No hay conexión con la API")
            FrmMensaje_SoloAceptar.Show(msg, "Información del Sistema")
            Return False
        End If

    End Function

    ''' <summary>
    ''' Appends endpoint directly to UrlSitef with no separator added. It returns the parsed reply,
    ''' or an empty JObject on failure, unchanged.
    ''' </summary>
    Public Function MetodoPagoElectronico(endpoint As String, jsonDatos As String) As JObject


        Dim UrlEndpoint As String = UrlSitef & endpoint

        Return EjecutarPeticionSitef(UrlEndpoint, jsonDatos)

    End Function

    ''' <summary>
    ''' Posts to a fixed local endpoint instead of UrlSitef, then calls Login to fetch a fresh
    ''' token. The login result is ignored, and a failed login shows its message box after the card
    ''' reply has already been obtained.
    ''' </summary>
    Public Function MetodoTarjeta(endpoint As String, jsonDatos As String) As JObject


        Dim UrlEndpoint As String = "http://localhost:5000/api/" & endpoint

        Dim Respuesta As JObject = EjecutarPeticionSitef(UrlEndpoint, jsonDatos)

        Login()
        Return Respuesta


    End Function

    ''' <summary>
    ''' Sends to the same fixed local endpoint but does not parse the reply. The raw text becomes
    ''' the Ticket value of a fixed object with NrOperac 0 and resultado "Transaccion aprobada",
    ''' whatever the HTTP status. Only an exception yields an empty JObject, so callers can check
    ''' for the Ticket key.
    ''' </summary>
    Public Function MetodoUltimosTresComprobantes(endpoint As String, jsonDatos As String) As JObject

        Dim Respuesta As JObject
        Dim UrlEndpoint As String = "http://localhost:5000/api/" & endpoint
        Dim dataString As String = ""
        Try
            Dim httpRequestMessage = New HttpRequestMessage(HttpMethod.Post, UrlEndpoint)


            httpRequestMessage.Headers.Add("Authorization", BearerTokenSitef)
            httpRequestMessage.Content = New StringContent(jsonDatos, Encoding.UTF8, "application/json")

            Dim Response As HttpResponseMessage = ClientHttp.SendAsync(httpRequestMessage).GetAwaiter().GetResult()
            dataString = Response.Content.ReadAsStringAsync().GetAwaiter().GetResult()

            Dim myDatos As Dictionary(Of String, Object) =
            New Dictionary(Of String, Object) From {
                 {"NrOperac", 0},
                 {"resultado", "Transaccion aprobada"},
                 {"Ticket", dataString}
                }

            Respuesta = String2JsonObj(JsonConvert.SerializeObject(myDatos))
        Catch
            Respuesta = String2JsonObj("{}")

        Finally
            Try
                CerrarSplashRobusto()

            Catch
            End Try
        End Try
        Return Respuesta

    End Function
    ''' <summary>
    ''' Shared POST helper used by MetodoPagoElectronico and MetodoTarjeta. It sends the JSON with
    ''' the stored token as the Authorization header and returns the parsed reply. Any exception
    ''' leaves dataString as "{}", which parses to an empty JObject.
    ''' </summary>
    Private Function EjecutarPeticionSitef(url As String, json As String) As JObject
        Dim dataString As String = "{}"
        Try


            Dim request As New HttpRequestMessage(HttpMethod.Post, url)

            request.Headers.Add("Authorization", BearerTokenSitef)
            request.Content = New StringContent(json, Encoding.UTF8, "application/json")

            Dim response As HttpResponseMessage = ClientHttp.SendAsync(request).GetAwaiter().GetResult()

            dataString = response.Content.ReadAsStringAsync().GetAwaiter().GetResult()

        Catch
            dataString = "{}"

        Finally
            ' Closing the splash is attempted after every request, and any error it raises is
            ' ignored.
            Try
                CerrarSplashRobusto()

            Catch
            End Try
        End Try


        Return String2JsonObj(dataString)
    End Function

#End Region

End Class
