' Wraps a local HTTP service whose base address is ms_url, which must be set before any call.
' Public methods are synchronous: each runs an async HttpClient request on the thread pool and
' blocks until it finishes. ping and terminate send GETs; metodo, metodo_cards and metodoCashea
' POST a dictionary as JSON through one generic path and parse the reply into a JObject. Errors
' are swallowed and turned into an empty string, False or an empty JObject, so callers cannot tell
' a failed request from an empty reply.
Imports System.Net.Http
Imports System.Text
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Public Class MegaSoft
    Public Property ms_url As String = ""
    Public Property MerchantConectado As Boolean = False
    Public Property VposInicializado As Boolean = False
    Public Property CasheaMegasoft As Boolean = False
    Public Property TrasfMerchantUsd As Boolean = False

    ''' <summary>
    ''' Shared, so every instance reuses one client; the 60-second timeout applies to every request,
    ''' and a timed-out call yields its empty fallback.
    ''' </summary>
    Shared ReadOnly _httpClient As New HttpClient With {
        .Timeout = TimeSpan.FromSeconds(60)
    }

    ''' <summary>
    ''' Any text that is not a JSON object, such as an empty body or a JSON array, becomes an empty
    ''' JObject instead of throwing.
    ''' </summary>
    Private Function String2JsonObj(ByVal s As String) As JObject
        Try
            Return JObject.Parse(s)
        Catch
            Return New JObject
        End Try
    End Function

    Public Function terminate() As String
        Try
            ' Task.Run keeps the awaited work off the caller's thread, so blocking on it does not
            ' wait on a UI synchronization context.
            Return Task.Run(Function() TerminateAsync()).GetAwaiter().GetResult()
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Function ping() As Boolean
        Try
            Return Task.Run(Function() PingAsync()).GetAwaiter().GetResult()
        Catch
            Return False
        End Try
    End Function

    Private Function EnviarPostGenerico(ByVal endpoint As String, ByVal datos As Dictionary(Of String, Object)) As JObject
        Try
            Return Task.Run(Function() EnviarPostGenericoAsync(endpoint, datos)).GetAwaiter().GetResult()
        Catch ex As Exception
            Return New JObject
        Finally
            Try
                ' Runs after every POST, whether it succeeded or failed; errors while closing the
                ' splash are ignored.
                Globales.CerrarSplashRobusto()
            Catch
            End Try
        End Try
    End Function

    Public Function metodo(ByVal datos As Dictionary(Of String, Object)) As JObject
        Return EnviarPostGenerico("/metodo", datos)
    End Function

    Public Function metodo_cards(ByVal datos As Dictionary(Of String, Object)) As JObject
        Return EnviarPostGenerico("/metodo_cards", datos)
    End Function

    Public Function metodoCashea(ByVal datos As Dictionary(Of String, Object)) As JObject
        Try
            Return EnviarPostGenerico("/metodo_cashea", datos)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return String2JsonObj("{}")
        End Try
    End Function

    Private Async Function TerminateAsync() As Task(Of String)
        ' The path is appended directly to ms_url with no handling of slashes.
        Dim url As String = ms_url & "/terminate"
        Dim respBody As String = ""
        Try
            respBody = Await _httpClient.GetStringAsync(url).ConfigureAwait(False)
            Return respBody
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Private Async Function PingAsync() As Task(Of Boolean)
        Dim url As String = ms_url & "/ping"
        Try
            Dim resp = Await _httpClient.GetAsync(url).ConfigureAwait(False)
            ' Any 2xx status counts as reachable; other statuses return False without an
            ' exception.
            Return resp.IsSuccessStatusCode
        Catch
            Return False
        End Try
    End Function

#Region "Facilita Peticiones"

    ' Método POST genérico para /metodo, /metodo_cards y /metodo_cashea
    Private Async Function EnviarPostGenericoAsync(ByVal endpoint As String, ByVal datos As Dictionary(Of String, Object)) As Task(Of JObject)
        Dim url As String = ms_url & endpoint
        Dim jsonStr As String
        Try
            jsonStr = JsonConvert.SerializeObject(datos)
            Dim content = New StringContent(jsonStr, Encoding.UTF8, "application/json")
            Dim resp = Await _httpClient.PostAsync(url, content).ConfigureAwait(False)
            ' The body is read whatever the status code, so a JSON error reply from the service
            ' still reaches the caller.
            Dim respBody = Await resp.Content.ReadAsStringAsync().ConfigureAwait(False)
            Return String2JsonObj(respBody)
        Catch ex As Exception
            Return New JObject
        End Try
    End Function

#End Region

End Class
