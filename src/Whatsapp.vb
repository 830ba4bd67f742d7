' Talks to two HTTP services: a licensing service that reports and debits a per-company WhatsApp
' message quota, and a WhatsApp messaging API that sends template messages. The constructor
' rebuilds the shared client in Globales.httpClientWhatsApp with JSON and bearer headers, and both
' quota methods post through that client. EnviarWhatsAppJson loads template data, checks the
' quota, builds the message body from the caller's values, posts it with its own client, and
' debits one message only after a successful send. The quota methods never throw; they turn HTTP
' errors and exceptions into response objects with success False. The sender shows any failure in
' a message box and returns False.
Imports System.Net.Http
Imports System.Text
Imports Newtonsoft.Json
Imports System.IO

Public Class Whatsapp
#Region "Structs API"
    ''' <summary>
    ''' Root of the quota service; the two endpoint paths are appended to it in the quota methods.
    ''' </summary>
    Private Const BASE_URL As String = "http://licencias.example:4444"
    Private Const AUTH_TOKEN As String = "Bearer <AUTH_TOKEN>"
    ''' <summary>
    ''' Body of the availability query; JsonProperty fixes the camelCase names the endpoint expects.
    ''' </summary>
    Public Class SaldoDisponibleRequest
        <JsonProperty("idCompania")>
        Public Property idCompania As Integer
        <JsonProperty("tipoPlantilla")>
        Public Property tipoPlantilla As Integer
    End Class

    ''' <summary>
    ''' On any failure path this object is built locally, so cuotaDisponible and idContador keep
    ''' their default of 0.
    ''' </summary>
    Public Class SaldoDisponibleResponse
        <JsonProperty("success")>
        Public Property success As Boolean
        <JsonProperty("message")>
        Public Property Message As String
        <JsonProperty("idContador")>
        Public Property idContador As Integer
        <JsonProperty("cuotaDisponible")>
        Public Property cuotaDisponible As Integer
        <JsonProperty("ultimoEnvio")>
        Public Property ultimoEnvio As String
    End Class

    ''' <summary>
    ''' The consumption endpoint uses differently cased names (ID_Compania, TipoPlantilla) from the
    ''' availability request, so the two request classes cannot be merged.
    ''' </summary>
    Public Class ConsumoSaldoDisponibleRequest
        <JsonProperty("ID_Compania")>
        Public Property ID_Compania As Integer
        <JsonProperty("TipoPlantilla")>
        Public Property TipoPlantilla As Integer
        <JsonProperty("cantidad")>
        Public Property cantidad As Integer
    End Class

    Public Class ConsumoSaldoDisponibleResponse
        <JsonProperty("success")>
        Public Property success As Boolean
        <JsonProperty("message")>
        Public Property Message As String
        <JsonProperty("cuotaDisponible")>
        Public Property cuotaDisponible As Integer
    End Class

    ''' <summary>
    ''' Serialized as {"type":...,"text":...} inside the template body; without JsonProperty the
    ''' lowercase property names are written as they stand.
    ''' </summary>
    Public Structure Parameters
        Public Property type As String
        Public Property text As String
    End Structure
#End Region
    ''' <summary>
    ''' Dispose is wrapped in an empty Catch so the first construction succeeds even when no client
    ''' exists yet. Every construction replaces the client for every other user of
    ''' Globales.httpClientWhatsApp.
    ''' </summary>
    Sub New()
        Try
            Globales.httpClientWhatsApp.Dispose()
        Catch
        End Try
        Globales.httpClientWhatsApp = New HttpClient()
        ' This 30-second limit covers both quota calls. A timeout raises an exception, which comes
        ' back as the response Message.
        Globales.httpClientWhatsApp.Timeout = TimeSpan.FromSeconds(30) ' Timeout de la solicitud

        ' Limpiar headers anteriores
        Globales.httpClientWhatsApp.DefaultRequestHeaders.Clear()

        Globales.httpClientWhatsApp.DefaultRequestHeaders.Add("Accept", "application/json")
        Globales.httpClientWhatsApp.DefaultRequestHeaders.Add("Authorization", AUTH_TOKEN)
    End Sub
    ''' <summary>
    ''' Keeps only digits, drops one leading zero, and adds 58 unless the digits already start with
    ''' it. For example, "0414-123.4567" becomes "04141234567", then "4141234567", then
    ''' "584141234567". An empty string yields "58".
    ''' </summary>
    Public Function NormalizarTelefono(ByVal telefono As String) As String
        Dim resultado = New String(telefono.Where(Function(c) Char.IsDigit(c)).ToArray())
        If resultado.StartsWith("0") Then resultado = resultado.Substring(1)
        If Not resultado.StartsWith("58") Then resultado = "58" & resultado
        Return resultado
    End Function

    ''' <summary>
    ''' Only the first matching prefix is removed, case-insensitively, and before trimming, so "
    ''' V-123" keeps its prefix. Characters not allowed in file names then become underscores; for
    ''' example "j-1/2" gives "1_2".
    ''' </summary>
    Public Function LimpiarCedula(ByVal nombre As String) As String
        Dim prefijos As String() = {"V-", "J-", "C-", "P-", "E-"}
        For Each prefijo In prefijos
            If nombre.ToUpper.StartsWith(prefijo) Then
                nombre = nombre.Substring(2)
                Exit For
            End If
        Next
        For Each c In Path.GetInvalidFileNameChars()
            nombre = nombre.Replace(c, "_"c)
        Next
        Return nombre.Trim()
    End Function


    ''' <summary>
    ''' CInt converts tipoPlantilla, so a non-numeric value raises an exception. The Catch turns it
    ''' into success False with that exception's text.
    ''' </summary>
    Public Async Function GetSaldoDisponibleAsync(tipoPlantilla As String, idCompania As Integer) As Task(Of SaldoDisponibleResponse)
        Try
            ' 1. Preparar la solicitud con los parámetros obligatorios
            Dim request As New SaldoDisponibleRequest With {
                .idCompania = idCompania,
                .tipoPlantilla = CInt(tipoPlantilla)
            }

            Dim jsonContent = JsonConvert.SerializeObject(request, Formatting.Indented)
            Dim content As New StringContent(jsonContent, Encoding.UTF8, "application/json")

            Dim url = $"{BASE_URL}/contadormeta/disponible"

            ' 2. Ejecutar la solicitud POST asíncrona
            Using response As HttpResponseMessage = Await Globales.httpClientWhatsApp.PostAsync(url, content)
                ' The body is read before the status check but is used only on the success branch.
                Dim responseBody = Await response.Content.ReadAsStringAsync()

                ' A non-2xx status gets a generic message naming the status. Only 401 and 404 get
                ' specific Spanish texts.
                If response.IsSuccessStatusCode Then
                    ' Deserializar la respuesta exitosa
                    Dim result As SaldoDisponibleResponse = JsonConvert.DeserializeObject(Of SaldoDisponibleResponse)(responseBody)
                    Return result
                Else
                    ' Manejar errores comunes de la API (Unauthorized, NotFound, etc.)
                    Dim errorResponse As New SaldoDisponibleResponse With {
                        .success = False,
                        .Message = $"Error HTTP {response.StatusCode}"
                    }
                    If response.StatusCode = Net.HttpStatusCode.Unauthorized Then
                        errorResponse.Message = "Token de autorización inválido"
                    ElseIf response.StatusCode = Net.HttpStatusCode.NotFound Then
                        errorResponse.Message = "Recurso no encontrado"
                    End If
                    Return errorResponse
                End If
            End Using
        Catch ex As Exception
            ' Manejar errores generales
            Dim generalError As New SaldoDisponibleResponse With {
                .success = False,
                .Message = ex.Message
            }
            Return generalError
        End Try
    End Function

    ''' <summary>
    ''' Same request and error pattern as GetSaldoDisponibleAsync, posted to the consume endpoint.
    ''' cantidad is the number of messages to debit; EnviarWhatsAppJson always passes 1.
    ''' </summary>
    Public Async Function ConsumirSaldoDisponibleAsync(tipoPlantilla As String, idCompania As Integer, cantidad As Integer) As Task(Of ConsumoSaldoDisponibleResponse)
        Try
            ' 1. Preparar la solicitud de consumo con los parámetros obligatorios
            Dim request As New ConsumoSaldoDisponibleRequest With {
                .ID_Compania = idCompania,
                .TipoPlantilla = CInt(tipoPlantilla),
                .cantidad = cantidad ' Se envía la cantidad de mensajes a consumir
            }

            Dim jsonContent = JsonConvert.SerializeObject(request, Formatting.Indented)
            Dim content As New StringContent(jsonContent, Encoding.UTF8, "application/json")

            Dim url = $"{BASE_URL}/contadormeta/consumir"

            ' 2. Ejecutar la solicitud POST asíncrona para consumir
            Using response As HttpResponseMessage = Await Globales.httpClientWhatsApp.PostAsync(url, content)
                Dim responseBody = Await response.Content.ReadAsStringAsync()

                If response.IsSuccessStatusCode Then
                    ' Deserializar la respuesta exitosa
                    Dim result As ConsumoSaldoDisponibleResponse = JsonConvert.DeserializeObject(Of ConsumoSaldoDisponibleResponse)(responseBody)
                    Return result
                Else
                    ' Manejar errores comunes de la API (Unauthorized, NotFound, etc.)
                    Dim errorResponse As New ConsumoSaldoDisponibleResponse With {
                        .success = False,
                        .Message = $"Error HTTP {response.StatusCode}"
                    }
                    If response.StatusCode = Net.HttpStatusCode.Unauthorized Then
                        errorResponse.Message = "Token de autorización inválido"
                    ElseIf response.StatusCode = Net.HttpStatusCode.NotFound Then
                        errorResponse.Message = "Recurso no encontrado"
                    End If
                    Return errorResponse
                End If
            End Using
        Catch ex As Exception
            ' Manejar errores generales
            Dim generalError As New ConsumoSaldoDisponibleResponse With {
                .success = False,
                .Message = ex.Message
            }
            Return generalError
        End Try
    End Function

#Region "Funciones de Envio WhatsApp "
    ''' <summary>
    ''' The order is lookup, quota check, send, then debit. The quota is checked beforehand and
    ''' debited afterwards, so a failed send costs nothing. A send whose debit fails still returns
    ''' False.
    ''' </summary>
    Public Async Function EnviarWhatsAppJson(ByVal NumTlfDestinatario As String, ByVal IdTemplate As String, ByVal ListaParametros As List(Of String)) As Task(Of Boolean)
        Try
            Dim dtPlantilla As New DataSet
            Dim idTipoPlantilla As Integer = 0
            ' 1. Obtener info de la plantilla
            dtPlantilla = Globales.Ws.GetInfoPlantillaWhsApp(IdTemplate)

            ' A missing dataset, table or first row stops the send before the quota is queried.
            If dtPlantilla Is Nothing OrElse dtPlantilla.Tables.Count = 0 OrElse dtPlantilla.Tables(0).Rows.Count = 0 Then
                Throw New Exception("No se encontraron datos para la plantilla con ID: " & IdTemplate)
            End If

            ' IdTipoPlantillaPortal is the template type the quota is counted against. It is
            ' passed as an Integer into the String parameter and converted back with CInt.
            idTipoPlantilla = Convert.ToInt32(dtPlantilla.Tables(0).Rows(0)("IdTipoPlantillaPortal"))

            ' 2. Verificar saldo disponible para enviar mensajes ANTES de continuar
            Dim verificacionSaldo = Await GetSaldoDisponibleAsync(idTipoPlantilla, Globales.ConfigEmpresa.IdCompaniaLicencia)

            If Not verificacionSaldo.success Then
                Throw New Exception("Error al verificar saldo disponible: " & verificacionSaldo.Message)
            End If

            ' A quota of zero or less stops before any message is sent.
            If verificacionSaldo.cuotaDisponible <= 0 Then
                Throw New Exception($"No hay saldo disponible para enviar mensajes de WhatsApp. {verificacionSaldo.Message}. Por favor, contacte al administrador.")
            End If

            ' 3. Preparar parámetros del cuerpo
            Dim parametersList As New List(Of Parameters)
            ' ListParametros holds semicolon-separated indexes into ListaParametros, and
            ' CantParametros says how many to read. With "2;0", a count of 2 and values
            ' {"Ana","Factura","15"}, the body gets "15" then "Ana". Blank or non-numeric entries
            ' are skipped. An out-of-range entry or index throws and ends in the message box.
            Dim listtemp As String() = dtPlantilla.Tables(0).Rows(0)("ListParametros").ToString().Split(";"c)
            Dim cantParametros As Integer = Convert.ToInt32(dtPlantilla.Tables(0).Rows(0)("CantParametros"))

            If cantParametros > 0 Then
                For i As Integer = 0 To cantParametros - 1
                    If Not String.IsNullOrWhiteSpace(listtemp(i)) AndAlso IsNumeric(listtemp(i).Trim()) Then
                        Dim idx As Integer = Convert.ToInt32(listtemp(i).Trim())
                        Dim st As New Parameters
                        st.type = "text"
                        st.text = ListaParametros(idx)
                        parametersList.Add(st)
                    End If
                Next
            End If

            ' Anonymous object shaped as the messaging API's template request: a Spanish language
            ' code and one body component carrying the ordered parameters.
            Dim dataJson = New With {
                .messaging_product = "whatsapp",
                .to = NumTlfDestinatario,
                .type = "template",
                .template = New With {
                    .name = dtPlantilla.Tables(0).Rows(0)("Plantilla").ToString(),
                    .language = New With {.code = "es"},
                    .components = New Object() {
                        New With {
                            .type = "body",
                            .parameters = parametersList.ToArray()
                        }
                    }
                }
            }

            Dim jsonBody As String = JsonConvert.SerializeObject(dataJson)
            ' The parts are joined with no separator between base URL and phone id, so the base
            ' setting must end with a slash.
            Dim apiUrl As String = $"{Globales.ConfigPOS.Whatsapp.UrlWhatsAppAPI}{Globales.ConfigPOS.Whatsapp.IdTelefonoWsApi}/messages"

            ' 4. Enviar mensaje de WhatsApp
            Using client As New HttpClient()
                client.DefaultRequestHeaders.Clear()
                client.DefaultRequestHeaders.Add("Authorization", $"Bearer {Globales.ConfigPOS.Whatsapp.PassWAAPI}")

                Dim content As New StringContent(jsonBody, Encoding.UTF8, "application/json")
                Dim httpResponse As HttpResponseMessage = Await client.PostAsync(apiUrl, content)

                ' 5. Verificar si el mensaje se envió exitosamente
                If httpResponse.IsSuccessStatusCode Then
                    ' 6. Consumir 1 mensaje del saldo disponible SOLO SI el envío fue exitoso
                    Dim consumoSaldo = Await ConsumirSaldoDisponibleAsync(idTipoPlantilla, Globales.ConfigEmpresa.IdCompaniaLicencia, 1)

                    If consumoSaldo.success Then
                        Return True
                    Else
                        ' El mensaje se envió pero falló el registro del consumo
                        If consumoSaldo.cuotaDisponible <= 0 Then
                            Throw New Exception("Mensaje enviado, pero hubo un problema con la cuota: No queda saldo disponible.")
                        Else
                            Throw New Exception("Mensaje enviado, pero falló el registro del consumo: " & consumoSaldo.Message)
                        End If
                    End If
                Else
                    ' The API's response body is put in the exception so the message box shows the
                    ' rejection reason.
                    Dim errorDetail = Await httpResponse.Content.ReadAsStringAsync()
                    Throw New Exception($"API WhatsApp rechazó el envío (Status: {httpResponse.StatusCode}). Detalles: {errorDetail}")
                End If
            End Using

        Catch ex As Exception
            ' Every exception raised in the Try ends here, including the ones thrown deliberately
            ' above. The user sees a critical message box and the caller gets False.
            MsgBox("Error WhatsApp: " & ex.Message, MsgBoxStyle.Critical, "Control de Envíos")
            Return False
        End Try
    End Function
#End Region
End Class
