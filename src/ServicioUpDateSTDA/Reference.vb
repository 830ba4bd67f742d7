' A SOAP client for a remote update service, built on SoapHttpClientProtocol, with XML-serialized
' classes for the data each operation sends and receives. Every operation attaches the
' AutorizationToken header and can be called in two ways. The blocking form goes through Invoke
' and returns the cast first result. The Async form goes through InvokeAsync, and a private
' callback turns its completion into a public event with a typed EventArgs. The proxy also tracks
' whether UseDefaultCredentials was chosen by a caller, so that moving the Url away from a local
' test host can switch default credentials back off.
Namespace ServicioUpDateSTDA

    ''' <summary>
    ''' The binding attribute ties this proxy to the StandAloneUpdateServiceSoap binding. Each
    ''' method's SoapDocumentMethodAttribute supplies the SOAPAction and the wrapped literal element
    ''' names, which must match the service description exactly.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="StandAloneUpdateServiceSoap", [Namespace]:="http://www.updateservice.example/")>  _
    Public Class StandAloneUpdateService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Backing store for the header object. Each operation's SoapHeaderAttribute names the
        ''' AutorizationTokenValue property, so the serializer reads this field at the moment of
        ''' every call, not when the proxy is built.
        ''' </summary>
        Private autorizationTokenValueField As AutorizationToken

        ''' <summary>
        ''' One cached completion delegate per operation. Each starts as Nothing and is created on
        ''' the first Async call for that operation, then reused by every later Async call.
        ''' </summary>
        Private ObtenerUltimoScriptEjecutadoOperationCompleted As System.Threading.SendOrPostCallback

        Private ObtenerScriptsEjecutadosOperationCompleted As System.Threading.SendOrPostCallback

        Private EjecutarScriptOperationCompleted As System.Threading.SendOrPostCallback

        Private EjecutarLoteScriptsOperationCompleted As System.Threading.SendOrPostCallback

        Private AsegurarTablaControlOperationCompleted As System.Threading.SendOrPostCallback

        Private ObtenerEstadoBaseDatosOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' False only when the constructor turned on default credentials because the URL was local.
        ''' It becomes True once a caller assigns UseDefaultCredentials, or when the constructor
        ''' finds a non-local URL, and from then on Url changes leave credentials alone.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        Public Sub New()
            MyBase.New
            ' The endpoint comes from application settings. The assignment runs through the
            ' shadowed Url setter below, not straight into the base property.
            Me.Url = My.MySettings.Default.EVSAZA_ServicioUpDateSTDA_StandAloneUpdateService
            ' A URL whose host is localhost on a port of 1024 or above gets default credentials
            ' automatically. The flag stays False so that a later switch to a non-local URL can
            ' undo this; any other URL sets the flag True and the credential setting is never
            ' touched again.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        ''' <summary>
        ''' Assign a token here before calling any operation. Because the header is read per call,
        ''' replacing or changing the token between calls affects only the requests sent after the
        ''' change.
        ''' </summary>
        Public Property AutorizationTokenValue() As AutorizationToken
            Get
                Return Me.autorizationTokenValueField
            End Get
            Set
                Me.autorizationTokenValueField = value
            End Set
        End Property

        ''' <summary>
        ''' Shadows, not Overrides, so this logic runs only when the proxy is used through a
        ''' StandAloneUpdateService reference. Setting Url through a SoapHttpClientProtocol
        ''' reference skips the credential reset.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the old URL is local, credentials were defaulted
                ' rather than chosen, and the new URL is not local. For example, after
                ' construction with localhost on port 8080, assigning a remote host turns default
                ' credentials off. If a caller had set UseDefaultCredentials in between, their
                ' choice is kept.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base URL is replaced only after the check, because the check needs the old
                ' value still held in MyBase.Url.
                MyBase.Url = value
            End Set
        End Property

        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Recording an explicit choice stops the Url setter from ever overriding the
                ' caller's credential setting.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        ''' <summary>
        ''' Raised from the private completion callbacks when an Async call finishes. A handler must
        ''' be attached before the call starts, or the result is dropped.
        ''' </summary>
        Public Event ObtenerUltimoScriptEjecutadoCompleted As ObtenerUltimoScriptEjecutadoCompletedEventHandler

        Public Event ObtenerScriptsEjecutadosCompleted As ObtenerScriptsEjecutadosCompletedEventHandler

        Public Event EjecutarScriptCompleted As EjecutarScriptCompletedEventHandler

        Public Event EjecutarLoteScriptsCompleted As EjecutarLoteScriptsCompletedEventHandler

        Public Event AsegurarTablaControlCompleted As AsegurarTablaControlCompletedEventHandler

        Public Event ObtenerEstadoBaseDatosCompleted As ObtenerEstadoBaseDatosCompletedEventHandler

        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updateservice.example/ObtenerUltimoScriptEjecutado", RequestNamespace:="http://www.updateservice.example/", ResponseNamespace:="http://www.updateservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ObtenerUltimoScriptEjecutado() As Integer
            ' Invoke serializes an empty argument list, sends the request with the header, and
            ' throws if the service returns a SOAP fault. Otherwise element 0 of the returned
            ' array holds the operation's return value.
            Dim results() As Object = Me.Invoke("ObtenerUltimoScriptEjecutado", New Object(-1) {})
            ' The response value is unboxed to Integer. A non-integer payload would fail here with
            ' a cast exception.
            Return CType(results(0),Integer)
        End Function

        Public Overloads Sub ObtenerUltimoScriptEjecutadoAsync()
            ' Passing Nothing as the user state means this call cannot be singled out later
            ' through CancelAsync(userState).
            Me.ObtenerUltimoScriptEjecutadoAsync(Nothing)
        End Sub

        Public Overloads Sub ObtenerUltimoScriptEjecutadoAsync(ByVal userState As Object)
            ' The delegate is created lazily so proxies that never use the Async forms allocate no
            ' callbacks.
            If (Me.ObtenerUltimoScriptEjecutadoOperationCompleted Is Nothing) Then
                Me.ObtenerUltimoScriptEjecutadoOperationCompleted = AddressOf Me.OnObtenerUltimoScriptEjecutadoOperationCompleted
            End If
            ' InvokeAsync returns at once, and the completion delegate runs later. The userState
            ' travels through to the EventArgs so the handler can tell concurrent calls apart.
            Me.InvokeAsync("ObtenerUltimoScriptEjecutado", New Object(-1) {}, Me.ObtenerUltimoScriptEjecutadoOperationCompleted, userState)
        End Sub

        Private Sub OnObtenerUltimoScriptEjecutadoOperationCompleted(ByVal arg As Object)
            ' VB's hidden ObtenerUltimoScriptEjecutadoCompletedEvent backing field is Nothing when
            ' no handler is attached. In that case no EventArgs is built and the outcome is
            ' discarded.
            If (Not (Me.ObtenerUltimoScriptEjecutadoCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands the callback an InvokeCompletedEventArgs. Its results, error,
                ' cancellation flag and user state are copied into the typed EventArgs unchanged.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ObtenerUltimoScriptEjecutadoCompleted(Me, New ObtenerUltimoScriptEjecutadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updateservice.example/ObtenerScriptsEjecutados", RequestNamespace:="http://www.updateservice.example/", ResponseNamespace:="http://www.updateservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ObtenerScriptsEjecutados() As Integer()
            Dim results() As Object = Me.Invoke("ObtenerScriptsEjecutados", New Object(-1) {})
            ' The service returns an array, so element 0 is cast to Integer() rather than unboxed
            ' to a single value.
            Return CType(results(0),Integer())
        End Function

        Public Overloads Sub ObtenerScriptsEjecutadosAsync()
            Me.ObtenerScriptsEjecutadosAsync(Nothing)
        End Sub

        Public Overloads Sub ObtenerScriptsEjecutadosAsync(ByVal userState As Object)
            If (Me.ObtenerScriptsEjecutadosOperationCompleted Is Nothing) Then
                Me.ObtenerScriptsEjecutadosOperationCompleted = AddressOf Me.OnObtenerScriptsEjecutadosOperationCompleted
            End If
            Me.InvokeAsync("ObtenerScriptsEjecutados", New Object(-1) {}, Me.ObtenerScriptsEjecutadosOperationCompleted, userState)
        End Sub

        Private Sub OnObtenerScriptsEjecutadosOperationCompleted(ByVal arg As Object)
            If (Not (Me.ObtenerScriptsEjecutadosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ObtenerScriptsEjecutadosCompleted(Me, New ObtenerScriptsEjecutadosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updateservice.example/EjecutarScript", RequestNamespace:="http://www.updateservice.example/", ResponseNamespace:="http://www.updateservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EjecutarScript(ByVal scriptNumber As Integer, ByVal scriptName As String, ByVal scriptContent As String) As ScriptExecutionResult
            ' The three arguments are packed in this fixed order, which must match the parameter
            ' order the wrapped request element expects.
            Dim results() As Object = Me.Invoke("EjecutarScript", New Object() {scriptNumber, scriptName, scriptContent})
            Return CType(results(0),ScriptExecutionResult)
        End Function

        Public Overloads Sub EjecutarScriptAsync(ByVal scriptNumber As Integer, ByVal scriptName As String, ByVal scriptContent As String)
            Me.EjecutarScriptAsync(scriptNumber, scriptName, scriptContent, Nothing)
        End Sub

        Public Overloads Sub EjecutarScriptAsync(ByVal scriptNumber As Integer, ByVal scriptName As String, ByVal scriptContent As String, ByVal userState As Object)
            If (Me.EjecutarScriptOperationCompleted Is Nothing) Then
                Me.EjecutarScriptOperationCompleted = AddressOf Me.OnEjecutarScriptOperationCompleted
            End If
            ' Arguments are boxed the same way as the blocking call. scriptContent is sent as a
            ' plain string field of the request.
            Me.InvokeAsync("EjecutarScript", New Object() {scriptNumber, scriptName, scriptContent}, Me.EjecutarScriptOperationCompleted, userState)
        End Sub

        Private Sub OnEjecutarScriptOperationCompleted(ByVal arg As Object)
            If (Not (Me.EjecutarScriptCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EjecutarScriptCompleted(Me, New EjecutarScriptCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updateservice.example/EjecutarLoteScripts", RequestNamespace:="http://www.updateservice.example/", ResponseNamespace:="http://www.updateservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EjecutarLoteScripts(ByVal scripts() As ScriptData) As ScriptExecutionResult()
            ' The whole ScriptData array is a single argument, serialized as one element that
            ' contains the items.
            Dim results() As Object = Me.Invoke("EjecutarLoteScripts", New Object() {scripts})
            ' The reply is one ScriptExecutionResult array for the whole batch, not one reply per
            ' script.
            Return CType(results(0),ScriptExecutionResult())
        End Function

        Public Overloads Sub EjecutarLoteScriptsAsync(ByVal scripts() As ScriptData)
            Me.EjecutarLoteScriptsAsync(scripts, Nothing)
        End Sub

        Public Overloads Sub EjecutarLoteScriptsAsync(ByVal scripts() As ScriptData, ByVal userState As Object)
            If (Me.EjecutarLoteScriptsOperationCompleted Is Nothing) Then
                Me.EjecutarLoteScriptsOperationCompleted = AddressOf Me.OnEjecutarLoteScriptsOperationCompleted
            End If
            ' The batch array is captured when the call starts. Changing its items before
            ' completion may or may not affect what is sent, so callers should leave it unchanged
            ' until the event fires.
            Me.InvokeAsync("EjecutarLoteScripts", New Object() {scripts}, Me.EjecutarLoteScriptsOperationCompleted, userState)
        End Sub

        Private Sub OnEjecutarLoteScriptsOperationCompleted(ByVal arg As Object)
            If (Not (Me.EjecutarLoteScriptsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EjecutarLoteScriptsCompleted(Me, New EjecutarLoteScriptsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updateservice.example/AsegurarTablaControl", RequestNamespace:="http://www.updateservice.example/", ResponseNamespace:="http://www.updateservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AsegurarTablaControl() As Boolean
            Dim results() As Object = Me.Invoke("AsegurarTablaControl", New Object(-1) {})
            ' The Boolean reply is unboxed directly. A fault surfaces as an exception from Invoke,
            ' never as False.
            Return CType(results(0),Boolean)
        End Function

        Public Overloads Sub AsegurarTablaControlAsync()
            Me.AsegurarTablaControlAsync(Nothing)
        End Sub

        Public Overloads Sub AsegurarTablaControlAsync(ByVal userState As Object)
            If (Me.AsegurarTablaControlOperationCompleted Is Nothing) Then
                Me.AsegurarTablaControlOperationCompleted = AddressOf Me.OnAsegurarTablaControlOperationCompleted
            End If
            Me.InvokeAsync("AsegurarTablaControl", New Object(-1) {}, Me.AsegurarTablaControlOperationCompleted, userState)
        End Sub

        Private Sub OnAsegurarTablaControlOperationCompleted(ByVal arg As Object)
            If (Not (Me.AsegurarTablaControlCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AsegurarTablaControlCompleted(Me, New AsegurarTablaControlCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.updateservice.example/ObtenerEstadoBaseDatos", RequestNamespace:="http://www.updateservice.example/", ResponseNamespace:="http://www.updateservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ObtenerEstadoBaseDatos() As DatabaseStatus
            Dim results() As Object = Me.Invoke("ObtenerEstadoBaseDatos", New Object(-1) {})
            ' The reply element is deserialized into a new DatabaseStatus whose fields come
            ' straight from the XML.
            Return CType(results(0),DatabaseStatus)
        End Function

        Public Overloads Sub ObtenerEstadoBaseDatosAsync()
            Me.ObtenerEstadoBaseDatosAsync(Nothing)
        End Sub

        Public Overloads Sub ObtenerEstadoBaseDatosAsync(ByVal userState As Object)
            If (Me.ObtenerEstadoBaseDatosOperationCompleted Is Nothing) Then
                Me.ObtenerEstadoBaseDatosOperationCompleted = AddressOf Me.OnObtenerEstadoBaseDatosOperationCompleted
            End If
            Me.InvokeAsync("ObtenerEstadoBaseDatos", New Object(-1) {}, Me.ObtenerEstadoBaseDatosOperationCompleted, userState)
        End Sub

        Private Sub OnObtenerEstadoBaseDatosOperationCompleted(ByVal arg As Object)
            If (Not (Me.ObtenerEstadoBaseDatosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ObtenerEstadoBaseDatosCompleted(Me, New ObtenerEstadoBaseDatosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Shadows the base method and only forwards to it. It cancels the pending Async call
        ''' started with this same userState, and that call's completed event then reports Cancelled
        ''' as True.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing, or a reference to String.Empty itself, counts as non-local without parsing.
            ' Any other string goes to System.Uri, which throws on relative or malformed text.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class

    ''' <summary>
    ''' SOAP header sent with every operation. Its XmlRoot forbids a nil root, so the header element
    ''' itself is never written as nil.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.updateservice.example/"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.updateservice.example/", IsNullable:=false)>  _
    Public Class AutorizationToken
        Inherits System.Web.Services.Protocols.SoapHeader

        Private tokenField As String

        Private anyAttrField() As System.Xml.XmlAttribute

        ''' <summary>
        ''' The token text serialized as a child element of the header.
        ''' </summary>
        Public Property Token() As String
            Get
                Return Me.tokenField
            End Get
            Set
                Me.tokenField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlAnyAttribute collects any attributes on the header element that have no matching
        ''' property, so extra attributes survive deserialization instead of being dropped.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                Return Me.anyAttrField
            End Get
            Set
                Me.anyAttrField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply shape for ObtenerEstadoBaseDatos. Integer and Boolean members fall back to 0 and False
    ''' when their elements are missing from the reply.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.updateservice.example/")>  _
    Public Class DatabaseStatus

        Private ultimoScriptEjecutadoField As Integer

        Private totalScriptsEjecutadosField As Integer

        Private tablaControlExisteField As Boolean

        Private conexionExitosaField As Boolean

        ''' <summary>
        ''' Nullable, so a reply with no date can be told apart from a real date value.
        ''' </summary>
        Private ultimaEjecucionField As System.Nullable(Of Date)

        Private errorMessageField As String

        Public Property UltimoScriptEjecutado() As Integer
            Get
                Return Me.ultimoScriptEjecutadoField
            End Get
            Set
                Me.ultimoScriptEjecutadoField = value
            End Set
        End Property

        Public Property TotalScriptsEjecutados() As Integer
            Get
                Return Me.totalScriptsEjecutadosField
            End Get
            Set
                Me.totalScriptsEjecutadosField = value
            End Set
        End Property

        Public Property TablaControlExiste() As Boolean
            Get
                Return Me.tablaControlExisteField
            End Get
            Set
                Me.tablaControlExisteField = value
            End Set
        End Property

        Public Property ConexionExitosa() As Boolean
            Get
                Return Me.conexionExitosaField
            End Get
            Set
                Me.conexionExitosaField = value
            End Set
        End Property

        ''' <summary>
        ''' IsNullable True makes the serializer write Nothing as an explicit nil element rather
        ''' than leaving the element out.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property UltimaEjecucion() As System.Nullable(Of Date)
            Get
                Return Me.ultimaEjecucionField
            End Get
            Set
                Me.ultimaEjecucionField = value
            End Set
        End Property

        ''' <summary>
        ''' A plain string with no tie to the other members. Whether it is set together with
        ''' ConexionExitosa being False depends on the service.
        ''' </summary>
        Public Property ErrorMessage() As String
            Get
                Return Me.errorMessageField
            End Get
            Set
                Me.errorMessageField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One item of the array sent to EjecutarLoteScripts. Its three members carry the same values
    ''' that EjecutarScript takes as separate parameters.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.updateservice.example/")>  _
    Public Class ScriptData

        Private numberField As Integer

        Private nameField As String

        Private contentField As String

        ''' <summary>
        ''' Integer element, sent as 0 when left unset.
        ''' </summary>
        Public Property Number() As Integer
            Get
                Return Me.numberField
            End Get
            Set
                Me.numberField = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property

        Public Property Content() As String
            Get
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply item for EjecutarScript and for each entry of an EjecutarLoteScripts reply. Success,
    ''' the two message strings and ScriptNumber arrive as independent elements.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.updateservice.example/")>  _
    Public Class ScriptExecutionResult

        Private successField As Boolean

        Private messageField As String

        Private scriptNumberField As Integer

        Private errorMessageField As String

        Public Property Success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property

        Public Property Message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
            End Set
        End Property

        ''' <summary>
        ''' Integer element, read as 0 when missing from the reply.
        ''' </summary>
        Public Property ScriptNumber() As Integer
            Get
                Return Me.scriptNumberField
            End Get
            Set
                Me.scriptNumberField = value
            End Set
        End Property

        Public Property ErrorMessage() As String
            Get
                Return Me.errorMessageField
            End Get
            Set
                Me.errorMessageField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Typed completion data for the ObtenerUltimoScriptEjecutado Async call. It keeps the raw
    ''' results array and unboxes it only when Result is read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ObtenerUltimoScriptEjecutadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in this assembly, namely the proxy callback, can build one. On
        ''' failure or cancellation the results array may hold no usable value.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Integer
            Get
                ' Throws first if the call failed or was cancelled, with the inner exception or an
                ' InvalidOperationException. Handlers should check Error and Cancelled before
                ' reading Result.
                Me.RaiseExceptionIfNecessary
                ' Reached only after a successful call, when element 0 holds the boxed return
                ' value.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Typed completion data for ObtenerScriptsEjecutados. It works the same way, except that
    ''' Result yields the Integer array the service returned.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ObtenerScriptsEjecutadosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Integer()
            Get
                ' Reading Result after a failed or cancelled call throws here, before the results
                ' array is touched.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer())
            End Get
        End Property
    End Class

End Namespace
