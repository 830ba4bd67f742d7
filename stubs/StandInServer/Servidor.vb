' Stand-in for the SOAP web services the program calls and that can't be had here: FRONTWS (central
' and the local copy at localhost:7036), StandAloneUpdateService, IMAGENESWS, P2K8WS and P2K12WS.
' It serves them on loopback. Each operation's name, parameters, namespaces and return type are read
' by reflection from the proxy classes of the program's own assembly (EVSAZA.exe), so a request is
' read and an answer written exactly as the proxy sends and reads them. The work is done by the
' handlers in Operaciones*.vb on the tables of Datos.vb; an unknown operation or an error gives a
' SOAP fault.
Imports System.Net
Imports System.Reflection
Imports System.Threading
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Public Module Servidor
    Private Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"
    ' Proxy classes by name (the .asmx file name of the URL), and each one's operations by request element.
    Private ReadOnly Servicios As New Dictionary(Of String, Dictionary(Of String, MethodInfo))(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly Serializadores As New Dictionary(Of MethodInfo, XmlSerializer())
    Private ReadOnly Candado As New Object

    Sub Main(args() As String)
        Dim base As String = AppDomain.CurrentDomain.BaseDirectory
        Dim ruta As String = If(args.Length > 0, args(0), Path.Combine(base, "..", "..", "..", "..", "..", "src", "bin", "Debug", "net48", "EVSAZA.exe"))
        Dim ensamblado As Assembly = Assembly.LoadFrom(Path.GetFullPath(ruta))
        Dim urls As New List(Of String) From {"http://localhost:7036/"}
        Dim tipos() As Type
        Try
            tipos = ensamblado.GetTypes()
        Catch ex As ReflectionTypeLoadException
            tipos = ex.Types.Where(Function(t) t IsNot Nothing).ToArray()
        End Try
        For Each t As Type In tipos
            If t.IsSubclassOf(GetType(SoapHttpClientProtocol)) Then
                Dim ops As New Dictionary(Of String, MethodInfo)
                For Each m As MethodInfo In t.GetMethods()
                    Dim a = m.GetCustomAttribute(Of SoapDocumentMethodAttribute)()
                    If a IsNot Nothing Then ops(Nombre(a.RequestElementName, m.Name)) = m
                Next
                Servicios(t.Name) = ops
            End If
            ' The services' URLs in the program's settings (My.Settings defaults).
            If t.Name = "MySettings" Then
                For Each p As PropertyInfo In t.GetProperties()
                    Dim v = p.GetCustomAttribute(Of System.Configuration.DefaultSettingValueAttribute)()
                    If v IsNot Nothing AndAlso v.Value.StartsWith("http") Then urls.Add(v.Value)
                Next
            End If
        Next
        urls.AddRange(args.Skip(1))
        Datos.Cargar(Path.Combine(base, "seed.xml"))

        ' One listener per loopback port (named localhost or 127.0.0.1), so a port that can't be had
        ' leaves the others serving.
        For Each puerto In urls.Select(Function(u) New Uri(u)).Where(Function(u) u.IsLoopback).Select(Function(u) u.Port).Distinct()
            Try
                Dim l As New HttpListener
                l.Prefixes.Add($"http://localhost:{puerto}/")
                l.Prefixes.Add($"http://127.0.0.1:{puerto}/")
                l.Start()
                Dim hilo As New Thread(Sub() Escuchar(l)) With {.IsBackground = True}
                hilo.Start()
                Console.WriteLine("Sirviendo en el puerto " & puerto)
            Catch ex As Exception
                Console.Error.WriteLine("No se pudo escuchar en el puerto " & puerto & ": " & ex.Message)
            End Try
        Next
        Thread.Sleep(Timeout.Infinite)
    End Sub

    Private Sub Escuchar(l As HttpListener)
        Do
            Dim ctx As HttpListenerContext = l.GetContext()
            ThreadPool.QueueUserWorkItem(Sub() Atender(ctx))
        Loop
    End Sub

    Private Sub Atender(ctx As HttpListenerContext)
        Dim nombre As String = ""
        Dim respuesta As XmlElement
        Try
            Dim servicio As String = Path.GetFileNameWithoutExtension(ctx.Request.Url.AbsolutePath)
            Dim ops As Dictionary(Of String, MethodInfo) = Nothing
            If Not Servicios.TryGetValue(servicio, ops) Then Throw New Exception("Servicio desconocido: " & servicio)
            Dim doc As New XmlDocument
            doc.Load(ctx.Request.InputStream)
            Dim ns As New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("s", SoapNs)
            Dim cuerpo As XmlElement = doc.SelectSingleNode("/s:Envelope/s:Body/*", ns)
            If cuerpo Is Nothing Then Throw New Exception("Solicitud SOAP sin cuerpo")
            nombre = cuerpo.LocalName
            Dim metodo As MethodInfo = Nothing
            If Not ops.TryGetValue(nombre, metodo) Then Throw New Exception("Operación desconocida: " & servicio & "." & nombre)
            Dim token As XmlNode = doc.SelectSingleNode("/s:Envelope/s:Header/*[local-name()='AutorizationToken']/*[local-name()='Token']", ns)

            Dim ser() As XmlSerializer = ObtenerSerializadores(metodo)
            Dim args() As Object = ser(0).Deserialize(New XmlNodeReader(cuerpo))
            Dim resultado As Object
            SyncLock Candado
                If metodo.GetCustomAttribute(Of SoapHeaderAttribute)() IsNot Nothing Then Datos.ValidarToken(token?.InnerText)
                resultado = Operaciones.Ejecutar(metodo, args)
            End SyncLock
            Dim texto As New StringWriter
            ser(1).Serialize(texto, If(metodo.ReturnType Is GetType(Void), New Object() {}, New Object() {resultado}))
            Dim res As New XmlDocument
            res.LoadXml(texto.ToString())
            respuesta = res.DocumentElement
        Catch ex As Exception
            If TypeOf ex Is TargetInvocationException AndAlso ex.InnerException IsNot Nothing Then ex = ex.InnerException
            Console.Error.WriteLine(nombre & ": " & ex.Message)
            ctx.Response.StatusCode = 500
            Dim f As New XmlDocument
            f.LoadXml($"<soap:Fault xmlns:soap=""{SoapNs}""><faultcode>soap:Server</faultcode><faultstring/></soap:Fault>")
            f.DocumentElement.LastChild.InnerText = ex.Message
            ' A fault of the body carries a detail element; one of the token header does not.
            If TypeOf ex IsNot UnauthorizedAccessException Then f.DocumentElement.AppendChild(f.CreateElement("detail"))
            respuesta = f.DocumentElement
        End Try
        Try
            Dim salida As New MemoryStream
            Using w As XmlWriter = XmlWriter.Create(salida, New XmlWriterSettings With {.Encoding = New Text.UTF8Encoding(False)})
                w.WriteStartElement("soap", "Envelope", SoapNs)
                w.WriteStartElement("soap", "Body", SoapNs)
                respuesta.WriteTo(w)
                w.WriteEndElement()
                w.WriteEndElement()
            End Using
            ctx.Response.ContentType = "text/xml; charset=utf-8"
            ctx.Response.ContentLength64 = salida.Length
            salida.WriteTo(ctx.Response.OutputStream)
            ctx.Response.Close()
        Catch ex As Exception
            Console.Error.WriteLine(nombre & ": " & ex.Message)
        End Try
    End Sub

    ' The request and response serializers of an operation, built as the proxy builds its own: a
    ' wrapped literal message of its parameters, and one of its result named <Operación>Result.
    ' Each comes from its own FromMappings call (Mono fails when given two mappings at once).
    Private Function ObtenerSerializadores(m As MethodInfo) As XmlSerializer()
        SyncLock Serializadores
            Dim ser() As XmlSerializer = Nothing
            If Serializadores.TryGetValue(m, ser) Then Return ser
            Dim a = m.GetCustomAttribute(Of SoapDocumentMethodAttribute)()
            Dim enlace = m.DeclaringType.GetCustomAttribute(Of WebServiceBindingAttribute)()
            Dim importador As New XmlReflectionImporter(enlace?.Namespace)
            Dim entrada = m.GetParameters().Select(Function(p) New XmlReflectionMember With {
                .MemberName = p.Name, .MemberType = p.ParameterType, .XmlAttributes = New XmlAttributes(p)}).ToArray()
            Dim salida As New List(Of XmlReflectionMember)
            If m.ReturnType IsNot GetType(Void) Then salida.Add(New XmlReflectionMember With {
                .MemberName = m.Name & "Result", .MemberType = m.ReturnType, .XmlAttributes = New XmlAttributes(m.ReturnTypeCustomAttributes)})
            Dim mapaEntrada = importador.ImportMembersMapping(Nombre(a.RequestElementName, m.Name), Nombre(a.RequestNamespace, enlace?.Namespace), entrada, True)
            Dim mapaSalida = importador.ImportMembersMapping(Nombre(a.ResponseElementName, m.Name & "Response"), Nombre(a.ResponseNamespace, enlace?.Namespace), salida.ToArray(), True)
            ser = {XmlSerializer.FromMappings({mapaEntrada})(0), XmlSerializer.FromMappings({mapaSalida})(0)}
            Serializadores(m) = ser
            Return ser
        End SyncLock
    End Function

    ' The attribute's value, or the default when it gives none.
    Private Function Nombre(valor As String, omision As String) As String
        Return If(String.IsNullOrEmpty(valor), omision, valor)
    End Function
End Module
