' Collects hardware and operating-system details of the local Windows machine through WMI queries
' and exchanges them with a licensing server as JSON over HTTP. GetDeviceInfo builds a DeviceInfo
' from the private probe functions. SendDeviceInfoAsync, ValidateLicenseAsync and
' GetLicenseIdAsync each call it, serialize a request with Newtonsoft.Json and post it through one
' shared HttpClient whose default headers carry the Authorization value.
' RegisterAndValidateDeviceAsync runs registration, then validation, then compares the returned
' dates with the server time. Progress and failures reach the hosting form through four string
' events, alongside return values or exceptions, and Dispose releases the shared client.
Imports System.Management
Imports System.Net.Http
Imports System.Text
Imports Newtonsoft.Json
''' <summary>
''' Gestor de información de dispositivos para el servicio de licencias
''' </summary>
Public Class LicenseDeviceManager

    ' --- Configuración del servidor ---
    Private Const BASE_URL As String = "http://licencias.example:4444"
    ''' <summary>
    ''' Sent verbatim as the Authorization header on every request. The constructor copies it into
    ''' the client's default headers, so a changed value only takes effect in a new instance.
    ''' </summary>
    Private Const AUTH_TOKEN As String = "Bearer YOUR_AUTH_TOKEN"

    ''' <summary>
    ''' Created once in the constructor and shared by every request method, so the 30-second timeout
    ''' and the default headers apply to all calls. Dispose releases it.
    ''' </summary>
    Private httpClient As HttpClient

    ' Eventos para comunicarse con el Form
    Public Event OnError As EventHandler(Of String)
    ''' <summary>
    ''' Handlers receive this instance as sender and the message text. They run synchronously on
    ''' whichever thread is executing the raising method, which after an Await is the thread the
    ''' continuation resumed on.
    ''' </summary>
    Public Event OnInfo As EventHandler(Of String)
    Public Event OnSuccess As EventHandler(Of String)
    Public Event OnWarning As EventHandler(Of String)

    ''' <summary>
    ''' Constructor de la clase - Inicializa el cliente HTTP
    ''' </summary>
    Public Sub New()
        ' Inicializar HttpClient
        httpClient = New HttpClient()
        ' A request that takes longer than 30 seconds makes PostAsync throw a
        ' TaskCanceledException, which lands in the calling method's Catch block.
        httpClient.Timeout = TimeSpan.FromSeconds(30)

        ' Configurar headers por defecto
        httpClient.DefaultRequestHeaders.Clear()
        ' Default headers are attached to every request sent through this client. The Clear just
        ' before guarantees that only these two are present.
        httpClient.DefaultRequestHeaders.Add("Accept", "application/json")
        httpClient.DefaultRequestHeaders.Add("Authorization", AUTH_TOKEN)
    End Sub

    ''' <summary>
    ''' Lanza el evento de error
    ''' </summary>
    Private Sub RaiseError(message As String)
        ' Raising with no subscribed handlers does nothing, so reporting never depends on a form
        ' being attached.
        RaiseEvent OnError(Me, message)
    End Sub

    ''' <summary>
    ''' Lanza el evento de información
    ''' </summary>
    Private Sub RaiseInfo(message As String)
        RaiseEvent OnInfo(Me, message)
    End Sub

    ''' <summary>
    ''' Lanza el evento de éxito
    ''' </summary>
    Private Sub RaiseSuccess(message As String)
        RaiseEvent OnSuccess(Me, message)
    End Sub

    ''' <summary>
    ''' Lanza el evento de advertencia
    ''' </summary>
    Private Sub RaiseWarning(message As String)
        RaiseEvent OnWarning(Me, message)
    End Sub

    ''' <summary>
    ''' Clase horizontal Json para enviar info de equipo
    ''' </summary>
    Public Class DeviceInfo

        ''' <summary>
        ''' Alias is bracketed because it is a Visual Basic keyword. The JsonProperty attributes pin
        ''' each JSON key to the exact spelling shown, regardless of serializer naming settings.
        ''' </summary>
        <JsonProperty("Alias")>
        Public Property [Alias] As String

        <JsonProperty("NombreDispositivo")>
        Public Property NombreDispositivo As String

        <JsonProperty("TipoDispositivo")>
        Public Property TipoDispositivo As String

        <JsonProperty("SistemaOperativo")>
        Public Property SistemaOperativo As String

        <JsonProperty("DireccionMAC")>
        Public Property DireccionMAC As String

        <JsonProperty("SerialDisco")>
        Public Property SerialDisco As String

        <JsonProperty("SerialImei")>
        Public Property SerialImei As String

        <JsonProperty("FechaInstalacion")>
        Public Property FechaInstalacion As String

    End Class
    ''' <summary>
    ''' Obtiene toda la información del dispositivo
    ''' </summary>
    ''' <returns>Objeto DeviceInfo con los datos del equipo</returns>
    Public Function GetDeviceInfo() As DeviceInfo
        ' Fields are filled one probe at a time. Every probe except GetInstallationDate catches
        ' its own WMI failures and returns fallback text, so an exception here comes from the
        ' server-time call or the machine name.
        Dim info As New DeviceInfo

        Try
            info.NombreDispositivo = System.Environment.MachineName
            ' Alias and NombreDispositivo both receive the machine name, so the server sees the
            ' same value under both keys.
            info.[Alias] = Environment.MachineName
            info.TipoDispositivo = GetDeviceType()
            info.SistemaOperativo = GetOSInfo()
            info.DireccionMAC = GetMACAddress()
            info.SerialDisco = GetHardDiskSerial()
            ' The SerialImei key carries the semicolon-joined baseboard text built by
            ' GetMotherboardInfoConcatenated, for example "Vendor;Board1;1.0".
            info.SerialImei = GetMotherboardInfoConcatenated()
            info.FechaInstalacion = GetInstallationDate()

            RaiseInfo("Información del dispositivo obtenida correctamente")
        Catch ex As Exception
            ' The failure is reported twice: first through OnError, then as a new plain Exception
            ' with the same message text, so callers see only the generic Exception type.
            RaiseError("Error al obtener información del dispositivo: " & ex.Message)
            Throw New Exception("Error al obtener información del dispositivo: " & ex.Message)
        End Try
        ' Reached only when every probe succeeded, since the Catch always throws.
        Return info
    End Function

    ''' <summary>
    ''' Determina si el dispositivo es de escritorio o portátil
    ''' </summary>
    Private Function GetDeviceType() As String
        Try
            ' Every Win32_ComputerSystem instance is examined, and the first whose Model contains
            ' a laptop keyword decides the result.
            Using searcher As New ManagementObjectSearcher("SELECT * FROM Win32_ComputerSystem")
                For Each obj As ManagementObject In searcher.Get()
                    Dim model As Object = obj("Model")
                    Dim modelStr As String = ""

                    If model IsNot Nothing Then
                        modelStr = model.ToString()
                    End If

                    If Not String.IsNullOrEmpty(modelStr) Then
                        Dim modelLower As String = modelStr.ToLower()

                        ' Matching runs on the lower-cased model text. For example, the model "X
                        ' Notebook 15" becomes "x notebook 15", which contains "notebook" and so
                        ' yields "Laptop".
                        If modelLower.Contains("laptop") OrElse modelLower.Contains("notebook") OrElse modelLower.Contains("portable") Then
                            Return "Laptop"
                        End If
                    End If
                Next
            End Using
        Catch ex As Exception
        End Try

        ' A model without the keywords, a missing or empty Model, no instances, or a WMI error all
        ' fall through to "Desktop".
        Return "Desktop"
    End Function

    ''' <summary>
    ''' Obtiene información detallada del sistema operativo
    ''' </summary>
    Private Function GetOSInfo() As String
        Try
            ' Returns on the first operating-system instance with a non-empty Caption; later
            ' instances are not read.
            Using searcher As New ManagementObjectSearcher("SELECT * FROM Win32_OperatingSystem")
                For Each obj As ManagementObject In searcher.Get()
                    Dim caption As String = ""
                    Dim version As String = ""

                    If obj("Caption") IsNot Nothing Then
                        caption = obj("Caption").ToString()
                    End If

                    If obj("Version") IsNot Nothing Then
                        version = obj("Version").ToString()
                    End If

                    If Not String.IsNullOrEmpty(caption) Then
                        ' The "Microsoft " prefix is removed wherever it occurs, so "Microsoft
                        ' Windows 10 Pro" becomes "Windows 10 Pro". Both branches below return
                        ' only this caption, so the Version value never alters the result.
                        caption = caption.Replace("Microsoft ", "")

                        If Not String.IsNullOrEmpty(version) Then
                            Return $"{caption}"
                        Else
                            Return caption
                        End If
                    End If
                Next
            End Using
        Catch ex As Exception
            ' When the WMI query itself fails, the runtime's OSVersion string is returned instead
            ' of the placeholder text.
            Return Environment.OSVersion.ToString()
        End Try

        ' Reached when the query succeeds but no instance has a Caption.
        Return "No disponible"
    End Function

    ''' <summary>
    ''' Devuelve una dirección MAC fija
    ''' </summary>
    Private Function GetMACAddress() As String
        ' Returns a constant instead of reading any network adapter, so every machine reports the
        ' same DireccionMAC value.
        Return "00-00-00-00-00-00"
    End Function

    ''' <summary>
    ''' Obtiene el número de serie del disco duro principal
    ''' </summary>
    Private Function GetHardDiskSerial() As String
        Try
            ' SystemDrive holds the system volume's drive letter with its colon, for example "C:",
            ' which serves as the Win32_LogicalDisk DeviceID key.
            Dim driveLetter As String = System.Environment.GetEnvironmentVariable("SystemDrive")
            ' Two association hops are needed because WMI links a logical volume to its
            ' partitions, and each partition to a physical drive. The serial is read from the
            ' physical Win32_DiskDrive.
            Dim query As String = "ASSOCIATORS OF {Win32_LogicalDisk.DeviceID='" & driveLetter & "'} WHERE AssocClass = Win32_LogicalDiskToPartition"
            Using logicalDiskSearcher As New System.Management.ManagementObjectSearcher(query)
                For Each partition As System.Management.ManagementObject In logicalDiskSearcher.Get()
                    Dim diskQuery As String = "ASSOCIATORS OF {Win32_DiskPartition.DeviceID='" & partition("DeviceID").ToString() & "'} WHERE AssocClass = Win32_DiskDriveToDiskPartition"
                    Using diskSearcher As New System.Management.ManagementObjectSearcher(diskQuery)
                        For Each diskDrive As System.Management.ManagementObject In diskSearcher.Get()
                            If diskDrive("SerialNumber") IsNot Nothing Then
                                ' Trimming removes surrounding spaces, so a blank-padded serial
                                ' counts as empty and the search continues. The first non-empty
                                ' serial across all partitions and drives is returned.
                                Dim serial As String = diskDrive("SerialNumber").ToString().Trim()
                                If Not String.IsNullOrEmpty(serial) Then
                                    Return serial
                                End If
                            End If
                        Next
                    End Using
                Next
            End Using
        Catch ex As Exception
        End Try

        ' Returns "No disponible" when no associated drive has a serial, or on any WMI error.
        Return "No disponible"
    End Function
    ''' <summary>
    ''' Obtiene información completa de la motherboard: fabricante, producto y versión
    ''' </summary>
    ''' <returns>Información concatenada de la motherboard</returns>
    Private Function GetMotherboardInfoConcatenated() As String
        Try
            Dim manufacturer As String = "No disponible"
            Dim product As String = "No disponible"
            Dim version As String = "No disponible"

            ' Every baseboard instance overwrites the three values, so with several instances the
            ' last non-null value of each property wins.
            Using searcher As New System.Management.ManagementObjectSearcher("SELECT * FROM Win32_BaseBoard")
                For Each baseboard As System.Management.ManagementObject In searcher.Get()
                    If baseboard("Manufacturer") IsNot Nothing Then
                        ' Each value is trimmed, so a whitespace-only property becomes an empty
                        ' segment rather than "No disponible".
                        manufacturer = baseboard("Manufacturer").ToString().Trim()
                    End If

                    If baseboard("Product") IsNot Nothing Then
                        product = baseboard("Product").ToString().Trim()
                    End If

                    If baseboard("Version") IsNot Nothing Then
                        version = baseboard("Version").ToString().Trim()
                    End If
                Next
            End Using

            ' Segments are joined with semicolons in a fixed order. For example, manufacturer
            ' "Vendor", no Product and version "1.0" give "Vendor;No disponible;1.0".
            Return String.Format("{0};{1};{2}", manufacturer, product, version)

        Catch ex As Exception
            ' An error anywhere in the query discards any values already read and returns all
            ' three placeholders.
            Return "No disponible;No disponible;No disponible"
        End Try
    End Function
    ''' <summary>
    ''' Obtiene la fecha actual del servidor como fecha de instalación
    ''' </summary>
    ''' <returns>Fecha en formato yyyy-MM-dd</returns>
    Private Function GetInstallationDate() As String
        ' Formats the value returned by Globales.GetServerTimeOrDefault as a zero-padded year,
        ' month and day. Any exception from that call propagates into GetDeviceInfo's Catch.
        Return Globales.GetServerTimeOrDefault.ToString("yyyy-MM-dd")
    End Function

    ''' <summary>
    ''' Libera los recursos del HttpClient
    ''' </summary>
    Public Sub Dispose()
        ' Only the HttpClient is released; the events and hardware probes keep working. Later
        ' requests throw ObjectDisposedException into each request method's Catch.
        If httpClient IsNot Nothing Then
            httpClient.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Clase que representa la respuesta completa de obtener información de licencia
    ''' </summary>
    Public Class LicenseInfoResponse
        ''' <summary>
        ''' Filled from the success body of the informacion endpoint by GetLicenseIdAsync, or built
        ''' locally with Success False when the request fails.
        ''' </summary>
        <JsonProperty("success")>
        Public Property Success As Boolean

        <JsonProperty("message")>
        Public Property Message As String

        <JsonProperty("licencia")>
        Public Property Licencia As LicenseInfo
    End Class

    ''' <summary>
    ''' Clase que representa la información detallada de una licencia completa
    ''' </summary>
    Public Class LicenseInfo
        <JsonProperty("Id_Licencia")>
        Public Property Id_Licencia As Integer

        ''' <summary>
        ''' Id_Producto and IdProducto map to separate JSON keys, so each is filled only if the
        ''' server sends that exact key. Absent numeric keys stay 0 and absent strings stay Nothing.
        ''' </summary>
        <JsonProperty("Id_Producto")>
        Public Property Id_Producto As Integer

        <JsonProperty("Id_Compania")>
        Public Property Id_Compania As Integer

        <JsonProperty("NumeroLicencia")>
        Public Property NumeroLicencia As String

        <JsonProperty("FechaCompra")>
        Public Property FechaCompra As String

        <JsonProperty("FechaActivacion")>
        Public Property FechaActivacion As String

        <JsonProperty("FechaExpiracion")>
        Public Property FechaExpiracion As String

        <JsonProperty("IdProducto")>
        Public Property IdProducto As Integer

        <JsonProperty("TipoProducto")>
        Public Property TipoProducto As String

        <JsonProperty("Estado")>
        Public Property Estado As String

        <JsonProperty("DispositivosPermitidos")>
        Public Property DispositivosPermitidos As Integer

        <JsonProperty("DispositivosEnUso")>
        Public Property DispositivosEnUso As Integer

        <JsonProperty("Activo")>
        Public Property Activo As String

        <JsonProperty("FechaCreacion")>
        Public Property FechaCreacion As String

        <JsonProperty("FechaActualizacion")>
        Public Property FechaActualizacion As String

        <JsonProperty("TipoLicencia")>
        Public Property TipoLicencia As String

        <JsonProperty("ProductoNombre")>
        Public Property ProductoNombre As String

        <JsonProperty("CompaniaNombre")>
        Public Property CompaniaNombre As String

        <JsonProperty("CompaniaRIF")>
        Public Property CompaniaRIF As String

        <JsonProperty("DiasParaExpiracion")>
        Public Property DiasParaExpiracion As Integer

        <JsonProperty("EstadoExpiracionColor")>
        Public Property EstadoExpiracionColor As String

        <JsonProperty("EstadoUsoColor")>
        Public Property EstadoUsoColor As String

        ''' <summary>
        ''' Elements are typed Object, so Newtonsoft.Json stores each device entry as a generic JSON
        ''' token rather than as a typed class.
        ''' </summary>
        <JsonProperty("dispositivos")>
        Public Property dispositivos As List(Of Object)
    End Class
    ''' <summary>
    ''' Request body for GetLicenseIdAsync. Its key is serialized as "numeroLicencia" with a
    ''' lower-case first letter, unlike the NumeroLicencia key in the responses.
    ''' </summary>
    Public Class LicenseIdRequest
        <JsonProperty("numeroLicencia")>
        Public Property numeroLicencia As String
    End Class
    ''' <summary>
    ''' Clase que representa la respuesta detallada de validación de licencia
    ''' </summary>
    Public Class LicenseVerificationResponse
        ''' <summary>
        ''' ValidateLicenseAsync returns this type in every outcome. On transport or HTTP errors
        ''' only Success and Message are set, and Licencia stays Nothing.
        ''' </summary>
        <JsonProperty("success")>
        Public Property Success As Boolean

        <JsonProperty("message")>
        Public Property Message As String

        <JsonProperty("IdCompania")>
        Public Property IdCompania As Integer

        <JsonProperty("licencia")>
        Public Property Licencia As LicenseData
    End Class

    ''' <summary>
    ''' Clase que representa los datos de la licencia en la respuesta de validación
    ''' </summary>
    Public Class LicenseData
        <JsonProperty("Estado")>
        Public Property Estado As String

        ''' <summary>
        ''' RegisterAndValidateDeviceAsync compares this with the text "Activo"; any other value,
        ''' including Nothing, rejects the device.
        ''' </summary>
        <JsonProperty("Activo")>
        Public Property Activo As String

        ''' <summary>
        ''' Both dates arrive as strings and are parsed with DateTime.Parse in
        ''' RegisterAndValidateDeviceAsync, so text that cannot be parsed under the current culture
        ''' makes that method throw.
        ''' </summary>
        <JsonProperty("FechaActivacion")>
        Public Property FechaActivacion As String

        <JsonProperty("FechaExpiracion")>
        Public Property FechaExpiracion As String

        <JsonProperty("NumeroLicencia")>
        Public Property NumeroLicencia As String

        <JsonProperty("IdProducto")>
        Public Property IdProducto As Integer

        <JsonProperty("TipoProducto")>
        Public Property TipoProducto As String

        ''' <summary>
        ''' Reported by the server and only displayed. RegisterAndValidateDeviceAsync computes its
        ''' own remaining days from the two dates.
        ''' </summary>
        <JsonProperty("DiasParaExpiracion")>
        Public Property DiasParaExpiracion As Integer
    End Class
    ''' <summary>
    ''' Clase que representa la solicitud de verificación de licencia
    ''' </summary>
    Public Class LicenseVerificationRequest
        ''' <summary>
        ''' Copies a subset of DeviceInfo, leaving out Alias and FechaInstalacion;
        ''' ValidateLicenseAsync adds IdCompania and Id_Licencia.
        ''' </summary>
        <JsonProperty("NombreDispositivo")>
        Public Property NombreDispositivo As String

        <JsonProperty("TipoDispositivo")>
        Public Property TipoDispositivo As String

        <JsonProperty("SistemaOperativo")>
        Public Property SistemaOperativo As String

        <JsonProperty("DireccionMAC")>
        Public Property DireccionMAC As String

        <JsonProperty("SerialDisco")>
        Public Property SerialDisco As String

        <JsonProperty("SerialImei")>
        Public Property SerialImei As String

        <JsonProperty("IdCompania")>
        Public Property IdCompania As Integer

        <JsonProperty("Id_Licencia")>
        Public Property Id_Licencia As Integer
    End Class
    ''' <summary>
    ''' Clase que representa la respuesta del servidor al validar la licencia
    ''' </summary>
    Public Class LicenseValidationResponse
        ''' <summary>
        ''' All of its JSON keys except IdCompania start in lower case, and the server's "mensaje"
        ''' key maps to the message property.
        ''' </summary>
        <JsonProperty("fechaActivacion")>
        Public Property FechaActivacion As String

        <JsonProperty("fechaExpiracion")>
        Public Property FechaExpiracion As String

        <JsonProperty("activa")>
        Public Property Activa As Boolean

        <JsonProperty("idProducto")>
        Public Property IdProducto As Integer

        <JsonProperty("IdCompania")>
        Public Property IdCompania As Integer

        <JsonProperty("mensaje")>
        Public Property message As String
    End Class
    ''' <summary>
    ''' Envía la información del dispositivo al servidor del servicio de licencias
    ''' </summary>
    ''' <param name="idLicencia">ID de la licencia</param>
    ''' <returns>True si el envío fue exitoso, False en caso contrario</returns>
    Public Async Function SendDeviceInfoAsync(idLicencia As String) As Task(Of Boolean)
        ' Any failure inside, including the Unauthorized exception thrown below, is reported
        ' through OnError and then rethrown to the caller.
        Try
            RaiseInfo("Enviando información del dispositivo al servidor...")

            ' Obtener información del dispositivo
            Dim deviceData As DeviceInfo = GetDeviceInfo()

            ' Serializar a JSON
            Dim jsonContent As String = JsonConvert.SerializeObject(deviceData, Formatting.Indented)

            ' Crear contenido para la petición POST
            Dim content As New StringContent(jsonContent, Encoding.UTF8, "application/json")

            ' Construir URL del endpoint
            Dim url As String = $"{BASE_URL}/licencias/{idLicencia}/dispositivos"

            ' Enviar petición POST
            Using response As HttpResponseMessage = Await httpClient.PostAsync(url, content)
                ' Leer respuesta del servidor
                Dim responseContent As String = Await response.Content.ReadAsStringAsync()

                ' The response body is read but never inspected; only the HTTP status decides the
                ' result.
                If response.IsSuccessStatusCode Then
                    RaiseSuccess("Dispositivo registrado exitosamente en el servidor")

                    Return True
                Else
                    Dim errorMessage As String = $"Error al registrar dispositivo. Código: {response.StatusCode}"
                    RaiseError(errorMessage)

                    ' An Unauthorized status raises two error events here and a third in the Catch
                    ' before the exception reaches the caller. Every other failure status returns
                    ' False.
                    If response.StatusCode = Net.HttpStatusCode.Unauthorized Then
                        RaiseError("Token de autorización inválido - Contacte al administrador del sistema")
                        Throw New UnauthorizedAccessException("Token de autorización inválido - Contacte al administrador")
                    End If

                    Return False
                End If
            End Using

        Catch ex As Exception
            ' Rethrowing with Throw keeps the original stack trace. Callers such as
            ' RegisterAndValidateDeviceAsync report the exception again.
            RaiseError($"Error al enviar datos: {ex.Message}")
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Valida una licencia en el servidor y obtiene información detallada
    ''' </summary>
    ''' <param name="idLicencia">ID de la licencia</param>
    ''' <param name="idCompania">ID de la compañía</param>
    ''' <returns>LicenseVerificationResponse con la información de la licencia</returns>
    Public Async Function ValidateLicenseAsync(idLicencia As String, idCompania As Integer) As Task(Of LicenseVerificationResponse)
        ' Unlike SendDeviceInfoAsync, this method does not throw. Every exception, including a
        ' non-numeric licence id or a failed device probe, becomes a response with Success False
        ' and the exception message.
        Try
            RaiseInfo("Validando licencia en el servidor...")

            ' Obtener información del dispositivo
            Dim deviceData As DeviceInfo = GetDeviceInfo()

            ' Crear objeto de verificación
            Dim verificationData As New LicenseVerificationRequest
            verificationData.NombreDispositivo = deviceData.NombreDispositivo
            verificationData.TipoDispositivo = deviceData.TipoDispositivo
            verificationData.SistemaOperativo = deviceData.SistemaOperativo
            verificationData.DireccionMAC = deviceData.DireccionMAC
            verificationData.SerialDisco = deviceData.SerialDisco
            verificationData.SerialImei = deviceData.SerialImei
            verificationData.IdCompania = idCompania
            ' CInt rejects non-numeric text with an InvalidCastException, which the Catch turns
            ' into an error response.
            verificationData.Id_Licencia = CInt(idLicencia)

            ' Serializar a JSON
            Dim jsonContent As String = JsonConvert.SerializeObject(verificationData, Formatting.Indented)

            ' Crear contenido para la petición POST
            Dim content As New StringContent(jsonContent, Encoding.UTF8, "application/json")

            ' Construir URL del endpoint
            Dim url As String = $"{BASE_URL}/api/licencias/verificar"

            ' Enviar petición POST
            Using response As HttpResponseMessage = Await httpClient.PostAsync(url, content)
                Dim responseContent As String = Await response.Content.ReadAsStringAsync()

                ' A successful status is expected to carry a LicenseVerificationResponse body. An
                ' empty or "null" body deserializes to Nothing, so the Success check then throws
                ' and control ends in the Catch.
                If response.IsSuccessStatusCode Then
                    ' Deserializar la respuesta del servidor
                    Dim validationResponse As LicenseVerificationResponse = JsonConvert.DeserializeObject(Of LicenseVerificationResponse)(responseContent)

                    ' A server-reported failure still returns the full object along with a warning
                    ' event, so callers must check Success as well as Licencia.
                    If validationResponse.Success Then
                        RaiseSuccess($"Licencia validada: {validationResponse.Message}")

                        If validationResponse.Licencia IsNot Nothing Then
                            RaiseInfo($"Producto: {validationResponse.Licencia.TipoProducto}")
                            RaiseInfo($"Días restantes: {validationResponse.Licencia.DiasParaExpiracion}")
                        End If
                    Else
                        RaiseWarning($"Validación fallida: {validationResponse.Message}")
                    End If

                    Return validationResponse
                Else
                    ' Manejar respuesta de error del servidor (HTTP 400, etc.)
                    Dim validationResponse As New LicenseVerificationResponse()
                    validationResponse.Success = False
                    ' StatusCode is interpolated as its enumeration name, so a 400 reply yields
                    ' "Error HTTP BadRequest". Only 401 and 404 replace this text, and only the
                    ' remaining codes include the response body in the event.
                    validationResponse.Message = $"Error HTTP {response.StatusCode}"

                    ' Unlike SendDeviceInfoAsync, an Unauthorized reply is returned as data
                    ' instead of thrown.
                    If response.StatusCode = Net.HttpStatusCode.Unauthorized Then
                        validationResponse.Message = "Token de autorización inválido"
                        RaiseError(validationResponse.Message)
                    ElseIf response.StatusCode = Net.HttpStatusCode.NotFound Then
                        validationResponse.Message = "Licencia no encontrada"
                        RaiseWarning(validationResponse.Message)
                    Else
                        RaiseError($"Error {response.StatusCode}: {responseContent}")
                    End If

                    Return validationResponse
                End If
            End Using

        Catch ex As Exception
            RaiseError($"Error al validar licencia: {ex.Message}")

            ' Retornar respuesta de error
            Dim errorResponse As New LicenseVerificationResponse()
            errorResponse.Success = False
            errorResponse.Message = ex.Message
            ' Message holds only the exception text; Licencia and IdCompania keep their defaults,
            ' Nothing and 0.
            Return errorResponse
        End Try
    End Function

    ''' <summary>
    ''' Obtiene información detallada de una licencia completa
    ''' </summary>
    ''' <param name="SerialLicencia">Número de la licencia</param>
    ''' <returns>LicenseInfoResponse con la información de la licencia</returns>
    Public Async Function GetLicenseIdAsync(SerialLicencia As String) As Task(Of LicenseInfoResponse)
        ' Uses the same status handling as ValidateLicenseAsync and never throws, but posts only
        ' the licence number. The device probe below still runs, and any failure there becomes an
        ' error response.
        Try
            RaiseInfo("Validando licencia en el servidor...")

            ' Obtener información del dispositivo
            Dim deviceData As DeviceInfo = GetDeviceInfo()

            ' Crear objeto de verificación
            Dim verificationData As New LicenseIdRequest
            ' The serial is sent as given; Nothing serializes as a JSON null.
            verificationData.numeroLicencia = SerialLicencia

            ' Serializar a JSON
            Dim jsonContent As String = JsonConvert.SerializeObject(verificationData, Formatting.Indented)

            ' Crear contenido para la petición POST
            Dim content As New StringContent(jsonContent, Encoding.UTF8, "application/json")

            ' Construir URL del endpoint
            Dim url As String = $"{BASE_URL}/api/licencias/informacion"

            ' Enviar petición POST
            Using response As HttpResponseMessage = Await httpClient.PostAsync(url, content)
                Dim responseContent As String = Await response.Content.ReadAsStringAsync()

                If response.IsSuccessStatusCode Then
                    ' Deserializar la respuesta del servidor
                    Dim validationResponse As LicenseInfoResponse = JsonConvert.DeserializeObject(Of LicenseInfoResponse)(responseContent)

                    ' Uses the same Success branching as ValidateLicenseAsync, here reading
                    ' TipoProducto and DiasParaExpiracion from the LicenseInfo model.
                    If validationResponse.Success Then
                        RaiseSuccess($"Licencia validada: {validationResponse.Message}")

                        If validationResponse.Licencia IsNot Nothing Then
                            RaiseInfo($"Producto: {validationResponse.Licencia.TipoProducto}")
                            RaiseInfo($"Días restantes: {validationResponse.Licencia.DiasParaExpiracion}")
                        End If
                    Else
                        RaiseWarning($"Validación fallida: {validationResponse.Message}")
                    End If

                    Return validationResponse
                Else
                    ' Manejar respuesta de error del servidor (HTTP 400, etc.)
                    Dim validationResponse As New LicenseInfoResponse()
                    validationResponse.Success = False
                    validationResponse.Message = $"Error HTTP {response.StatusCode}"

                    If response.StatusCode = Net.HttpStatusCode.Unauthorized Then
                        validationResponse.Message = "Token de autorización inválido"
                        RaiseError(validationResponse.Message)
                    ElseIf response.StatusCode = Net.HttpStatusCode.NotFound Then
                        validationResponse.Message = "Licencia no encontrada"
                        RaiseWarning(validationResponse.Message)
                    Else
                        RaiseError($"Error {response.StatusCode}: {responseContent}")
                    End If

                    Return validationResponse
                End If
            End Using

        Catch ex As Exception
            ' Returns a LicenseInfoResponse with Success False and the exception message, leaving
            ' Licencia as Nothing.
            RaiseError($"Error al validar licencia: {ex.Message}")

            ' Retornar respuesta de error
            Dim errorResponse As New LicenseInfoResponse()
            errorResponse.Success = False
            errorResponse.Message = ex.Message
            Return errorResponse
        End Try
    End Function


    ''' <summary>
    ''' Proceso completo: Envía dispositivo y valida licencia
    ''' </summary>
    ''' <param name="idLicencia">ID de la licencia</param>
    ''' <param name="idCompania">ID de la compañía</param>
    ''' <returns>True si la licencia es válida y el dispositivo fue registrado</returns>
    Public Async Function RegisterAndValidateDeviceAsync(idLicencia As String, idCompania As Integer) As Task(Of Boolean)
        ' The steps run strictly in order and each must pass: registration, then server
        ' validation, then a date check against server time. Any failed step raises an event and
        ' returns False.
        Try
            RaiseInfo("Iniciando proceso de registro y validación...")

            ' Paso 1: Enviar información del dispositivo
            Dim deviceSent As Boolean = Await SendDeviceInfoAsync(idLicencia)

            ' False here means a failure status other than Unauthorized. Exceptions from
            ' SendDeviceInfoAsync bypass this test and are rethrown by the Catch below.
            If Not deviceSent Then
                RaiseError("Error al enviar información del dispositivo")
                Return False
            End If

            ' Paso 2: Validar licencia
            Dim validation As LicenseVerificationResponse = Await ValidateLicenseAsync(idLicencia, idCompania)

            ' ValidateLicenseAsync reports HTTP errors as data with Licencia set to Nothing, so
            ' this test turns every such outcome into a warning. A licence is accepted only when
            ' Activo equals "Activo".
            If validation Is Nothing OrElse validation.Licencia Is Nothing OrElse validation.Licencia.Activo <> "Activo" Then
                Dim errorMsg As String = If(validation IsNot Nothing, validation.Message, "Sin respuesta del servidor")
                RaiseWarning($"Licencia no activa: {errorMsg}")
                Return False
            End If

            ' Paso 3: Verificar fechas manualmente
            Dim fechaActivacion As DateTime = DateTime.Parse(validation.Licencia.FechaActivacion)
            ' DateTime.Parse throws on Nothing or on text it cannot parse, which ends the process
            ' in the Catch, where the exception is rethrown.
            Dim fechaExpiracion As DateTime = DateTime.Parse(validation.Licencia.FechaExpiracion)
            ' The current time comes from Globales.GetServerTimeOrDefault, the same source used
            ' for FechaInstalacion, instead of DateTime.Now.
            Dim fechaActual As DateTime = Globales.GetServerTimeOrDefault()

            ' Both bounds are inclusive, so a current time equal to either instant passes. A
            ' date-only expiration parses to midnight, which means that day itself fails once its
            ' 00:00 has passed.
            If fechaActual < fechaActivacion Then
                RaiseWarning($"La licencia aún no ha sido activada. Activación: {fechaActivacion:dd/MM/yyyy}")
                Return False
            ElseIf fechaActual > fechaExpiracion Then
                RaiseWarning($"La licencia ha expirado. Expiración: {fechaExpiracion:dd/MM/yyyy}")
                Return False
            End If

            ' Licencia válida
            Dim diasRestantes As Double = (fechaExpiracion - fechaActual).TotalDays

            RaiseSuccess($"Licencia válida. Producto ID: {validation.Licencia.IdProducto}")

            RaiseInfo($"Válida desde: {fechaActivacion:dd/MM/yyyy} hasta: {fechaExpiracion:dd/MM/yyyy}")
            ' Math.Floor drops the fractional day, so 10.75 days remaining is shown as 10, and
            ' less than one day shows 0.
            RaiseInfo($"Días restantes: {Math.Floor(diasRestantes)} días")

            Return True
        Catch ex As Exception
            ' Errors are reported once more here and then rethrown, so a caller receives the
            ' exception as well as the events.
            RaiseError($"Error en proceso de registro y validación: {ex.Message}")
            Throw
        End Try
    End Function
End Class
