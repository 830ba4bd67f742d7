' Exposes the remote SOAP operations of a web service as ordinary methods of the P2K8WS client
' proxy, and each operation follows the same four-part shape: a blocking function, two Async
' overloads and a private completion handler. The blocking function passes the operation name and
' an argument array to the inherited Invoke, which serializes them into a document/literal
' request, waits for the reply and returns its values; element 0 is then cast to the declared
' result type. The Get operations return a DataSet, and the Sincronizar operations send a DataSet
' and get back a String. The Async overloads send the same request through InvokeAsync. They
' create the per-operation callback delegate on first use and cache it, and that callback turns
' the raw InvokeCompletedEventArgs into a typed Completed event that is raised only when a handler
' is attached.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ServicioP2K8
    
    Partial Public Class P2K8WS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The attribute sets the SOAPAction header sent with the request and the XML namespace of
        ''' the request and response wrapper elements. Literal use with Wrapped style means the
        ''' parameters travel as child elements of one element named after the operation, described
        ''' by schema rather than SOAP encoding. Changing any of these values changes the message
        ''' the service receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetVendedores2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetVendedores2K8() As System.Data.DataSet
            ' Invoke looks up this method's SOAP metadata by the name given here, so the string
            ' has to stay identical to the function name. New Object(-1) {} is a zero-length
            ' array, because the operation takes no parameters. The call blocks until the reply
            ' arrives, and a fault returned by the service surfaces as a SoapException rather than
            ' as a return value.
            Dim results() As Object = Me.Invoke("ProfitGetVendedores2K8", New Object(-1) {})
            ' Element 0 of the results array holds the operation's return value; any later
            ' elements would carry out parameters, and this operation has none. A Nothing element
            ' converts to Nothing, so callers should check the DataSet before reading its tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' This overload forwards Nothing as userState, so handlers cannot tell apart overlapping
        ''' calls that were started this way.
        ''' </summary>
        Public Overloads Sub ProfitGetVendedores2K8Async()
            Me.ProfitGetVendedores2K8Async(Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns as soon as the request is under way; the outcome is reported later through the
        ''' ProfitGetVendedores2K8Completed event.
        ''' </summary>
        Public Overloads Sub ProfitGetVendedores2K8Async(ByVal userState As Object)
            ' The callback delegate is created once and cached in
            ' ProfitGetVendedores2K8OperationCompleted, so later async calls reuse it. The check
            ' has to run before InvokeAsync, or the first call would pass Nothing as its callback.
            If (Me.ProfitGetVendedores2K8OperationCompleted Is Nothing) Then
                Me.ProfitGetVendedores2K8OperationCompleted = AddressOf Me.OnProfitGetVendedores2K8OperationCompleted
            End If
            ' InvokeAsync sends the same message as the blocking version and, when the exchange
            ' ends, calls the cached delegate with an InvokeCompletedEventArgs. userState is
            ' carried through unchanged so a handler can match a result to the call that started
            ' it.
            Me.InvokeAsync("ProfitGetVendedores2K8", New Object(-1) {}, Me.ProfitGetVendedores2K8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the async request ends, whether by success, fault or cancellation. arg is
        ''' typed Object because it arrives through a SendOrPostCallback delegate.
        ''' </summary>
        Private Sub OnProfitGetVendedores2K8OperationCompleted(ByVal arg As Object)
            ' ProfitGetVendedores2K8CompletedEvent is the hidden backing delegate of the
            ' ProfitGetVendedores2K8Completed event. It is Nothing while no handler is attached,
            ' and in that case the outcome is dropped without notice.
            If (Not (Me.ProfitGetVendedores2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array goes into the typed args together with Error, Cancelled
                ' and UserState, so a handler should check Error and Cancelled before relying on
                ' the result. Handlers run on the synchronization context captured when the call
                ' started, for example a UI thread.
                RaiseEvent ProfitGetVendedores2K8Completed(Me, New ProfitGetVendedores2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The binding settings follow the same pattern as every other operation here; the service
        ''' tells this call apart by its action and its wrapper element name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitSincronizarVendedor2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarVendedor2K8(ByVal Datos As System.Data.DataSet) As String
            ' Datos is the only entry in the argument array, which matches the single declared
            ' parameter. The serializer writes the DataSet into the request as XML, so every table
            ' and row it holds goes over the wire, and a large DataSet means a large request.
            Dim results() As Object = Me.Invoke("ProfitSincronizarVendedor2K8", New Object() {Datos})
            ' The String that comes back is whatever reply text the service produces for this
            ' synchronization; no parsing or checking of it happens here.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ProfitSincronizarVendedor2K8Async(ByVal Datos As System.Data.DataSet)
            ' Forwards Nothing as userState, as the other single-argument Async overloads do.
            Me.ProfitSincronizarVendedor2K8Async(Datos, Nothing)
        End Sub
        
        ''' <summary>
        ''' Datos is only referenced in the argument array, and serialization may take place after
        ''' this method returns. Changing the DataSet before the completed event fires can therefore
        ''' change what is sent.
        ''' </summary>
        Public Overloads Sub ProfitSincronizarVendedor2K8Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            If (Me.ProfitSincronizarVendedor2K8OperationCompleted Is Nothing) Then
                ' Same lazy, once-only delegate cache, kept in a field separate from every other
                ' operation's field, so callbacks for different operations never mix.
                Me.ProfitSincronizarVendedor2K8OperationCompleted = AddressOf Me.OnProfitSincronizarVendedor2K8OperationCompleted
            End If
            ' The argument array must keep the order of the blocking call's parameters, because
            ' InvokeAsync maps the entries to parameters by position.
            Me.InvokeAsync("ProfitSincronizarVendedor2K8", New Object() {Datos}, Me.ProfitSincronizarVendedor2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitSincronizarVendedor2K8OperationCompleted(ByVal arg As Object)
            ' If no handler is attached, the returned String is discarded.
            If (Not (Me.ProfitSincronizarVendedor2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args receive the raw Results array; the reply String sits at index 0
                ' when the call succeeded.
                RaiseEvent ProfitSincronizarVendedor2K8Completed(Me, New ProfitSincronizarVendedor2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Another parameterless read operation; its action and the Invoke name below both carry
        ''' the same operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetArticulosAll2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetArticulosAll2K8() As System.Data.DataSet
            ' The empty argument array matches the empty parameter list. Adding a parameter would
            ' require updating this array, the attribute-bound method signature and both Async
            ' overloads together.
            Dim results() As Object = Me.Invoke("ProfitGetArticulosAll2K8", New Object(-1) {})
            ' The DataSet arrives with whatever tables the service placed in it; this proxy does
            ' not check their shape.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ProfitGetArticulosAll2K8Async()
            Me.ProfitGetArticulosAll2K8Async(Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the same parameterless request asynchronously; the cached callback routes the
        ''' outcome to ProfitGetArticulosAll2K8Completed.
        ''' </summary>
        Public Overloads Sub ProfitGetArticulosAll2K8Async(ByVal userState As Object)
            If (Me.ProfitGetArticulosAll2K8OperationCompleted Is Nothing) Then
                Me.ProfitGetArticulosAll2K8OperationCompleted = AddressOf Me.OnProfitGetArticulosAll2K8OperationCompleted
            End If
            ' Uses the same empty argument array as the blocking call, so the message on the wire
            ' is identical.
            Me.InvokeAsync("ProfitGetArticulosAll2K8", New Object(-1) {}, Me.ProfitGetArticulosAll2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitGetArticulosAll2K8OperationCompleted(ByVal arg As Object)
            ' Skips building the args object when nobody listens.
            If (Not (Me.ProfitGetArticulosAll2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitGetArticulosAll2K8Completed(Me, New ProfitGetArticulosAll2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation differs from ProfitGetArticulosAll2K8 only in taking an Integer argument;
        ''' it has its own action and wrapper element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetArticulosAll2K8Transaccional", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetArticulosAll2K8Transaccional(ByVal DiasAnteriores As Integer) As System.Data.DataSet
            ' DiasAnteriores is boxed into the Object array and written as an integer element. For
            ' example, passing 7 sends an element named DiasAnteriores containing 7. This proxy
            ' applies no range check, so zero or negative values reach the service unchanged.
            Dim results() As Object = Me.Invoke("ProfitGetArticulosAll2K8Transaccional", New Object() {DiasAnteriores})
            ' Same index-0 cast to DataSet as the parameterless read.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ProfitGetArticulosAll2K8TransaccionalAsync(ByVal DiasAnteriores As Integer)
            ' Forwards the integer with Nothing as userState.
            Me.ProfitGetArticulosAll2K8TransaccionalAsync(DiasAnteriores, Nothing)
        End Sub
        
        ''' <summary>
        ''' The integer is boxed at this point, so later changes to the caller's variable do not
        ''' affect the request.
        ''' </summary>
        Public Overloads Sub ProfitGetArticulosAll2K8TransaccionalAsync(ByVal DiasAnteriores As Integer, ByVal userState As Object)
            If (Me.ProfitGetArticulosAll2K8TransaccionalOperationCompleted Is Nothing) Then
                Me.ProfitGetArticulosAll2K8TransaccionalOperationCompleted = AddressOf Me.OnProfitGetArticulosAll2K8TransaccionalOperationCompleted
            End If
            ' Passes the same one-element array as the blocking call.
            Me.InvokeAsync("ProfitGetArticulosAll2K8Transaccional", New Object() {DiasAnteriores}, Me.ProfitGetArticulosAll2K8TransaccionalOperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitGetArticulosAll2K8TransaccionalOperationCompleted(ByVal arg As Object)
            ' Backing delegate of ProfitGetArticulosAll2K8TransaccionalCompleted; Nothing means no
            ' subscribers.
            If (Not (Me.ProfitGetArticulosAll2K8TransaccionalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitGetArticulosAll2K8TransaccionalCompleted(Me, New ProfitGetArticulosAll2K8TransaccionalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The wrapper element for this call carries three child elements, one per parameter, in
        ''' declaration order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitSincronizarArticulos2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarArticulos2K8(ByVal Datos As System.Data.DataSet, ByVal CodigoAlmacen As String, ByVal CodListaPrecio As String) As String
            ' Invoke maps array entries to parameters by position. If CodigoAlmacen and
            ' CodListaPrecio were swapped here, each value would be sent under the other's element
            ' name, and no error would be raised because both are Strings.
            Dim results() As Object = Me.Invoke("ProfitSincronizarArticulos2K8", New Object() {Datos, CodigoAlmacen, CodListaPrecio})
            ' The reply is a String, cast from index 0 as with the other Sincronizar calls.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ProfitSincronizarArticulos2K8Async(ByVal Datos As System.Data.DataSet, ByVal CodigoAlmacen As String, ByVal CodListaPrecio As String)
            ' Forwards all three values and Nothing as userState.
            Me.ProfitSincronizarArticulos2K8Async(Datos, CodigoAlmacen, CodListaPrecio, Nothing)
        End Sub
        
        ''' <summary>
        ''' The four-argument form is the one that actually starts the request; the three-argument
        ''' overload only supplies userState.
        ''' </summary>
        Public Overloads Sub ProfitSincronizarArticulos2K8Async(ByVal Datos As System.Data.DataSet, ByVal CodigoAlmacen As String, ByVal CodListaPrecio As String, ByVal userState As Object)
            If (Me.ProfitSincronizarArticulos2K8OperationCompleted Is Nothing) Then
                Me.ProfitSincronizarArticulos2K8OperationCompleted = AddressOf Me.OnProfitSincronizarArticulos2K8OperationCompleted
            End If
            ' Must list Datos, CodigoAlmacen and CodListaPrecio in the same order as the blocking
            ' call, for the positional reason given there.
            Me.InvokeAsync("ProfitSincronizarArticulos2K8", New Object() {Datos, CodigoAlmacen, CodListaPrecio}, Me.ProfitSincronizarArticulos2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitSincronizarArticulos2K8OperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the reply String of an async synchronization is lost.
            If (Not (Me.ProfitSincronizarArticulos2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitSincronizarArticulos2K8Completed(Me, New ProfitSincronizarArticulos2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The name has no 2K8 suffix, and the action, the Invoke string and the event names all
        ''' use it exactly as written.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitSincronizarUnidadesConsolidado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarUnidadesConsolidado(ByVal Datos As System.Data.DataSet) As String
            ' The single DataSet argument is serialized into the request body, as in the other
            ' Sincronizar calls.
            Dim results() As Object = Me.Invoke("ProfitSincronizarUnidadesConsolidado", New Object() {Datos})
            ' Cast of the reply String at index 0.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ProfitSincronizarUnidadesConsolidadoAsync(ByVal Datos As System.Data.DataSet)
            ' Overload that forwards Nothing as userState.
            Me.ProfitSincronizarUnidadesConsolidadoAsync(Datos, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the unit-consolidation upload asynchronously; its outcome goes to
        ''' ProfitSincronizarUnidadesConsolidadoCompleted.
        ''' </summary>
        Public Overloads Sub ProfitSincronizarUnidadesConsolidadoAsync(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            If (Me.ProfitSincronizarUnidadesConsolidadoOperationCompleted Is Nothing) Then
                Me.ProfitSincronizarUnidadesConsolidadoOperationCompleted = AddressOf Me.OnProfitSincronizarUnidadesConsolidadoOperationCompleted
            End If
            ' Same single-element array as the blocking call.
            Me.InvokeAsync("ProfitSincronizarUnidadesConsolidado", New Object() {Datos}, Me.ProfitSincronizarUnidadesConsolidadoOperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitSincronizarUnidadesConsolidadoOperationCompleted(ByVal arg As Object)
            ' Handler check on the backing delegate for this operation's event.
            If (Not (Me.ProfitSincronizarUnidadesConsolidadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitSincronizarUnidadesConsolidadoCompleted(Me, New ProfitSincronizarUnidadesConsolidadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless read whose name lacks the Profit prefix and 2K8 suffix; the Invoke string
        ''' below must keep this exact spelling.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetCategoriasCostoProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCategoriasCostoProfit() As System.Data.DataSet
            ' Zero-length argument array for an operation without parameters.
            Dim results() As Object = Me.Invoke("GetCategoriasCostoProfit", New Object(-1) {})
            ' Returns the DataSet at index 0, or Nothing if the reply carried none.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetCategoriasCostoProfitAsync()
            ' Forwards Nothing as userState.
            Me.GetCategoriasCostoProfitAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of GetCategoriasCostoProfit, reported through
        ''' GetCategoriasCostoProfitCompleted.
        ''' </summary>
        Public Overloads Sub GetCategoriasCostoProfitAsync(ByVal userState As Object)
            If (Me.GetCategoriasCostoProfitOperationCompleted Is Nothing) Then
                Me.GetCategoriasCostoProfitOperationCompleted = AddressOf Me.OnGetCategoriasCostoProfitOperationCompleted
            End If
            ' Sends the same empty argument list as the synchronous call.
            Me.InvokeAsync("GetCategoriasCostoProfit", New Object(-1) {}, Me.GetCategoriasCostoProfitOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCategoriasCostoProfitOperationCompleted(ByVal arg As Object)
            ' Handler check for GetCategoriasCostoProfitCompleted.
            If (Not (Me.GetCategoriasCostoProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCategoriasCostoProfitCompleted(Me, New GetCategoriasCostoProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Read operation filtered by one String argument, sent as the CodigoAlmacen element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetExistenciaByAlmacen2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetExistenciaByAlmacen2K8(ByVal CodigoAlmacen As String) As System.Data.DataSet
            ' CodigoAlmacen is passed through untouched; this proxy does no trimming, validation
            ' or case change.
            Dim results() As Object = Me.Invoke("ProfitGetExistenciaByAlmacen2K8", New Object() {CodigoAlmacen})
            ' Element 0 of the results, cast to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ProfitGetExistenciaByAlmacen2K8Async(ByVal CodigoAlmacen As String)
            ' Forwards the warehouse code with Nothing as userState.
            Me.ProfitGetExistenciaByAlmacen2K8Async(CodigoAlmacen, Nothing)
        End Sub
        
        ''' <summary>
        ''' The code value is captured in the argument array when InvokeAsync is called.
        ''' </summary>
        Public Overloads Sub ProfitGetExistenciaByAlmacen2K8Async(ByVal CodigoAlmacen As String, ByVal userState As Object)
            If (Me.ProfitGetExistenciaByAlmacen2K8OperationCompleted Is Nothing) Then
                Me.ProfitGetExistenciaByAlmacen2K8OperationCompleted = AddressOf Me.OnProfitGetExistenciaByAlmacen2K8OperationCompleted
            End If
            ' One-element array matching the blocking call.
            Me.InvokeAsync("ProfitGetExistenciaByAlmacen2K8", New Object() {CodigoAlmacen}, Me.ProfitGetExistenciaByAlmacen2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitGetExistenciaByAlmacen2K8OperationCompleted(ByVal arg As Object)
            ' Handler check for ProfitGetExistenciaByAlmacen2K8Completed.
            If (Not (Me.ProfitGetExistenciaByAlmacen2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitGetExistenciaByAlmacen2K8Completed(Me, New ProfitGetExistenciaByAlmacen2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Upload counterpart of the stock read above; it takes a DataSet and answers with a
        ''' String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitSincronizarExistencias2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarExistencias2K8(ByVal Datos As System.Data.DataSet) As String
            ' Datos is sent as the only argument; nothing here checks whether it has tables or
            ' rows, so an empty DataSet is sent as is.
            Dim results() As Object = Me.Invoke("ProfitSincronizarExistencias2K8", New Object() {Datos})
            ' Reply String from index 0.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ProfitSincronizarExistencias2K8Async(ByVal Datos As System.Data.DataSet)
            ' Forwards Nothing as userState.
            Me.ProfitSincronizarExistencias2K8Async(Datos, Nothing)
        End Sub
        
        ''' <summary>
        ''' As with the other uploads, avoid changing Datos until the completed event fires.
        ''' </summary>
        Public Overloads Sub ProfitSincronizarExistencias2K8Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            If (Me.ProfitSincronizarExistencias2K8OperationCompleted Is Nothing) Then
                Me.ProfitSincronizarExistencias2K8OperationCompleted = AddressOf Me.OnProfitSincronizarExistencias2K8OperationCompleted
            End If
            ' Same single-element argument array.
            Me.InvokeAsync("ProfitSincronizarExistencias2K8", New Object() {Datos}, Me.ProfitSincronizarExistencias2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitSincronizarExistencias2K8OperationCompleted(ByVal arg As Object)
            ' Backing delegate check for ProfitSincronizarExistencias2K8Completed.
            If (Not (Me.ProfitSincronizarExistencias2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitSincronizarExistencias2K8Completed(Me, New ProfitSincronizarExistencias2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless read that returns a DataSet; it pairs with the Transaccional variant
        ''' below, which takes an Integer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetPrecios2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetPrecios2K8() As System.Data.DataSet
            ' Empty argument array, as for the other parameterless operations.
            Dim results() As Object = Me.Invoke("ProfitGetPrecios2K8", New Object(-1) {})
            ' Cast of index 0 to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ProfitGetPrecios2K8Async()
            ' Forwards Nothing as userState.
            Me.ProfitGetPrecios2K8Async(Nothing)
        End Sub
        
        ''' <summary>
        ''' Caches its own callback delegate the first time it is used.
        ''' </summary>
        Public Overloads Sub ProfitGetPrecios2K8Async(ByVal userState As Object)
            If (Me.ProfitGetPrecios2K8OperationCompleted Is Nothing) Then
                Me.ProfitGetPrecios2K8OperationCompleted = AddressOf Me.OnProfitGetPrecios2K8OperationCompleted
            End If
            ' Sends the same empty argument list asynchronously.
            Me.InvokeAsync("ProfitGetPrecios2K8", New Object(-1) {}, Me.ProfitGetPrecios2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitGetPrecios2K8OperationCompleted(ByVal arg As Object)
            ' Handler check for ProfitGetPrecios2K8Completed.
            If (Not (Me.ProfitGetPrecios2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitGetPrecios2K8Completed(Me, New ProfitGetPrecios2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same Integer-argument shape as ProfitGetArticulosAll2K8Transaccional, but a different
        ''' action and element name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetPrecios2K8Transaccional", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetPrecios2K8Transaccional(ByVal DiasAnteriores As Integer) As System.Data.DataSet
            ' DiasAnteriores is boxed and sent unchanged, with no range check in the proxy.
            Dim results() As Object = Me.Invoke("ProfitGetPrecios2K8Transaccional", New Object() {DiasAnteriores})
            ' Cast of index 0 to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ProfitGetPrecios2K8TransaccionalAsync(ByVal DiasAnteriores As Integer)
            ' Forwards the integer with Nothing as userState.
            Me.ProfitGetPrecios2K8TransaccionalAsync(DiasAnteriores, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the callback delegate once, on first use, then starts the call.
        ''' </summary>
        Public Overloads Sub ProfitGetPrecios2K8TransaccionalAsync(ByVal DiasAnteriores As Integer, ByVal userState As Object)
            If (Me.ProfitGetPrecios2K8TransaccionalOperationCompleted Is Nothing) Then
                Me.ProfitGetPrecios2K8TransaccionalOperationCompleted = AddressOf Me.OnProfitGetPrecios2K8TransaccionalOperationCompleted
            End If
            ' One-element array holding the boxed integer.
            Me.InvokeAsync("ProfitGetPrecios2K8Transaccional", New Object() {DiasAnteriores}, Me.ProfitGetPrecios2K8TransaccionalOperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitGetPrecios2K8TransaccionalOperationCompleted(ByVal arg As Object)
            ' Handler check for ProfitGetPrecios2K8TransaccionalCompleted.
            If (Not (Me.ProfitGetPrecios2K8TransaccionalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitGetPrecios2K8TransaccionalCompleted(Me, New ProfitGetPrecios2K8TransaccionalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Upload counterpart of the price reads; the DataSet goes out and a String comes back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitSincronizarPrecios2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarPrecios2K8(ByVal Datos As System.Data.DataSet) As String
            ' Single-argument array, as in the other Sincronizar calls.
            Dim results() As Object = Me.Invoke("ProfitSincronizarPrecios2K8", New Object() {Datos})
            ' Reply String from index 0.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ProfitSincronizarPrecios2K8Async(ByVal Datos As System.Data.DataSet)
            ' Forwards Nothing as userState.
            Me.ProfitSincronizarPrecios2K8Async(Datos, Nothing)
        End Sub
        
        ''' <summary>
        ''' Datos must stay unchanged until completion, because serialization may happen later.
        ''' </summary>
        Public Overloads Sub ProfitSincronizarPrecios2K8Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            If (Me.ProfitSincronizarPrecios2K8OperationCompleted Is Nothing) Then
                Me.ProfitSincronizarPrecios2K8OperationCompleted = AddressOf Me.OnProfitSincronizarPrecios2K8OperationCompleted
            End If
            ' Same argument array as the synchronous form.
            Me.InvokeAsync("ProfitSincronizarPrecios2K8", New Object() {Datos}, Me.ProfitSincronizarPrecios2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitSincronizarPrecios2K8OperationCompleted(ByVal arg As Object)
            ' Handler check for ProfitSincronizarPrecios2K8Completed.
            If (Not (Me.ProfitSincronizarPrecios2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitSincronizarPrecios2K8Completed(Me, New ProfitSincronizarPrecios2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless read whose result comes back as a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetTasa2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetTasa2K8() As System.Data.DataSet
            ' Empty argument array.
            Dim results() As Object = Me.Invoke("ProfitGetTasa2K8", New Object(-1) {})
            ' Cast of index 0 to DataSet; Nothing passes through as Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ProfitGetTasa2K8Async()
            ' Forwards Nothing as userState.
            Me.ProfitGetTasa2K8Async(Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous read, reported through ProfitGetTasa2K8Completed.
        ''' </summary>
        Public Overloads Sub ProfitGetTasa2K8Async(ByVal userState As Object)
            If (Me.ProfitGetTasa2K8OperationCompleted Is Nothing) Then
                Me.ProfitGetTasa2K8OperationCompleted = AddressOf Me.OnProfitGetTasa2K8OperationCompleted
            End If
            ' Same empty argument list as the blocking call.
            Me.InvokeAsync("ProfitGetTasa2K8", New Object(-1) {}, Me.ProfitGetTasa2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitGetTasa2K8OperationCompleted(ByVal arg As Object)
            ' Handler check on the backing delegate.
            If (Not (Me.ProfitGetTasa2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitGetTasa2K8Completed(Me, New ProfitGetTasa2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Upload operation for the exchange-rate DataSet; it returns the service's reply String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitSincronizarTasaCambio2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarTasaCambio2K8(ByVal Datos As System.Data.DataSet) As String
            ' Datos is the single positional argument.
            Dim results() As Object = Me.Invoke("ProfitSincronizarTasaCambio2K8", New Object() {Datos})
            ' Reply String from index 0.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ProfitSincronizarTasaCambio2K8Async(ByVal Datos As System.Data.DataSet)
            ' Forwards Nothing as userState.
            Me.ProfitSincronizarTasaCambio2K8Async(Datos, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily creates this operation's own callback delegate, then starts the upload.
        ''' </summary>
        Public Overloads Sub ProfitSincronizarTasaCambio2K8Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            If (Me.ProfitSincronizarTasaCambio2K8OperationCompleted Is Nothing) Then
                Me.ProfitSincronizarTasaCambio2K8OperationCompleted = AddressOf Me.OnProfitSincronizarTasaCambio2K8OperationCompleted
            End If
            ' One-element array matching the blocking call.
            Me.InvokeAsync("ProfitSincronizarTasaCambio2K8", New Object() {Datos}, Me.ProfitSincronizarTasaCambio2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitSincronizarTasaCambio2K8OperationCompleted(ByVal arg As Object)
            ' Handler check for ProfitSincronizarTasaCambio2K8Completed.
            If (Not (Me.ProfitSincronizarTasaCambio2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitSincronizarTasaCambio2K8Completed(Me, New ProfitSincronizarTasaCambio2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Spelled with a lowercase k, unlike the other operations; the action, the Invoke string
        ''' and the event names all keep that spelling, and changing it in only one place would
        ''' break the lookup by name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetCondicionCredito2k8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetCondicionCredito2k8() As System.Data.DataSet
            ' Empty argument array for this parameterless read.
            Dim results() As Object = Me.Invoke("ProfitGetCondicionCredito2k8", New Object(-1) {})
            ' Cast of index 0 to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ProfitGetCondicionCredito2k8Async()
            ' Forwards Nothing as userState.
            Me.ProfitGetCondicionCredito2k8Async(Nothing)
        End Sub
        
        ''' <summary>
        ''' Last operation in the class, with the same lazy callback cache as the others.
        ''' </summary>
        Public Overloads Sub ProfitGetCondicionCredito2k8Async(ByVal userState As Object)
            If (Me.ProfitGetCondicionCredito2k8OperationCompleted Is Nothing) Then
                Me.ProfitGetCondicionCredito2k8OperationCompleted = AddressOf Me.OnProfitGetCondicionCredito2k8OperationCompleted
            End If
            ' Sends the same empty argument list asynchronously.
            Me.InvokeAsync("ProfitGetCondicionCredito2k8", New Object(-1) {}, Me.ProfitGetCondicionCredito2k8OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitGetCondicionCredito2k8OperationCompleted(ByVal arg As Object)
            ' Handler check for ProfitGetCondicionCredito2k8Completed.
            If (Not (Me.ProfitGetCondicionCredito2k8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the outcome in its typed args and raises the event on the captured
                ' context, as every other operation here does.
                RaiseEvent ProfitGetCondicionCredito2k8Completed(Me, New ProfitGetCondicionCredito2k8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
