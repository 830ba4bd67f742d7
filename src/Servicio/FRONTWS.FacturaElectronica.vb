' Wraps a set of remote SOAP operations behind typed Visual Basic methods by extending
' SoapHttpClientProtocol, so callers never build SOAP messages themselves. Most operations come as
' a blocking function that calls Invoke and casts element 0 of the reply, plus two Async overloads
' that call InvokeAsync and return at once; GetFormatosFactElectronica here has only its
' four-argument async form and its completion handler. Each async path reads and writes one
' OperationCompleted delegate field, created lazily on first use, whose private handler turns the
' library's InvokeCompletedEventArgs into an operation-specific Completed event. Every blocking
' method carries the AutorizationTokenValue SOAP header and uses document/literal wrapped messages
' in one shared request and response namespace.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Servicio
    
    Partial Public Class FRONTWS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Starts GetFormatosFactElectronica without blocking: TipoDocumento is the only request
        ''' parameter, and the outcome arrives later through GetFormatosFactElectronicaCompleted
        ''' together with the given userState.
        ''' </summary>
        Public Overloads Sub GetFormatosFactElectronicaAsync(ByVal TipoDocumento As String, ByVal userState As Object)
            ' The completion delegate is built on first use and then kept in the field, so every
            ' later async call of this operation reuses the same callback instead of allocating a
            ' new one; InvokeAsync needs this callback to route the finished call back into the
            ' class.
            If (Me.GetFormatosFactElectronicaOperationCompleted Is Nothing) Then
                Me.GetFormatosFactElectronicaOperationCompleted = AddressOf Me.OnGetFormatosFactElectronicaOperationCompleted
            End If
            ' The order of the values in the parameter array must match the order of the
            ' parameters in the wrapped request element; InvokeAsync returns immediately and the
            ' request runs in the background.
            Me.InvokeAsync("GetFormatosFactElectronica", New Object() {TipoDocumento}, Me.GetFormatosFactElectronicaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback that InvokeAsync runs once the call finishes, through the AsyncOperation it
        ''' created on the caller's synchronization context; it translates the generic completion
        ''' data into the event args for this operation.
        ''' </summary>
        Private Sub OnGetFormatosFactElectronicaOperationCompleted(ByVal arg As Object)
            ' Checking the event's backing delegate field skips building event args when nobody
            ' has subscribed; in that case the result, error or cancellation of the finished call
            ' is discarded without notice.
            If (Not (Me.GetFormatosFactElectronicaCompletedEvent) Is Nothing) Then
                ' The library hands the callback an InvokeCompletedEventArgs typed as Object, so
                ' the cast is needed to reach Results, Error, Cancelled and UserState.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is the same value array that a blocking Invoke would return, and a
                ' server fault or transport failure arrives in Error instead of being thrown on
                ' the caller's thread.
                RaiseEvent GetFormatosFactElectronicaCompleted(Me, New GetFormatosFactElectronicaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Blocking call of EnviarDocumentoElectNovus: the SoapHeader attribute attaches the member
        ''' named AutorizationTokenValue to the request as a header, and the wrapped literal style
        ''' places json inside an element named after the operation; the calling thread waits for
        ''' the reply or a fault.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/EnviarDocumentoElectNovus", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnviarDocumentoElectNovus(ByVal json As String) As System.Data.DataTable
            ' Invoke serializes the arguments, posts them to the proxy's Url, and returns the
            ' deserialized response values; a SOAP fault from the server comes out here as a
            ' SoapException, and HTTP or network failures come out as a WebException.
            Dim results() As Object = Me.Invoke("EnviarDocumentoElectNovus", New Object() {json})
            ' Element 0 holds the operation's return value; the cast gives Nothing when that
            ' element is Nothing, and throws InvalidCastException if an object of another type was
            ' deserialized.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' Same as the overload below with userState set to Nothing, so several calls started this
        ''' way cannot be told apart by UserState in their completion events.
        ''' </summary>
        Public Overloads Sub EnviarDocumentoElectNovusAsync(ByVal json As String)
            Me.EnviarDocumentoElectNovusAsync(json, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is passed back unchanged in EnviarDocumentoElectNovusCompleted, and it is the
        ''' only link between this call and its notification.
        ''' </summary>
        Public Overloads Sub EnviarDocumentoElectNovusAsync(ByVal json As String, ByVal userState As Object)
            ' Each operation has its own delegate field and handler, so setting this one has no
            ' effect on the callbacks of the other operations.
            If (Me.EnviarDocumentoElectNovusOperationCompleted Is Nothing) Then
                Me.EnviarDocumentoElectNovusOperationCompleted = AddressOf Me.OnEnviarDocumentoElectNovusOperationCompleted
            End If
            ' json is the only entry in the parameter array, which mirrors the single argument of
            ' the blocking EnviarDocumentoElectNovus.
            Me.InvokeAsync("EnviarDocumentoElectNovus", New Object() {json}, Me.EnviarDocumentoElectNovusOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises EnviarDocumentoElectNovusCompleted from the posted completion data; its Results
        ''' array holds the DataTable that the blocking form would return.
        ''' </summary>
        Private Sub OnEnviarDocumentoElectNovusOperationCompleted(ByVal arg As Object)
            ' Without subscribers, the reply of an async send is not inspected at all, so a failed
            ' send started this way goes unnoticed.
            If (Not (Me.EnviarDocumentoElectNovusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EnviarDocumentoElectNovusCompleted(Me, New EnviarDocumentoElectNovusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' LoginUnidital sends no body parameters, so the request differs from the others only by
        ''' its SOAP action, its wrapper element and the AutorizationTokenValue header; the reply is
        ''' cast to a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/LoginUnidital", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LoginUnidital() As System.Data.DataSet
            ' New Object(-1) {} creates a zero-length array, because the upper bound -1 leaves no
            ' elements; it tells Invoke that the operation has no parameters.
            Dim results() As Object = Me.Invoke("LoginUnidital", New Object(-1) {})
            ' Element 0 is still the return value even though no arguments were sent.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Starts LoginUnidital in the background with userState set to Nothing.
        ''' </summary>
        Public Overloads Sub LoginUniditalAsync()
            Me.LoginUniditalAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' The reply of the login call reaches the caller only through LoginUniditalCompleted,
        ''' never as a return value.
        ''' </summary>
        Public Overloads Sub LoginUniditalAsync(ByVal userState As Object)
            ' The delegate is created lazily, as in the other operations; on the second and later
            ' calls the field is reused.
            If (Me.LoginUniditalOperationCompleted Is Nothing) Then
                Me.LoginUniditalOperationCompleted = AddressOf Me.OnLoginUniditalOperationCompleted
            End If
            ' An empty parameter array again, matching the blocking form, and the userState is
            ' passed on unchanged.
            Me.InvokeAsync("LoginUnidital", New Object(-1) {}, Me.LoginUniditalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the completion data in LoginUniditalCompletedEventArgs so that subscribers receive
        ''' the DataSet result, the error and the cancel flag together.
        ''' </summary>
        Private Sub OnLoginUniditalOperationCompleted(ByVal arg As Object)
            If (Not (Me.LoginUniditalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LoginUniditalCompleted(Me, New LoginUniditalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends JWTokenUnidigital, caso and strongId in that order, inside the wrapped request;
        ''' caso is an Integer, so it is written as an XML integer and limited to the Int32 range.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/ObtenerInformacionUnidigital", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ObtenerInformacionUnidigital(ByVal JWTokenUnidigital As String, ByVal caso As Integer, ByVal strongId As String) As System.Data.DataSet
            ' The Integer caso is boxed into the Object array next to the two strings, and the
            ' serializer keeps the declared order of the three values.
            Dim results() As Object = Me.Invoke("ObtenerInformacionUnidigital", New Object() {JWTokenUnidigital, caso, strongId})
            ' The DataSet is taken from element 0, as in the other DataSet operations.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Short form with a Nothing userState, forwarding all three arguments unchanged.
        ''' </summary>
        Public Overloads Sub ObtenerInformacionUnidigitalAsync(ByVal JWTokenUnidigital As String, ByVal caso As Integer, ByVal strongId As String)
            Me.ObtenerInformacionUnidigitalAsync(JWTokenUnidigital, caso, strongId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same three values as the blocking form, plus a userState that is returned in
        ''' ObtenerInformacionUnidigitalCompleted.
        ''' </summary>
        Public Overloads Sub ObtenerInformacionUnidigitalAsync(ByVal JWTokenUnidigital As String, ByVal caso As Integer, ByVal strongId As String, ByVal userState As Object)
            ' The callback field is filled only on the first async call of this operation.
            If (Me.ObtenerInformacionUnidigitalOperationCompleted Is Nothing) Then
                Me.ObtenerInformacionUnidigitalOperationCompleted = AddressOf Me.OnObtenerInformacionUnidigitalOperationCompleted
            End If
            ' The parameter order here must stay the same as in the blocking call, or the server
            ' would receive the values under the wrong parameter names.
            Me.InvokeAsync("ObtenerInformacionUnidigital", New Object() {JWTokenUnidigital, caso, strongId}, Me.ObtenerInformacionUnidigitalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ObtenerInformacionUnidigitalCompleted only when a handler is attached, and passes
        ''' on the results, error, cancel flag and user state.
        ''' </summary>
        Private Sub OnObtenerInformacionUnidigitalOperationCompleted(ByVal arg As Object)
            If (Not (Me.ObtenerInformacionUnidigitalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ObtenerInformacionUnidigitalCompleted(Me, New ObtenerInformacionUnidigitalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends json, JWTokenUnidigital and caso in that order; json comes first here, unlike
        ''' ObtenerInformacionUnidigital where the token leads, so callers must not swap the two
        ''' strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/EnviarDocumentoUnidigital", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnviarDocumentoUnidigital(ByVal json As String, ByVal JWTokenUnidigital As String, ByVal caso As Integer) As System.Data.DataSet
            ' Three values are boxed in the declared order; caso is the only non-string value.
            Dim results() As Object = Me.Invoke("EnviarDocumentoUnidigital", New Object() {json, JWTokenUnidigital, caso})
            ' The reply is read as a DataSet from element 0.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards to the four-argument overload with userState set to Nothing.
        ''' </summary>
        Public Overloads Sub EnviarDocumentoUnidigitalAsync(ByVal json As String, ByVal JWTokenUnidigital As String, ByVal caso As Integer)
            Me.EnviarDocumentoUnidigitalAsync(json, JWTokenUnidigital, caso, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background version of EnviarDocumentoUnidigital; the DataSet reply arrives only through
        ''' EnviarDocumentoUnidigitalCompleted.
        ''' </summary>
        Public Overloads Sub EnviarDocumentoUnidigitalAsync(ByVal json As String, ByVal JWTokenUnidigital As String, ByVal caso As Integer, ByVal userState As Object)
            ' Lazy creation of the callback for this operation, kept for every later async send.
            If (Me.EnviarDocumentoUnidigitalOperationCompleted Is Nothing) Then
                Me.EnviarDocumentoUnidigitalOperationCompleted = AddressOf Me.OnEnviarDocumentoUnidigitalOperationCompleted
            End If
            ' The argument order matches the blocking form: json, then JWTokenUnidigital, then
            ' caso.
            Me.InvokeAsync("EnviarDocumentoUnidigital", New Object() {json, JWTokenUnidigital, caso}, Me.EnviarDocumentoUnidigitalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds EnviarDocumentoUnidigitalCompletedEventArgs from the completion data whenever at
        ''' least one handler is attached.
        ''' </summary>
        Private Sub OnEnviarDocumentoUnidigitalOperationCompleted(ByVal arg As Object)
            If (Not (Me.EnviarDocumentoUnidigitalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EnviarDocumentoUnidigitalCompleted(Me, New EnviarDocumentoUnidigitalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Operation without parameters that returns a DataSet; like every blocking method in the
        ''' class, it waits on the calling thread.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetFacturasHDRFactElect", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFacturasHDRFactElect() As System.Data.DataSet
            ' The empty array means the wrapped request element has no children.
            Dim results() As Object = Me.Invoke("GetFacturasHDRFactElect", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Starts GetFacturasHDRFactElect in the background with no user state.
        ''' </summary>
        Public Overloads Sub GetFacturasHDRFactElectAsync()
            Me.GetFacturasHDRFactElectAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of GetFacturasHDRFactElect; its only input is the userState that is
        ''' echoed back.
        ''' </summary>
        Public Overloads Sub GetFacturasHDRFactElectAsync(ByVal userState As Object)
            If (Me.GetFacturasHDRFactElectOperationCompleted Is Nothing) Then
                Me.GetFacturasHDRFactElectOperationCompleted = AddressOf Me.OnGetFacturasHDRFactElectOperationCompleted
            End If
            ' No parameters are sent; only the callback and the userState are passed to
            ' InvokeAsync.
            Me.InvokeAsync("GetFacturasHDRFactElect", New Object(-1) {}, Me.GetFacturasHDRFactElectOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetFacturasHDRFactElectCompleted when it has subscribers; otherwise the result is
        ''' discarded.
        ''' </summary>
        Private Sub OnGetFacturasHDRFactElectOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFacturasHDRFactElectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFacturasHDRFactElectCompleted(Me, New GetFacturasHDRFactElectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes NDocumento, CodCaja and CodApertura as three strings in that order;
        ''' GetTablasCobrossByCodigoFactElect, GetTablasNotasCreditoByCodigoFactElect and
        ''' GetTablasNotasDebitoByCodigoFactElect share the same signature.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetTablasFacturasByCodigoFactElect", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasFacturasByCodigoFactElect(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' The three strings go in the order of the signature, and each is sent as its own
            ' child element of the request.
            Dim results() As Object = Me.Invoke("GetTablasFacturasByCodigoFactElect", New Object() {NDocumento, CodCaja, CodApertura})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards the three strings with userState set to Nothing.
        ''' </summary>
        Public Overloads Sub GetTablasFacturasByCodigoFactElectAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetTablasFacturasByCodigoFactElectAsync(NDocumento, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form with the same three strings, plus a userState returned in the completion
        ''' event.
        ''' </summary>
        Public Overloads Sub GetTablasFacturasByCodigoFactElectAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.GetTablasFacturasByCodigoFactElectOperationCompleted Is Nothing) Then
                Me.GetTablasFacturasByCodigoFactElectOperationCompleted = AddressOf Me.OnGetTablasFacturasByCodigoFactElectOperationCompleted
            End If
            ' The parameter order must match the blocking form.
            Me.InvokeAsync("GetTablasFacturasByCodigoFactElect", New Object() {NDocumento, CodCaja, CodApertura}, Me.GetTablasFacturasByCodigoFactElectOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Delivers the DataSet result of GetTablasFacturasByCodigoFactElect to its Completed
        ''' event.
        ''' </summary>
        Private Sub OnGetTablasFacturasByCodigoFactElectOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTablasFacturasByCodigoFactElectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTablasFacturasByCodigoFactElectCompleted(Me, New GetTablasFacturasByCodigoFactElectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same three-string shape as GetTablasFacturasByCodigoFactElect, but calls
        ''' GetTablasCobrossByCodigoFactElect; the name passed to Invoke must match the operation
        ''' name in the SOAP action and spelling exactly, including the double s.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetTablasCobrossByCodigoFactElect", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasCobrossByCodigoFactElect(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' The operation name string here must equal the one in the attribute's SOAP action, or
            ' the request is wrapped under the wrong element.
            Dim results() As Object = Me.Invoke("GetTablasCobrossByCodigoFactElect", New Object() {NDocumento, CodCaja, CodApertura})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetTablasCobrossByCodigoFactElectAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String)
            ' Short form with a Nothing userState.
            Me.GetTablasCobrossByCodigoFactElectAsync(NDocumento, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of GetTablasCobrossByCodigoFactElect.
        ''' </summary>
        Public Overloads Sub GetTablasCobrossByCodigoFactElectAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.GetTablasCobrossByCodigoFactElectOperationCompleted Is Nothing) Then
                Me.GetTablasCobrossByCodigoFactElectOperationCompleted = AddressOf Me.OnGetTablasCobrossByCodigoFactElectOperationCompleted
            End If
            ' The same three strings in the same order, with this operation's own callback.
            Me.InvokeAsync("GetTablasCobrossByCodigoFactElect", New Object() {NDocumento, CodCaja, CodApertura}, Me.GetTablasCobrossByCodigoFactElectOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetTablasCobrossByCodigoFactElectCompleted only if a handler exists.
        ''' </summary>
        Private Sub OnGetTablasCobrossByCodigoFactElectOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTablasCobrossByCodigoFactElectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTablasCobrossByCodigoFactElectCompleted(Me, New GetTablasCobrossByCodigoFactElectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Operation without parameters that returns a DataSet, shaped like
        ''' GetFacturasHDRFactElect.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetNotasCreditoHDRFactElect", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNotasCreditoHDRFactElect() As System.Data.DataSet
            ' An empty parameter array, so only the header and the wrapper element are sent.
            Dim results() As Object = Me.Invoke("GetNotasCreditoHDRFactElect", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Starts GetNotasCreditoHDRFactElect with userState set to Nothing.
        ''' </summary>
        Public Overloads Sub GetNotasCreditoHDRFactElectAsync()
            Me.GetNotasCreditoHDRFactElectAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form; the result arrives only through GetNotasCreditoHDRFactElectCompleted.
        ''' </summary>
        Public Overloads Sub GetNotasCreditoHDRFactElectAsync(ByVal userState As Object)
            If (Me.GetNotasCreditoHDRFactElectOperationCompleted Is Nothing) Then
                Me.GetNotasCreditoHDRFactElectOperationCompleted = AddressOf Me.OnGetNotasCreditoHDRFactElectOperationCompleted
            End If
            ' No arguments are sent; only the callback and the state are passed to InvokeAsync.
            Me.InvokeAsync("GetNotasCreditoHDRFactElect", New Object(-1) {}, Me.GetNotasCreditoHDRFactElectOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the completion data for GetNotasCreditoHDRFactElectCompleted.
        ''' </summary>
        Private Sub OnGetNotasCreditoHDRFactElectOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetNotasCreditoHDRFactElectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNotasCreditoHDRFactElectCompleted(Me, New GetNotasCreditoHDRFactElectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Three-string lookup in the same order as the other GetTablas operations, returning a
        ''' DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetTablasNotasCreditoByCodigoFactElect", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasNotasCreditoByCodigoFactElect(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' The argument array keeps the NDocumento, CodCaja, CodApertura order.
            Dim results() As Object = Me.Invoke("GetTablasNotasCreditoByCodigoFactElect", New Object() {NDocumento, CodCaja, CodApertura})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards to the overload below with userState set to Nothing.
        ''' </summary>
        Public Overloads Sub GetTablasNotasCreditoByCodigoFactElectAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetTablasNotasCreditoByCodigoFactElectAsync(NDocumento, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of GetTablasNotasCreditoByCodigoFactElect.
        ''' </summary>
        Public Overloads Sub GetTablasNotasCreditoByCodigoFactElectAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.GetTablasNotasCreditoByCodigoFactElectOperationCompleted Is Nothing) Then
                Me.GetTablasNotasCreditoByCodigoFactElectOperationCompleted = AddressOf Me.OnGetTablasNotasCreditoByCodigoFactElectOperationCompleted
            End If
            ' Uses the field set just above as the callback.
            Me.InvokeAsync("GetTablasNotasCreditoByCodigoFactElect", New Object() {NDocumento, CodCaja, CodApertura}, Me.GetTablasNotasCreditoByCodigoFactElectOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetTablasNotasCreditoByCodigoFactElectCompleted when subscribed.
        ''' </summary>
        Private Sub OnGetTablasNotasCreditoByCodigoFactElectOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTablasNotasCreditoByCodigoFactElectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTablasNotasCreditoByCodigoFactElectCompleted(Me, New GetTablasNotasCreditoByCodigoFactElectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Operation without parameters that returns a DataSet, in the same shape as the other HDR
        ''' operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetNotasDebitoHDRFactElect", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNotasDebitoHDRFactElect() As System.Data.DataSet
            ' Zero-length array, as in the other operations without parameters.
            Dim results() As Object = Me.Invoke("GetNotasDebitoHDRFactElect", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Short form with no user state.
        ''' </summary>
        Public Overloads Sub GetNotasDebitoHDRFactElectAsync()
            Me.GetNotasDebitoHDRFactElectAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of GetNotasDebitoHDRFactElect.
        ''' </summary>
        Public Overloads Sub GetNotasDebitoHDRFactElectAsync(ByVal userState As Object)
            If (Me.GetNotasDebitoHDRFactElectOperationCompleted Is Nothing) Then
                Me.GetNotasDebitoHDRFactElectOperationCompleted = AddressOf Me.OnGetNotasDebitoHDRFactElectOperationCompleted
            End If
            ' Empty parameters plus this operation's callback and the userState.
            Me.InvokeAsync("GetNotasDebitoHDRFactElect", New Object(-1) {}, Me.GetNotasDebitoHDRFactElectOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetNotasDebitoHDRFactElectCompleted if anyone listens.
        ''' </summary>
        Private Sub OnGetNotasDebitoHDRFactElectOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetNotasDebitoHDRFactElectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNotasDebitoHDRFactElectCompleted(Me, New GetNotasDebitoHDRFactElectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Three-string lookup returning a DataSet, in the same order as its invoice and
        ''' credit-note counterparts.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetTablasNotasDebitoByCodigoFactElect", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasNotasDebitoByCodigoFactElect(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' The parameter order matches the signature.
            Dim results() As Object = Me.Invoke("GetTablasNotasDebitoByCodigoFactElect", New Object() {NDocumento, CodCaja, CodApertura})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with userState set to Nothing.
        ''' </summary>
        Public Overloads Sub GetTablasNotasDebitoByCodigoFactElectAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetTablasNotasDebitoByCodigoFactElectAsync(NDocumento, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of GetTablasNotasDebitoByCodigoFactElect.
        ''' </summary>
        Public Overloads Sub GetTablasNotasDebitoByCodigoFactElectAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.GetTablasNotasDebitoByCodigoFactElectOperationCompleted Is Nothing) Then
                Me.GetTablasNotasDebitoByCodigoFactElectOperationCompleted = AddressOf Me.OnGetTablasNotasDebitoByCodigoFactElectOperationCompleted
            End If
            ' Same arguments in the same order as the blocking call.
            Me.InvokeAsync("GetTablasNotasDebitoByCodigoFactElect", New Object() {NDocumento, CodCaja, CodApertura}, Me.GetTablasNotasDebitoByCodigoFactElectOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetTablasNotasDebitoByCodigoFactElectCompleted when subscribed.
        ''' </summary>
        Private Sub OnGetTablasNotasDebitoByCodigoFactElectOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTablasNotasDebitoByCodigoFactElectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTablasNotasDebitoByCodigoFactElectCompleted(Me, New GetTablasNotasDebitoByCodigoFactElectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The only operation in this file with five parameters and a String result: NumDocumento,
        ''' CodCaja, CodApertura, strongId and TipoDoc are sent in that order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/UpdateDocumentoElectronicoEnviadoUnidigital", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateDocumentoElectronicoEnviadoUnidigital(ByVal NumDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal strongId As String, ByVal TipoDoc As String) As String
            ' Five strings are boxed in the declared order; swapping any two would send the values
            ' under the wrong element names.
            Dim results() As Object = Me.Invoke("UpdateDocumentoElectronicoEnviadoUnidigital", New Object() {NumDocumento, CodCaja, CodApertura, strongId, TipoDoc})
            ' Element 0 is cast to String instead of a DataSet, and a Nothing element gives
            ' Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards all five strings with userState set to Nothing.
        ''' </summary>
        Public Overloads Sub UpdateDocumentoElectronicoEnviadoUnidigitalAsync(ByVal NumDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal strongId As String, ByVal TipoDoc As String)
            Me.UpdateDocumentoElectronicoEnviadoUnidigitalAsync(NumDocumento, CodCaja, CodApertura, strongId, TipoDoc, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form; the String reply arrives only in
        ''' UpdateDocumentoElectronicoEnviadoUnidigitalCompleted.
        ''' </summary>
        Public Overloads Sub UpdateDocumentoElectronicoEnviadoUnidigitalAsync(ByVal NumDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal strongId As String, ByVal TipoDoc As String, ByVal userState As Object)
            If (Me.UpdateDocumentoElectronicoEnviadoUnidigitalOperationCompleted Is Nothing) Then
                Me.UpdateDocumentoElectronicoEnviadoUnidigitalOperationCompleted = AddressOf Me.OnUpdateDocumentoElectronicoEnviadoUnidigitalOperationCompleted
            End If
            ' The order of the five values must stay in step with the blocking form.
            Me.InvokeAsync("UpdateDocumentoElectronicoEnviadoUnidigital", New Object() {NumDocumento, CodCaja, CodApertura, strongId, TipoDoc}, Me.UpdateDocumentoElectronicoEnviadoUnidigitalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds UpdateDocumentoElectronicoEnviadoUnidigitalCompletedEventArgs, whose Results
        ''' array holds the String reply.
        ''' </summary>
        Private Sub OnUpdateDocumentoElectronicoEnviadoUnidigitalOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateDocumentoElectronicoEnviadoUnidigitalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateDocumentoElectronicoEnviadoUnidigitalCompleted(Me, New UpdateDocumentoElectronicoEnviadoUnidigitalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Operation without parameters that returns a DataSet, called with the same header and
        ''' message style as the rest.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetDocumentoElectAsignarNroControl", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDocumentoElectAsignarNroControl() As System.Data.DataSet
            ' Empty parameter array; the reply is read from element 0.
            Dim results() As Object = Me.Invoke("GetDocumentoElectAsignarNroControl", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Starts GetDocumentoElectAsignarNroControl with userState set to Nothing.
        ''' </summary>
        Public Overloads Sub GetDocumentoElectAsignarNroControlAsync()
            Me.GetDocumentoElectAsignarNroControlAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form; the DataSet arrives through
        ''' GetDocumentoElectAsignarNroControlCompleted.
        ''' </summary>
        Public Overloads Sub GetDocumentoElectAsignarNroControlAsync(ByVal userState As Object)
            If (Me.GetDocumentoElectAsignarNroControlOperationCompleted Is Nothing) Then
                Me.GetDocumentoElectAsignarNroControlOperationCompleted = AddressOf Me.OnGetDocumentoElectAsignarNroControlOperationCompleted
            End If
            ' No arguments are sent; the operation name must match the SOAP action of the blocking
            ' form.
            Me.InvokeAsync("GetDocumentoElectAsignarNroControl", New Object(-1) {}, Me.GetDocumentoElectAsignarNroControlOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetDocumentoElectAsignarNroControlCompleted only when it has subscribers, and
        ''' passes on the result, error, cancel flag and state.
        ''' </summary>
        Private Sub OnGetDocumentoElectAsignarNroControlOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDocumentoElectAsignarNroControlCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDocumentoElectAsignarNroControlCompleted(Me, New GetDocumentoElectAsignarNroControlCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
