' Client-side SOAP calls to a remote service covering credit conditions, lot stock, exchange
' rates, withholdings, clients, and orders or quotes. Each request is sent as a document/literal
' wrapped message. An operation is exposed as a blocking function that calls Invoke and casts the
' first result, and as two async overloads: the shorter one supplies a Nothing user state, and the
' longer one lazily creates a completion delegate and calls InvokeAsync. A private callback turns
' the library's InvokeCompletedEventArgs into an operation-specific completed event. The delegate
' fields and events are per-instance state shared by all async calls to the same operation, so
' concurrent calls on one instance are told apart only by their userState.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ServicioP2K8
    
    Partial Public Class P2K8WS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The attribute supplies the SOAPAction header value and the request and response
        ''' namespaces. Literal plus Wrapped means the arguments travel as child elements of one
        ''' element named after the operation, in declared order, with no SOAP encoding type data.
        ''' Renaming a parameter changes its element name on the wire, so the server would no longer
        ''' bind it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitSincronizarCondicionCredito2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarCondicionCredito2K8(ByVal Datos As System.Data.DataSet) As String
            ' Invoke serializes the argument array in the order the parameters are declared, posts
            ' the request and blocks the calling thread until the response arrives. A SOAP fault
            ' or transport failure is thrown here as an exception, not returned. The name passed
            ' must equal this method's name, because Invoke finds the method's SOAP metadata by
            ' that name.
            Dim results() As Object = Me.Invoke("ProfitSincronizarCondicionCredito2K8", New Object() {Datos})
            ' Element 0 of the results array holds the operation's return value. CType of a
            ' Nothing result yields Nothing rather than throwing, so callers should be ready for a
            ' Nothing string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' With Nothing as userState the call has no key for CancelAsync, so it cannot be cancelled
        ''' on its own, but several such calls may be pending at once.
        ''' </summary>
        Public Overloads Sub ProfitSincronizarCondicionCredito2K8Async(ByVal Datos As System.Data.DataSet)
            Me.ProfitSincronizarCondicionCredito2K8Async(Datos, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes back unchanged in the completed event, which lets callers match results
        ''' to requests. A non-Nothing value must be unique among calls still pending on this
        ''' instance, or InvokeAsync rejects it with an exception.
        ''' </summary>
        Public Overloads Sub ProfitSincronizarCondicionCredito2K8Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            ' The delegate is created on the first async call and then reused by every later async
            ' call of this operation on this instance, so no new delegate is allocated per
            ' request.
            If (Me.ProfitSincronizarCondicionCredito2K8OperationCompleted Is Nothing) Then
                Me.ProfitSincronizarCondicionCredito2K8OperationCompleted = AddressOf Me.OnProfitSincronizarCondicionCredito2K8OperationCompleted
            End If
            ' InvokeAsync returns at once. When the response arrives, the delegate runs on the
            ' synchronization context captured at this call, which in a Windows Forms app is the
            ' UI thread. Errors and cancellation are reported through the event args instead of
            ' being thrown.
            Me.InvokeAsync("ProfitSincronizarCondicionCredito2K8", New Object() {Datos}, Me.ProfitSincronizarCondicionCredito2K8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the InvokeCompletedEventArgs built by the async machinery. It copies Results,
        ''' Error, Cancelled and UserState into the operation's own args type, so subscribers get a
        ''' typed completion.
        ''' </summary>
        Private Sub OnProfitSincronizarCondicionCredito2K8OperationCompleted(ByVal arg As Object)
            ' ProfitSincronizarCondicionCredito2K8CompletedEvent is the backing field Visual Basic
            ' generates for the event. Testing it skips building the args when no handler is
            ' attached.
            If (Not (Me.ProfitSincronizarCondicionCredito2K8CompletedEvent) Is Nothing) Then
                ' The cast holds because InvokeAsync always passes this args type to its
                ' completion delegate.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' sender is this proxy instance, which lets one handler serve several proxies and
                ' tell them apart.
                RaiseEvent ProfitSincronizarCondicionCredito2K8Completed(Me, New ProfitSincronizarCondicionCredito2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same wrapped literal binding as the other operations. Here the single string argument is
        ''' sent as an element named CodAlmacen, and the reply carries a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetExistenciasLote2k8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetExistenciasLote2k8(ByVal CodAlmacen As String) As System.Data.DataSet
            ' An empty or Nothing CodAlmacen is sent as is. Nothing here checks or trims it, so
            ' any validation happens on the server.
            Dim results() As Object = Me.Invoke("ProfitGetExistenciasLote2k8", New Object() {CodAlmacen})
            ' The DataSet is deserialized from the schema and data embedded in the response. A
            ' Nothing result gives Nothing, so check it before reading its tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as userState, with the cancellation limits that
        ''' brings.
        ''' </summary>
        Public Overloads Sub ProfitGetExistenciasLote2k8Async(ByVal CodAlmacen As String)
            Me.ProfitGetExistenciasLote2k8Async(CodAlmacen, Nothing)
        End Sub
        
        ''' <summary>
        ''' Registers OnProfitGetExistenciasLote2k8OperationCompleted once per instance, then starts
        ''' the request. Callers who need cancellation must pass a distinct userState.
        ''' </summary>
        Public Overloads Sub ProfitGetExistenciasLote2k8Async(ByVal CodAlmacen As String, ByVal userState As Object)
            If (Me.ProfitGetExistenciasLote2k8OperationCompleted Is Nothing) Then
                Me.ProfitGetExistenciasLote2k8OperationCompleted = AddressOf Me.OnProfitGetExistenciasLote2k8OperationCompleted
            End If
            Me.InvokeAsync("ProfitGetExistenciasLote2k8", New Object() {CodAlmacen}, Me.ProfitGetExistenciasLote2k8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ProfitGetExistenciasLote2k8Completed only when a handler is attached. The args
        ''' keep Error and Cancelled, so a failed call still reaches handlers.
        ''' </summary>
        Private Sub OnProfitGetExistenciasLote2k8OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitGetExistenciasLote2k8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitGetExistenciasLote2k8Completed(Me, New ProfitGetExistenciasLote2k8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes two arguments, sent as CodAlmacen followed by DiasAnteriores. Their order in the
        ''' array below must match the declared order because the wrapped element lists them
        ''' positionally.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetExistenciasLote2k8Transaccional", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetExistenciasLote2k8Transaccional(ByVal CodAlmacen As String, ByVal DiasAnteriores As Integer) As System.Data.DataSet
            ' DiasAnteriores is boxed as an Integer and serialized as an int element. Zero and
            ' negative values pass through unchanged, since the client puts no range on it.
            Dim results() As Object = Me.Invoke("ProfitGetExistenciasLote2k8Transaccional", New Object() {CodAlmacen, DiasAnteriores})
            ' Returns the first result as a DataSet, or Nothing when the server sent none.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards both arguments unchanged with a Nothing userState.
        ''' </summary>
        Public Overloads Sub ProfitGetExistenciasLote2k8TransaccionalAsync(ByVal CodAlmacen As String, ByVal DiasAnteriores As Integer)
            Me.ProfitGetExistenciasLote2k8TransaccionalAsync(CodAlmacen, DiasAnteriores, Nothing)
        End Sub
        
        ''' <summary>
        ''' The same delegate-caching step as the other async overloads, keyed to this operation's
        ''' own field, so completions of different operations never share a callback.
        ''' </summary>
        Public Overloads Sub ProfitGetExistenciasLote2k8TransaccionalAsync(ByVal CodAlmacen As String, ByVal DiasAnteriores As Integer, ByVal userState As Object)
            If (Me.ProfitGetExistenciasLote2k8TransaccionalOperationCompleted Is Nothing) Then
                Me.ProfitGetExistenciasLote2k8TransaccionalOperationCompleted = AddressOf Me.OnProfitGetExistenciasLote2k8TransaccionalOperationCompleted
            End If
            Me.InvokeAsync("ProfitGetExistenciasLote2k8Transaccional", New Object() {CodAlmacen, DiasAnteriores}, Me.ProfitGetExistenciasLote2k8TransaccionalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the generic completion into ProfitGetExistenciasLote2k8TransaccionalCompleted for
        ''' typed handlers.
        ''' </summary>
        Private Sub OnProfitGetExistenciasLote2k8TransaccionalOperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitGetExistenciasLote2k8TransaccionalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitGetExistenciasLote2k8TransaccionalCompleted(Me, New ProfitGetExistenciasLote2k8TransaccionalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a whole DataSet as the only argument and returns the server's string reply. The
        ''' DataSet is serialized with its schema, so column names and types reach the server as
        ''' they are on the client.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitSincronizarExistenciasLote2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarExistenciasLote2K8(ByVal Datos As System.Data.DataSet) As String
            ' A large DataSet makes a large request body. Invoke blocks until the full reply
            ' arrives or the proxy's Timeout elapses, and a timeout is thrown as an exception.
            Dim results() As Object = Me.Invoke("ProfitSincronizarExistenciasLote2K8", New Object() {Datos})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload with Nothing userState.
        ''' </summary>
        Public Overloads Sub ProfitSincronizarExistenciasLote2K8Async(ByVal Datos As System.Data.DataSet)
            Me.ProfitSincronizarExistenciasLote2K8Async(Datos, Nothing)
        End Sub
        
        ''' <summary>
        ''' Caches the delegate on the first call. Later calls reuse it even if a previous request
        ''' is still pending.
        ''' </summary>
        Public Overloads Sub ProfitSincronizarExistenciasLote2K8Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            If (Me.ProfitSincronizarExistenciasLote2K8OperationCompleted Is Nothing) Then
                Me.ProfitSincronizarExistenciasLote2K8OperationCompleted = AddressOf Me.OnProfitSincronizarExistenciasLote2K8OperationCompleted
            End If
            Me.InvokeAsync("ProfitSincronizarExistenciasLote2K8", New Object() {Datos}, Me.ProfitSincronizarExistenciasLote2K8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ProfitSincronizarExistenciasLote2K8Completed when subscribed. Handlers should
        ''' check Error before trusting the string result.
        ''' </summary>
        Private Sub OnProfitSincronizarExistenciasLote2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitSincronizarExistenciasLote2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitSincronizarExistenciasLote2K8Completed(Me, New ProfitSincronizarExistenciasLote2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one Decimal, serialized as an xs:decimal element named TasaCambio, and returns a
        ''' string reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdatePrecioUsdBackoficeTasaSinc", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdatePrecioUsdBackoficeTasaSinc(ByVal TasaCambio As Decimal) As String
            ' The Decimal is boxed into the argument array. Its full precision is written to the
            ' XML, and nothing here rounds or range-checks it.
            Dim results() As Object = Me.Invoke("UpdatePrecioUsdBackoficeTasaSinc", New Object() {TasaCambio})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload with Nothing userState.
        ''' </summary>
        Public Overloads Sub UpdatePrecioUsdBackoficeTasaSincAsync(ByVal TasaCambio As Decimal)
            Me.UpdatePrecioUsdBackoficeTasaSincAsync(TasaCambio, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same pattern: the delegate is created once, then InvokeAsync starts the request with
        ''' TasaCambio and the caller's state.
        ''' </summary>
        Public Overloads Sub UpdatePrecioUsdBackoficeTasaSincAsync(ByVal TasaCambio As Decimal, ByVal userState As Object)
            If (Me.UpdatePrecioUsdBackoficeTasaSincOperationCompleted Is Nothing) Then
                Me.UpdatePrecioUsdBackoficeTasaSincOperationCompleted = AddressOf Me.OnUpdatePrecioUsdBackoficeTasaSincOperationCompleted
            End If
            Me.InvokeAsync("UpdatePrecioUsdBackoficeTasaSinc", New Object() {TasaCambio}, Me.UpdatePrecioUsdBackoficeTasaSincOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises UpdatePrecioUsdBackoficeTasaSincCompleted with the copied results, error, cancel
        ''' flag and user state.
        ''' </summary>
        Private Sub OnUpdatePrecioUsdBackoficeTasaSincOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdatePrecioUsdBackoficeTasaSincCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdatePrecioUsdBackoficeTasaSincCompleted(Me, New UpdatePrecioUsdBackoficeTasaSincCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Three Decimal arguments sent in the order TasaDolares, TasaEuro, TasaCOP. Swapping two
        ''' values in a caller still compiles, because all three share one type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateUpdateParametrizacionesTasaCambioSinc", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateUpdateParametrizacionesTasaCambioSinc(ByVal TasaDolares As Decimal, ByVal TasaEuro As Decimal, ByVal TasaCOP As Decimal) As String
            ' The array order here is what the server receives positionally inside the wrapped
            ' element, so it must stay aligned with the parameter list above.
            Dim results() As Object = Me.Invoke("CreateUpdateParametrizacionesTasaCambioSinc", New Object() {TasaDolares, TasaEuro, TasaCOP})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload that forwards the three rates with a Nothing userState.
        ''' </summary>
        Public Overloads Sub CreateUpdateParametrizacionesTasaCambioSincAsync(ByVal TasaDolares As Decimal, ByVal TasaEuro As Decimal, ByVal TasaCOP As Decimal)
            Me.CreateUpdateParametrizacionesTasaCambioSincAsync(TasaDolares, TasaEuro, TasaCOP, Nothing)
        End Sub
        
        ''' <summary>
        ''' Caches the completion delegate and then starts the request. Errors arrive later in the
        ''' event, not as exceptions from this call.
        ''' </summary>
        Public Overloads Sub CreateUpdateParametrizacionesTasaCambioSincAsync(ByVal TasaDolares As Decimal, ByVal TasaEuro As Decimal, ByVal TasaCOP As Decimal, ByVal userState As Object)
            If (Me.CreateUpdateParametrizacionesTasaCambioSincOperationCompleted Is Nothing) Then
                Me.CreateUpdateParametrizacionesTasaCambioSincOperationCompleted = AddressOf Me.OnCreateUpdateParametrizacionesTasaCambioSincOperationCompleted
            End If
            Me.InvokeAsync("CreateUpdateParametrizacionesTasaCambioSinc", New Object() {TasaDolares, TasaEuro, TasaCOP}, Me.CreateUpdateParametrizacionesTasaCambioSincOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises CreateUpdateParametrizacionesTasaCambioSincCompleted only when at least one
        ''' handler is attached.
        ''' </summary>
        Private Sub OnCreateUpdateParametrizacionesTasaCambioSincOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateUpdateParametrizacionesTasaCambioSincCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateUpdateParametrizacionesTasaCambioSincCompleted(Me, New CreateUpdateParametrizacionesTasaCambioSincCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no arguments, so the request's wrapped element has no children, and the reply is
        ''' read as a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetRetenciones2k8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetRetenciones2k8() As System.Data.DataSet
            ' New Object(-1) {} is a zero-length array: an upper bound of -1 means no elements,
            ' which matches an operation with no parameters.
            Dim results() As Object = Me.Invoke("ProfitGetRetenciones2k8", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Convenience overload with Nothing userState and no request arguments.
        ''' </summary>
        Public Overloads Sub ProfitGetRetenciones2k8Async()
            Me.ProfitGetRetenciones2k8Async(Nothing)
        End Sub
        
        ''' <summary>
        ''' Even with no arguments, the user state is the only way to tell overlapping calls of this
        ''' operation apart in the completed event.
        ''' </summary>
        Public Overloads Sub ProfitGetRetenciones2k8Async(ByVal userState As Object)
            If (Me.ProfitGetRetenciones2k8OperationCompleted Is Nothing) Then
                Me.ProfitGetRetenciones2k8OperationCompleted = AddressOf Me.OnProfitGetRetenciones2k8OperationCompleted
            End If
            ' The same empty argument array is used for the async form.
            Me.InvokeAsync("ProfitGetRetenciones2k8", New Object(-1) {}, Me.ProfitGetRetenciones2k8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ProfitGetRetenciones2k8Completed when subscribed.
        ''' </summary>
        Private Sub OnProfitGetRetenciones2k8OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitGetRetenciones2k8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitGetRetenciones2k8Completed(Me, New ProfitGetRetenciones2k8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a DataSet and returns a string, the same request shape as the other synchronising
        ''' operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitSincronizarRetenciones2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarRetenciones2K8(ByVal Datos As System.Data.DataSet) As String
            ' The DataSet is serialized at call time, so changes made to it after Invoke returns
            ' do not reach the server.
            Dim results() As Object = Me.Invoke("ProfitSincronizarRetenciones2K8", New Object() {Datos})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload with Nothing userState.
        ''' </summary>
        Public Overloads Sub ProfitSincronizarRetenciones2K8Async(ByVal Datos As System.Data.DataSet)
            Me.ProfitSincronizarRetenciones2K8Async(Datos, Nothing)
        End Sub
        
        ''' <summary>
        ''' Caches the delegate, then starts the request. The DataSet is serialized later on the
        ''' async path, so callers should not modify it until the completed event fires.
        ''' </summary>
        Public Overloads Sub ProfitSincronizarRetenciones2K8Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            If (Me.ProfitSincronizarRetenciones2K8OperationCompleted Is Nothing) Then
                Me.ProfitSincronizarRetenciones2K8OperationCompleted = AddressOf Me.OnProfitSincronizarRetenciones2K8OperationCompleted
            End If
            Me.InvokeAsync("ProfitSincronizarRetenciones2K8", New Object() {Datos}, Me.ProfitSincronizarRetenciones2K8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ProfitSincronizarRetenciones2K8Completed with the copied completion data.
        ''' </summary>
        Private Sub OnProfitSincronizarRetenciones2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitSincronizarRetenciones2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitSincronizarRetenciones2K8Completed(Me, New ProfitSincronizarRetenciones2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless call returning a DataSet, built with an empty argument array like
        ''' ProfitGetRetenciones2k8.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetClientesTransaccional", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetClientesTransaccional() As System.Data.DataSet
            ' Blocks until the whole DataSet has been received and deserialized.
            Dim results() As Object = Me.Invoke("ProfitGetClientesTransaccional", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Convenience overload with Nothing userState.
        ''' </summary>
        Public Overloads Sub ProfitGetClientesTransaccionalAsync()
            Me.ProfitGetClientesTransaccionalAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Same delegate caching and empty argument array as the synchronous form.
        ''' </summary>
        Public Overloads Sub ProfitGetClientesTransaccionalAsync(ByVal userState As Object)
            If (Me.ProfitGetClientesTransaccionalOperationCompleted Is Nothing) Then
                Me.ProfitGetClientesTransaccionalOperationCompleted = AddressOf Me.OnProfitGetClientesTransaccionalOperationCompleted
            End If
            Me.InvokeAsync("ProfitGetClientesTransaccional", New Object(-1) {}, Me.ProfitGetClientesTransaccionalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ProfitGetClientesTransaccionalCompleted when a handler is attached.
        ''' </summary>
        Private Sub OnProfitGetClientesTransaccionalOperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitGetClientesTransaccionalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitGetClientesTransaccionalCompleted(Me, New ProfitGetClientesTransaccionalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one string argument named Rif and returns a DataSet. The element name comes from
        ''' the parameter name, so its capitalization matters.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetClientesTransaccionalUnico", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetClientesTransaccionalUnico(ByVal Rif As String) As System.Data.DataSet
            ' Rif is passed through as given; empty or Nothing values are not filtered on the
            ' client.
            Dim results() As Object = Me.Invoke("ProfitGetClientesTransaccionalUnico", New Object() {Rif})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Convenience overload with Nothing userState.
        ''' </summary>
        Public Overloads Sub ProfitGetClientesTransaccionalUnicoAsync(ByVal Rif As String)
            Me.ProfitGetClientesTransaccionalUnicoAsync(Rif, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the delegate once, then starts the request with Rif and the caller's state.
        ''' </summary>
        Public Overloads Sub ProfitGetClientesTransaccionalUnicoAsync(ByVal Rif As String, ByVal userState As Object)
            If (Me.ProfitGetClientesTransaccionalUnicoOperationCompleted Is Nothing) Then
                Me.ProfitGetClientesTransaccionalUnicoOperationCompleted = AddressOf Me.OnProfitGetClientesTransaccionalUnicoOperationCompleted
            End If
            Me.InvokeAsync("ProfitGetClientesTransaccionalUnico", New Object() {Rif}, Me.ProfitGetClientesTransaccionalUnicoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ProfitGetClientesTransaccionalUnicoCompleted with the copied results.
        ''' </summary>
        Private Sub OnProfitGetClientesTransaccionalUnicoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitGetClientesTransaccionalUnicoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitGetClientesTransaccionalUnicoCompleted(Me, New ProfitGetClientesTransaccionalUnicoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The parameter here is lowercase rif, unlike Rif in ProfitGetClientesTransaccionalUnico.
        ''' The element name on the wire follows it, so the two operations expect differently cased
        ''' elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdatetClientesSincronizadoTransaccional", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdatetClientesSincronizadoTransaccional(ByVal rif As String) As String
            ' Returns the server's reply string, or Nothing if no value came back.
            Dim results() As Object = Me.Invoke("UpdatetClientesSincronizadoTransaccional", New Object() {rif})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload with Nothing userState.
        ''' </summary>
        Public Overloads Sub UpdatetClientesSincronizadoTransaccionalAsync(ByVal rif As String)
            Me.UpdatetClientesSincronizadoTransaccionalAsync(rif, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same caching and InvokeAsync pattern, keyed to this operation's delegate field.
        ''' </summary>
        Public Overloads Sub UpdatetClientesSincronizadoTransaccionalAsync(ByVal rif As String, ByVal userState As Object)
            If (Me.UpdatetClientesSincronizadoTransaccionalOperationCompleted Is Nothing) Then
                Me.UpdatetClientesSincronizadoTransaccionalOperationCompleted = AddressOf Me.OnUpdatetClientesSincronizadoTransaccionalOperationCompleted
            End If
            Me.InvokeAsync("UpdatetClientesSincronizadoTransaccional", New Object() {rif}, Me.UpdatetClientesSincronizadoTransaccionalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises UpdatetClientesSincronizadoTransaccionalCompleted when subscribed.
        ''' </summary>
        Private Sub OnUpdatetClientesSincronizadoTransaccionalOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdatetClientesSincronizadoTransaccionalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdatetClientesSincronizadoTransaccionalCompleted(Me, New UpdatetClientesSincronizadoTransaccionalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a client DataSet and returns the server's string reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitSincronizarClientesTransaccional2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarClientesTransaccional2K8(ByVal Datos As System.Data.DataSet) As String
            ' Invoke throws on a fault, so a returned string means the server answered; its
            ' meaning is left to the caller.
            Dim results() As Object = Me.Invoke("ProfitSincronizarClientesTransaccional2K8", New Object() {Datos})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload with Nothing userState.
        ''' </summary>
        Public Overloads Sub ProfitSincronizarClientesTransaccional2K8Async(ByVal Datos As System.Data.DataSet)
            Me.ProfitSincronizarClientesTransaccional2K8Async(Datos, Nothing)
        End Sub
        
        ''' <summary>
        ''' Caches the delegate and starts the request. The DataSet should stay unchanged until
        ''' completion.
        ''' </summary>
        Public Overloads Sub ProfitSincronizarClientesTransaccional2K8Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            If (Me.ProfitSincronizarClientesTransaccional2K8OperationCompleted Is Nothing) Then
                Me.ProfitSincronizarClientesTransaccional2K8OperationCompleted = AddressOf Me.OnProfitSincronizarClientesTransaccional2K8OperationCompleted
            End If
            Me.InvokeAsync("ProfitSincronizarClientesTransaccional2K8", New Object() {Datos}, Me.ProfitSincronizarClientesTransaccional2K8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ProfitSincronizarClientesTransaccional2K8Completed with the copied completion
        ''' data.
        ''' </summary>
        Private Sub OnProfitSincronizarClientesTransaccional2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitSincronizarClientesTransaccional2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitSincronizarClientesTransaccional2K8Completed(Me, New ProfitSincronizarClientesTransaccional2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Four arguments sent in the order FechaMinima, IdSucursal, Caso, SubCaso, with the reply
        ''' read as a DataSet. FechaMinima travels as a plain int element, and the client does not
        ''' convert or check it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetPedidosOrCotizaciones", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetPedidosOrCotizaciones(ByVal FechaMinima As Integer, ByVal IdSucursal As String, ByVal Caso As String, ByVal SubCaso As String) As System.Data.DataSet
            ' The array order must match the declared order, since the three string arguments
            ' could be swapped without a compile error.
            Dim results() As Object = Me.Invoke("ProfitGetPedidosOrCotizaciones", New Object() {FechaMinima, IdSucursal, Caso, SubCaso})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Convenience overload that forwards all four arguments with a Nothing userState.
        ''' </summary>
        Public Overloads Sub ProfitGetPedidosOrCotizacionesAsync(ByVal FechaMinima As Integer, ByVal IdSucursal As String, ByVal Caso As String, ByVal SubCaso As String)
            Me.ProfitGetPedidosOrCotizacionesAsync(FechaMinima, IdSucursal, Caso, SubCaso, Nothing)
        End Sub
        
        ''' <summary>
        ''' Caches the delegate, then starts the request with all four arguments and the caller's
        ''' state.
        ''' </summary>
        Public Overloads Sub ProfitGetPedidosOrCotizacionesAsync(ByVal FechaMinima As Integer, ByVal IdSucursal As String, ByVal Caso As String, ByVal SubCaso As String, ByVal userState As Object)
            If (Me.ProfitGetPedidosOrCotizacionesOperationCompleted Is Nothing) Then
                Me.ProfitGetPedidosOrCotizacionesOperationCompleted = AddressOf Me.OnProfitGetPedidosOrCotizacionesOperationCompleted
            End If
            Me.InvokeAsync("ProfitGetPedidosOrCotizaciones", New Object() {FechaMinima, IdSucursal, Caso, SubCaso}, Me.ProfitGetPedidosOrCotizacionesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ProfitGetPedidosOrCotizacionesCompleted when a handler is attached.
        ''' </summary>
        Private Sub OnProfitGetPedidosOrCotizacionesOperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitGetPedidosOrCotizacionesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitGetPedidosOrCotizacionesCompleted(Me, New ProfitGetPedidosOrCotizacionesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Five string arguments in the order NumFactura, IdSucursal, Caso, SubCaso, Moneda,
        ''' returning a DataSet. Since all five share one type, argument order is checked only by
        ''' position.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetPedidosOrCotizacionDsALL", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetPedidosOrCotizacionDsALL(ByVal NumFactura As String, ByVal IdSucursal As String, ByVal Caso As String, ByVal SubCaso As String, ByVal Moneda As String) As System.Data.DataSet
            ' The array order is the wire order inside the wrapped element and must track the
            ' parameter list.
            Dim results() As Object = Me.Invoke("ProfitGetPedidosOrCotizacionDsALL", New Object() {NumFactura, IdSucursal, Caso, SubCaso, Moneda})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Convenience overload that forwards all five strings with a Nothing userState.
        ''' </summary>
        Public Overloads Sub ProfitGetPedidosOrCotizacionDsALLAsync(ByVal NumFactura As String, ByVal IdSucursal As String, ByVal Caso As String, ByVal SubCaso As String, ByVal Moneda As String)
            Me.ProfitGetPedidosOrCotizacionDsALLAsync(NumFactura, IdSucursal, Caso, SubCaso, Moneda, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the delegate for OnProfitGetPedidosOrCotizacionDsALLOperationCompleted on first
        ''' use, then reuses it for later calls on this instance.
        ''' </summary>
        Public Overloads Sub ProfitGetPedidosOrCotizacionDsALLAsync(ByVal NumFactura As String, ByVal IdSucursal As String, ByVal Caso As String, ByVal SubCaso As String, ByVal Moneda As String, ByVal userState As Object)
            If (Me.ProfitGetPedidosOrCotizacionDsALLOperationCompleted Is Nothing) Then
                Me.ProfitGetPedidosOrCotizacionDsALLOperationCompleted = AddressOf Me.OnProfitGetPedidosOrCotizacionDsALLOperationCompleted
            End If
            ' Starts the request and returns immediately. The result arrives through the delegate
            ' registered just above, on the captured synchronization context.
            Me.InvokeAsync("ProfitGetPedidosOrCotizacionDsALL", New Object() {NumFactura, IdSucursal, Caso, SubCaso, Moneda}, Me.ProfitGetPedidosOrCotizacionDsALLOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
