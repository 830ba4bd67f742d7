' Wraps a set of SOAP web operations in a client proxy class and in typed completion arguments.
' Each operation comes in three forms: a blocking function that sends the call through Invoke and
' casts the first returned element, a pair of Async overloads that start the call through
' InvokeAsync, and a private callback that turns the base class's InvokeCompletedEventArgs into a
' typed args object and raises the matching Completed event. The Async overloads create one
' delegate per operation on first use, store it in a field of the proxy, and reuse it for later
' calls. Callers read the outcome through each args class's Result property, which rethrows a
' failure or cancellation before it casts results(0). Functions that take no DataSet return a
' DataSet, and functions that send a DataSet receive a String.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ServicioP2K8
    
    Partial Public Class P2K8WS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Binds the call as document/literal wrapped. The first string becomes the SOAPAction
        ''' header. The parameters are serialized as child elements of a wrapper element named after
        ''' the operation in the request namespace, and the reply is read from the matching wrapper
        ''' in the response namespace. Changing any of these strings breaks the match with the
        ''' server's contract.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.ventaspos.example/ProfitGetDatosTarjeta2K8", RequestNamespace:="http://www.ventaspos.example/", ResponseNamespace:="http://www.ventaspos.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetDatosTarjeta2K8(ByVal CodTarjeta As String) As System.Data.DataSet
            ' Invoke finds this function's metadata by the name string, so the string must equal
            ' the function name. It serializes CodTarjeta, posts to the proxy's Url and blocks
            ' until the reply is parsed. A SOAP fault surfaces as a SoapException and a transport
            ' failure as a WebException, not as a returned value.
            Dim results() As Object = Me.Invoke("ProfitGetDatosTarjeta2K8", New Object() {CodTarjeta})
            ' The results array holds the return value first, so index 0 is the DataSet. If the
            ' server sends no value, CType passes Nothing through to the caller.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Starts the call with Nothing as state. The base class keys pending calls by state, so
        ''' starting another call on this proxy with Nothing state before this one completes makes
        ''' it throw an InvalidOperationException.
        ''' </summary>
        Public Overloads Sub ProfitGetDatosTarjeta2K8Async(ByVal CodTarjeta As String)
            Me.ProfitGetDatosTarjeta2K8Async(CodTarjeta, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes back unchanged in the event args, and it is also the key that
        ''' CancelAsync uses to find this call.
        ''' </summary>
        Public Overloads Sub ProfitGetDatosTarjeta2K8Async(ByVal CodTarjeta As String, ByVal userState As Object)
            ' The delegate is built only on the first asynchronous call and then reused, so every
            ' call of this operation completes through the same callback.
            If (Me.ProfitGetDatosTarjeta2K8OperationCompleted Is Nothing) Then
                Me.ProfitGetDatosTarjeta2K8OperationCompleted = AddressOf Me.OnProfitGetDatosTarjeta2K8OperationCompleted
            End If
            ' InvokeAsync returns at once. The callback runs later on the synchronization context
            ' that was current when this line ran, so a caller on a UI thread receives its event
            ' on that thread.
            Me.InvokeAsync("ProfitGetDatosTarjeta2K8", New Object() {CodTarjeta}, Me.ProfitGetDatosTarjeta2K8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the base class's completion data typed as Object. When no handler is attached
        ''' to the Completed event, the outcome is dropped without notice, including any error.
        ''' </summary>
        Private Sub OnProfitGetDatosTarjeta2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitGetDatosTarjeta2K8CompletedEvent) Is Nothing) Then
                ' The base class passes an InvokeCompletedEventArgs here, so the direct cast
                ' holds.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into the typed args. Results
                ' may hold nothing useful when Error is set, so the typed Result property checks
                ' for errors before it indexes.
                RaiseEvent ProfitGetDatosTarjeta2K8Completed(Me, New ProfitGetDatosTarjeta2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses the same wrapped binding as the other operations, but this operation has no
        ''' parameters, so the request wrapper element is empty.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.ventaspos.example/ProfitGetCuentasBancos2K8", RequestNamespace:="http://www.ventaspos.example/", ResponseNamespace:="http://www.ventaspos.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetCuentasBancos2K8() As System.Data.DataSet
            ' New Object(-1) {} is an array with upper bound -1, which means zero elements,
            ' matching this function's empty parameter list.
            Dim results() As Object = Me.Invoke("ProfitGetCuentasBancos2K8", New Object(-1) {})
            ' The DataSet is rebuilt on the client from the schema and rows in the reply.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards Nothing as the state, so this call cannot run alongside another pending
        ''' Nothing-state call on the same proxy.
        ''' </summary>
        Public Overloads Sub ProfitGetCuentasBancos2K8Async()
            Me.ProfitGetCuentasBancos2K8Async(Nothing)
        End Sub
        
        Public Overloads Sub ProfitGetCuentasBancos2K8Async(ByVal userState As Object)
            ' Creates the callback delegate once per proxy instance; later calls find the field
            ' already set.
            If (Me.ProfitGetCuentasBancos2K8OperationCompleted Is Nothing) Then
                Me.ProfitGetCuentasBancos2K8OperationCompleted = AddressOf Me.OnProfitGetCuentasBancos2K8OperationCompleted
            End If
            ' Sends the same empty argument array as the blocking form, so the asynchronous
            ' request body is identical on the wire.
            Me.InvokeAsync("ProfitGetCuentasBancos2K8", New Object(-1) {}, Me.ProfitGetCuentasBancos2K8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This callback follows the same rule as the other callbacks: with no subscriber, the
        ''' completion, including a failure, is ignored.
        ''' </summary>
        Private Sub OnProfitGetCuentasBancos2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitGetCuentasBancos2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the untyped results so that handlers read a DataSet through Result instead
                ' of casting results themselves.
                RaiseEvent ProfitGetCuentasBancos2K8Completed(Me, New ProfitGetCuentasBancos2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a whole DataSet and receives a String. The DataSet travels as XML with its schema
        ''' and data, so its size drives the size of the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.ventaspos.example/ProfitSincronizarCuentasBancos2K8", RequestNamespace:="http://www.ventaspos.example/", ResponseNamespace:="http://www.ventaspos.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarCuentasBancos2K8(ByVal Datos As System.Data.DataSet) As String
            ' The proxy applies no check to Datos before sending it.
            Dim results() As Object = Me.Invoke("ProfitSincronizarCuentasBancos2K8", New Object() {Datos})
            ' The server's String is returned unchanged, and the caller must interpret its
            ' content.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ProfitSincronizarCuentasBancos2K8Async(ByVal Datos As System.Data.DataSet)
            ' Forwards Nothing as the state. Handlers of overlapping calls could not tell them
            ' apart anyway, because the base class refuses a second pending call with the same
            ' state.
            Me.ProfitSincronizarCuentasBancos2K8Async(Datos, Nothing)
        End Sub
        
        Public Overloads Sub ProfitSincronizarCuentasBancos2K8Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            ' The delegate for this operation is created once and kept for the life of the proxy
            ' instance.
            If (Me.ProfitSincronizarCuentasBancos2K8OperationCompleted Is Nothing) Then
                Me.ProfitSincronizarCuentasBancos2K8OperationCompleted = AddressOf Me.OnProfitSincronizarCuentasBancos2K8OperationCompleted
            End If
            ' Datos is captured in the argument array now and serialized when the request is sent,
            ' so changing the DataSet right after this call races with serialization.
            Me.InvokeAsync("ProfitSincronizarCuentasBancos2K8", New Object() {Datos}, Me.ProfitSincronizarCuentasBancos2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitSincronizarCuentasBancos2K8OperationCompleted(ByVal arg As Object)
            ' Skips building the args when nobody listens, so an unobserved failure of this
            ' synchronizing call leaves no trace.
            If (Not (Me.ProfitSincronizarCuentasBancos2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers must read Result inside a Try block or test Error first, because Result
                ' throws on failure.
                RaiseEvent ProfitSincronizarCuentasBancos2K8Completed(Me, New ProfitSincronizarCuentasBancos2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' CodigoSucursal is the only request field. It is serialized as a child element named
        ''' after the parameter, so renaming the parameter changes the wire format.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.ventaspos.example/ProfitGetAlmacenes2K8", RequestNamespace:="http://www.ventaspos.example/", ResponseNamespace:="http://www.ventaspos.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetAlmacenes2K8(ByVal CodigoSucursal As String) As System.Data.DataSet
            ' The parameter value goes in a one-element array whose order matches the function
            ' signature.
            Dim results() As Object = Me.Invoke("ProfitGetAlmacenes2K8", New Object() {CodigoSucursal})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ProfitGetAlmacenes2K8Async(ByVal CodigoSucursal As String)
            ' Convenience overload that passes Nothing as the state.
            Me.ProfitGetAlmacenes2K8Async(CodigoSucursal, Nothing)
        End Sub
        
        Public Overloads Sub ProfitGetAlmacenes2K8Async(ByVal CodigoSucursal As String, ByVal userState As Object)
            ' Lazily binds this operation's completion field to its private callback on the first
            ' asynchronous call.
            If (Me.ProfitGetAlmacenes2K8OperationCompleted Is Nothing) Then
                Me.ProfitGetAlmacenes2K8OperationCompleted = AddressOf Me.OnProfitGetAlmacenes2K8OperationCompleted
            End If
            ' The same CodigoSucursal value and the same state travel together, and the state is
            ' returned in the Completed event for correlation.
            Me.InvokeAsync("ProfitGetAlmacenes2K8", New Object() {CodigoSucursal}, Me.ProfitGetAlmacenes2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitGetAlmacenes2K8OperationCompleted(ByVal arg As Object)
            ' Raises ProfitGetAlmacenes2K8Completed only when at least one handler is attached.
            If (Not (Me.ProfitGetAlmacenes2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args expose the DataSet through Result and the original state through
                ' UserState.
                RaiseEvent ProfitGetAlmacenes2K8Completed(Me, New ProfitGetAlmacenes2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses the wrapped document/literal binding, taking a DataSet in and returning a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.ventaspos.example/ProfitSincronizarAlmacen2K8", RequestNamespace:="http://www.ventaspos.example/", ResponseNamespace:="http://www.ventaspos.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarAlmacen2K8(ByVal Datos As System.Data.DataSet) As String
            ' Datos is serialized as the single child of the request wrapper element.
            Dim results() As Object = Me.Invoke("ProfitSincronizarAlmacen2K8", New Object() {Datos})
            ' Casts the first reply element to String. The caller decides what the text means.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ProfitSincronizarAlmacen2K8Async(ByVal Datos As System.Data.DataSet)
            ' Passes Nothing as the state, so this call cannot be singled out for cancellation.
            Me.ProfitSincronizarAlmacen2K8Async(Datos, Nothing)
        End Sub
        
        Public Overloads Sub ProfitSincronizarAlmacen2K8Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            ' Sets up the completion delegate on first use; the check avoids allocating a new
            ' delegate on every call.
            If (Me.ProfitSincronizarAlmacen2K8OperationCompleted Is Nothing) Then
                Me.ProfitSincronizarAlmacen2K8OperationCompleted = AddressOf Me.OnProfitSincronizarAlmacen2K8OperationCompleted
            End If
            ' Queues the request and returns immediately. The outcome arrives only through
            ' ProfitSincronizarAlmacen2K8Completed.
            Me.InvokeAsync("ProfitSincronizarAlmacen2K8", New Object() {Datos}, Me.ProfitSincronizarAlmacen2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitSincronizarAlmacen2K8OperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the String reply and any error are both discarded.
            If (Not (Me.ProfitSincronizarAlmacen2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies the completion data into typed args whose Result yields the String.
                RaiseEvent ProfitSincronizarAlmacen2K8Completed(Me, New ProfitSincronizarAlmacen2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses the wrapped binding for an operation with no inputs that returns a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.ventaspos.example/ProfitGetImpuestos2K8", RequestNamespace:="http://www.ventaspos.example/", ResponseNamespace:="http://www.ventaspos.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetImpuestos2K8() As System.Data.DataSet
            ' Zero-length argument array, because the operation has no parameters.
            Dim results() As Object = Me.Invoke("ProfitGetImpuestos2K8", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ProfitGetImpuestos2K8Async()
            ' Overload that passes Nothing as the state.
            Me.ProfitGetImpuestos2K8Async(Nothing)
        End Sub
        
        Public Overloads Sub ProfitGetImpuestos2K8Async(ByVal userState As Object)
            ' Initializes the completion delegate only once per proxy instance.
            If (Me.ProfitGetImpuestos2K8OperationCompleted Is Nothing) Then
                Me.ProfitGetImpuestos2K8OperationCompleted = AddressOf Me.OnProfitGetImpuestos2K8OperationCompleted
            End If
            ' Starts the request with no arguments. The callback fires on the captured
            ' synchronization context.
            Me.InvokeAsync("ProfitGetImpuestos2K8", New Object(-1) {}, Me.ProfitGetImpuestos2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitGetImpuestos2K8OperationCompleted(ByVal arg As Object)
            ' Nothing is raised when no handler is attached.
            If (Not (Me.ProfitGetImpuestos2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args carry the DataSet reply, the error, the cancelled flag and the
                ' state.
                RaiseEvent ProfitGetImpuestos2K8Completed(Me, New ProfitGetImpuestos2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Exposes the base class's protected CancelAsync publicly; Shadows hides it rather than
        ''' overriding it. Passing the userState given to an Async call aborts that call, and its
        ''' Completed event then reports Cancelled as True.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A url of Nothing returns False before System.Uri is asked to parse it.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' System.Uri throws UriFormatException for a string that is not an absolute URI, so a
            ' relative or malformed url leaves this function as an exception instead of False.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' AndAlso skips the host comparison when the port is below 1024.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Typed completion data for an operation returning a String. It inherits Error, Cancelled and
    ''' UserState from AsyncCompletedEventArgs and adds the raw results array.
    ''' DebuggerStepThroughAttribute makes the debugger step over these members unless a breakpoint
    ''' is set inside them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProfitSincronizarImpuestos2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the array passed to the constructor. The assignment keeps a reference to it rather
        ''' than a copy.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend keeps construction inside this assembly. Exception, cancelled and userState go to
        ''' the base class, which exposes them as read-only properties.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws a TargetInvocationException wrapping Error when the call failed, or an
                ' InvalidOperationException when it was cancelled, so results is not indexed after
                ' a failure.
                Me.RaiseExceptionIfNecessary
                ' Index 0 holds the operation's return value.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data whose Result is a DataSet. DesignerCategoryAttribute with "code" makes the
    ''' IDE open the class in the code editor instead of a component designer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProfitGetMonedas2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Reading Result on a failed call throws, so a handler that only wants to log the
                ' error should read Error instead.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' String-result completion data with the same layout as the other String-returning args
    ''' classes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProfitSincronizarMonedas2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Each read of Result repeats the error check and the cast; nothing is cached.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' DataSet-result completion data. UserState identifies which asynchronous call finished when
    ''' several with distinct states are pending.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProfitGetVendedores2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' A cancelled call makes this property throw InvalidOperationException, not return
                ' Nothing.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' String-result completion data. The constructor is Friend, so outside code can read these
    ''' args but not create them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProfitSincronizarVendedor2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' CType returns Nothing if the server sent no value for the String.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' DataSet-result completion data. The results array stays private, and Result is its only
    ''' public view.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProfitGetArticulosAll2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Fails fast on an error or cancellation before touching results(0).
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' DataSet-result completion data with the same shape as
    ''' ProfitGetArticulosAll2K8CompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProfitGetArticulosAll2K8TransaccionalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' The DataSet returned is the object held in results(0); every read returns that
                ' same instance.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' String-result completion data. Error, Cancelled and UserState come from the base class
    ''' unchanged.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProfitSincronizarArticulos2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws on error or cancellation, so read this only after testing Error when
                ' failures are expected.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' String-result completion data whose layout matches every other String-returning args class
    ''' in the namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProfitSincronizarUnidadesConsolidadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' With Option Strict Off the cast is checked at run time, and a non-String value
                ' in results(0) would throw InvalidCastException here.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' DataSet-result completion data. Error and Cancelled should be checked before Result in a
    ''' handler that must not throw.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetCategoriasCostoProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the deserialized DataSet in results(0) after the base class's error
                ' check passes.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' DataSet-result completion data, built only from code in this assembly.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProfitGetExistenciaByAlmacen2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' RaiseExceptionIfNecessary is the base class's guard; skipping it would expose
                ' results from a failed call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' String-result completion data for a synchronizing call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProfitSincronizarExistencias2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The text is returned exactly as received.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' DataSet-result completion data. The debugger steps over its members unless a breakpoint is
    ''' set in them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProfitGetPrecios2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Results(0) carries the DataSet, and later elements, if any, are not exposed.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' DataSet-result completion data mirroring ProfitGetPrecios2K8CompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProfitGetPrecios2K8TransaccionalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Throws before the cast when the call failed or was cancelled.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' String-result completion data.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProfitSincronizarPrecios2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Result repeats the error check on each access, so caching the String in the
                ' handler avoids repeated checks.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' DataSet-result completion data. Its results array is kept by reference from construction.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProfitGetTasa2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' After the error check passes, the DataSet in index 0 is cast and returned.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' String-result completion data.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProfitSincronizarTasaCambio2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns Nothing when results(0) is Nothing, since the cast does not reject it.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' DataSet-result completion data. The lower-case k in the class name is part of its identifier
    ''' and must be used as written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProfitGetCondicionCredito2k8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Reading this from a cancelled call's handler throws InvalidOperationException.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' String-result completion data with Friend construction and a read-only Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProfitSincronizarCondicionCredito2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Casts the first element to String after confirming that the call neither failed
                ' nor was cancelled.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' DataSet-result completion data; UserState correlates it with the call that produced it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProfitGetExistenciasLote2k8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Errors surface here as a TargetInvocationException whose InnerException is the
                ' original failure.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' DataSet-result completion data with the same guard-then-cast pattern.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProfitGetExistenciasLote2k8TransaccionalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' The DataSet comes only from index 0 of the stored results.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' String-result completion data.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProfitSincronizarExistenciasLote2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Any failure of the call is rethrown here rather than returned as text.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' String-result completion data, the last of the typed args classes in this namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdatePrecioUsdBackoficeTasaSincCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Checks Error and Cancelled through the base class before exposing the reply.
                Me.RaiseExceptionIfNecessary
                ' Returns the server's String from index 0 without changing it.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace
