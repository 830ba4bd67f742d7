' Client-side calls to a remote SOAP service for taxes, lot stock, exchange rates and orders or
' quotes, each offered as a blocking function plus two asynchronous overloads. A blocking call
' passes its arguments to the base class's Invoke and casts the first element of the returned
' array to a DataSet or String. The async overloads go through InvokeAsync with a callback
' delegate for that operation, created on first use and kept in a field. When the request
' finishes, the private On...OperationCompleted handler wraps the base-class result in an
' event-args type for that operation and raises the matching Completed event, but only if a
' handler is attached. With Option Strict Off, a bad CType on a result fails at run time, not
' compile time.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ServicioP2K12
    
    Partial Public Class P2K12WS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for the price-list synchronization operation. Like every
        ''' On...OperationCompleted handler here, it receives the base class's completion data typed
        ''' as Object.
        ''' </summary>
        Private Sub OnProfitSincronizarListaPrecioAll2k12OperationCompleted(ByVal arg As Object)
            ' ProfitSincronizarListaPrecioAll2k12CompletedEvent is the hidden backing field Visual
            ' Basic creates for the event. Testing it for Nothing skips building event args when
            ' nobody subscribed, so the outcome of an unobserved call is dropped silently.
            If (Not (Me.ProfitSincronizarListaPrecioAll2k12CompletedEvent) Is Nothing) Then
                ' InvokeAsync hands this callback an InvokeCompletedEventArgs. Calling the handler
                ' by hand with any other object would throw InvalidCastException here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied across unchanged, so a failed
                ' or cancelled call still raises the event. Subscribers must check Error and
                ' Cancelled before they use the result.
                RaiseEvent ProfitSincronizarListaPrecioAll2k12Completed(Me, New ProfitSincronizarListaPrecioAll2k12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Document/literal wrapped binding: the request is one element named after the operation
        ''' in the given namespace, and the first string is sent as the SOAP action. The server
        ''' matches on these values, so editing them breaks the call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetImpuestos2K12", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetImpuestos2K12() As System.Data.DataSet
            ' Invoke looks up the operation's metadata by this method name, so the string must
            ' equal the function's own name. New Object(-1) {} is a zero-length array because the
            ' operation takes no arguments.
            Dim results() As Object = Me.Invoke("ProfitGetImpuestos2K12", New Object(-1) {})
            ' The operation's return value is at index 0 of the results array. If the response
            ' carries no value, the cast yields Nothing rather than an empty DataSet, so callers
            ' should test for Nothing before reading tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Starts the request with no user state, so UserState in the Completed event args will be
        ''' Nothing.
        ''' </summary>
        Public Overloads Sub ProfitGetImpuestos2K12Async()
            Me.ProfitGetImpuestos2K12Async(Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once without blocking. The DataSet arrives only through
        ''' ProfitGetImpuestos2K12Completed, read from the event args.
        ''' </summary>
        Public Overloads Sub ProfitGetImpuestos2K12Async(ByVal userState As Object)
            ' The delegate field is filled on the first asynchronous call and reused afterwards,
            ' so repeated calls share one callback instance and no new delegate is created per
            ' request.
            If (Me.ProfitGetImpuestos2K12OperationCompleted Is Nothing) Then
                Me.ProfitGetImpuestos2K12OperationCompleted = AddressOf Me.OnProfitGetImpuestos2K12OperationCompleted
            End If
            ' userState travels with the request and comes back unchanged in the event args. A
            ' caller with several calls in flight can use it to tell which one finished.
            Me.InvokeAsync("ProfitGetImpuestos2K12", New Object(-1) {}, Me.ProfitGetImpuestos2K12OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for the parameterless tax query. It runs after InvokeAsync finishes,
        ''' whether the call succeeded, failed or was cancelled.
        ''' </summary>
        Private Sub OnProfitGetImpuestos2K12OperationCompleted(ByVal arg As Object)
            ' With no subscriber to ProfitGetImpuestos2K12Completed, the tax DataSet from an async
            ' call is lost, because nothing else stores it.
            If (Not (Me.ProfitGetImpuestos2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args wrap the raw results array. The typed result is read from index
                ' 0, matching the blocking version.
                RaiseEvent ProfitGetImpuestos2K12Completed(Me, New ProfitGetImpuestos2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same wrapped literal binding. The parameter name Datos becomes the XML element name
        ''' inside the request, so renaming the parameter changes what the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitSincronizarImpuestos2K12", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarImpuestos2K12(ByVal Datos As System.Data.DataSet) As String
            ' The argument array follows the declared parameter order, because Invoke pairs values
            ' with the method's parameters by position. Here that is the single DataSet.
            Dim results() As Object = Me.Invoke("ProfitSincronizarImpuestos2K12", New Object() {Datos})
            ' The service's answer is returned as an uninterpreted string. Any success or error
            ' wording inside it has to be checked by the caller, because only transport or SOAP
            ' faults throw.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Sends the DataSet without user state, so concurrent calls from this overload cannot be
        ''' told apart by UserState.
        ''' </summary>
        Public Overloads Sub ProfitSincronizarImpuestos2K12Async(ByVal Datos As System.Data.DataSet)
            Me.ProfitSincronizarImpuestos2K12Async(Datos, Nothing)
        End Sub
        
        ''' <summary>
        ''' The DataSet object is captured in the argument array when this runs, but it is
        ''' serialized later. Changing it before the request is sent can change what goes out.
        ''' </summary>
        Public Overloads Sub ProfitSincronizarImpuestos2K12Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            ' The delegate for tax synchronization is created once per proxy instance, the same
            ' way as for every other operation in this class.
            If (Me.ProfitSincronizarImpuestos2K12OperationCompleted Is Nothing) Then
                Me.ProfitSincronizarImpuestos2K12OperationCompleted = AddressOf Me.OnProfitSincronizarImpuestos2K12OperationCompleted
            End If
            ' Same argument layout as the blocking call. The string reply is delivered through
            ' ProfitSincronizarImpuestos2K12Completed instead of being returned.
            Me.InvokeAsync("ProfitSincronizarImpuestos2K12", New Object() {Datos}, Me.ProfitSincronizarImpuestos2K12OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handler for the tax synchronization result. It forwards the string reply and any error
        ''' to subscribers.
        ''' </summary>
        Private Sub OnProfitSincronizarImpuestos2K12OperationCompleted(ByVal arg As Object)
            ' The check uses the event's backing field, so adding or removing handlers changes
            ' whether args are built at all.
            If (Not (Me.ProfitSincronizarImpuestos2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A cancelled or faulted call still produces args here, with Error or Cancelled
                ' set and the results possibly empty.
                RaiseEvent ProfitSincronizarImpuestos2K12Completed(Me, New ProfitSincronizarImpuestos2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Stock-by-lot query for one warehouse code. CodAlmacen is the only argument and is sent
        ''' as text with no checks on the client.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetExistenciasLote2k12", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetExistenciasLote2k12(ByVal CodAlmacen As String) As System.Data.DataSet
            ' The warehouse code is the only element in the argument array, in the position of the
            ' declared parameter.
            Dim results() As Object = Me.Invoke("ProfitGetExistenciasLote2k12", New Object() {CodAlmacen})
            ' The returned DataSet's tables and columns are defined by the server. Nothing here
            ' checks its shape.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Starts the lot-stock query with no user state attached.
        ''' </summary>
        Public Overloads Sub ProfitGetExistenciasLote2k12Async(ByVal CodAlmacen As String)
            Me.ProfitGetExistenciasLote2k12Async(CodAlmacen, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking form of the lot-stock query. The warehouse code is fixed into the argument
        ''' array at call time.
        ''' </summary>
        Public Overloads Sub ProfitGetExistenciasLote2k12Async(ByVal CodAlmacen As String, ByVal userState As Object)
            ' The delegate is created on first use only, so later calls on the same proxy reuse
            ' the stored callback.
            If (Me.ProfitGetExistenciasLote2k12OperationCompleted Is Nothing) Then
                Me.ProfitGetExistenciasLote2k12OperationCompleted = AddressOf Me.OnProfitGetExistenciasLote2k12OperationCompleted
            End If
            ' The result comes back through ProfitGetExistenciasLote2k12Completed.
            Me.InvokeAsync("ProfitGetExistenciasLote2k12", New Object() {CodAlmacen}, Me.ProfitGetExistenciasLote2k12OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for the lot-stock query. The DataSet reaches subscribers only
        ''' through the event args.
        ''' </summary>
        Private Sub OnProfitGetExistenciasLote2k12OperationCompleted(ByVal arg As Object)
            ' No subscriber means the DataSet from this async call is discarded.
            If (Not (Me.ProfitGetExistenciasLote2k12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState are passed on exactly as the base class reported
                ' them.
                RaiseEvent ProfitGetExistenciasLote2k12Completed(Me, New ProfitGetExistenciasLote2k12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Lot-stock query that also takes DiasAnteriores, an Integer sent as a numeric XML
        ''' element. The client does not check its range, so zero or negative values go to the
        ''' server as they are.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetExistenciasLote2k12Transaccional", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetExistenciasLote2k12Transaccional(ByVal CodAlmacen As String, ByVal DiasAnteriores As Integer) As System.Data.DataSet
            ' The order {CodAlmacen, DiasAnteriores} must match the signature. Swapping them would
            ' pair each value with the wrong parameter when the request is serialized.
            Dim results() As Object = Me.Invoke("ProfitGetExistenciasLote2k12Transaccional", New Object() {CodAlmacen, DiasAnteriores})
            ' The DataSet at index 0 is returned as is. How DiasAnteriores limits its rows is
            ' decided by the server.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passes both query arguments on with a user state of Nothing.
        ''' </summary>
        Public Overloads Sub ProfitGetExistenciasLote2k12TransaccionalAsync(ByVal CodAlmacen As String, ByVal DiasAnteriores As Integer)
            Me.ProfitGetExistenciasLote2k12TransaccionalAsync(CodAlmacen, DiasAnteriores, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of the day-limited lot-stock query. Both values are stored in the
        ''' argument array before the request is queued.
        ''' </summary>
        Public Overloads Sub ProfitGetExistenciasLote2k12TransaccionalAsync(ByVal CodAlmacen As String, ByVal DiasAnteriores As Integer, ByVal userState As Object)
            ' Lazily creates this operation's own callback delegate. Each operation has a separate
            ' field, so handlers never cross between operations.
            If (Me.ProfitGetExistenciasLote2k12TransaccionalOperationCompleted Is Nothing) Then
                Me.ProfitGetExistenciasLote2k12TransaccionalOperationCompleted = AddressOf Me.OnProfitGetExistenciasLote2k12TransaccionalOperationCompleted
            End If
            ' The method name string ties this request to the matching SoapDocumentMethod metadata
            ' on the blocking function.
            Me.InvokeAsync("ProfitGetExistenciasLote2k12Transaccional", New Object() {CodAlmacen, DiasAnteriores}, Me.ProfitGetExistenciasLote2k12TransaccionalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for the day-limited lot-stock query.
        ''' </summary>
        Private Sub OnProfitGetExistenciasLote2k12TransaccionalOperationCompleted(ByVal arg As Object)
            ' Checks the backing field of ProfitGetExistenciasLote2k12TransaccionalCompleted
            ' before doing any work.
            If (Not (Me.ProfitGetExistenciasLote2k12TransaccionalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed event args wrap the raw results array. The DataSet sits at index 0, as
                ' in the blocking call.
                RaiseEvent ProfitGetExistenciasLote2k12TransaccionalCompleted(Me, New ProfitGetExistenciasLote2k12TransaccionalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' fechahora is a String, not a Date. The client sends whatever text the caller built and
        ''' applies no date formatting or culture conversion, so the caller must produce the format
        ''' the server expects.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetExistenciasLote2k12_By_UltimaModificacion", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetExistenciasLote2k12_By_UltimaModificacion(ByVal CodAlmacen As String, ByVal fechahora As String) As System.Data.DataSet
            ' Warehouse code first, then the date-time text, in declared parameter order.
            Dim results() As Object = Me.Invoke("ProfitGetExistenciasLote2k12_By_UltimaModificacion", New Object() {CodAlmacen, fechahora})
            ' The DataSet holds whatever the server selects for the given modification time. An
            ' empty result still comes back as a DataSet object if the server sends one.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Starts the modification-time query with no user state.
        ''' </summary>
        Public Overloads Sub ProfitGetExistenciasLote2k12_By_UltimaModificacionAsync(ByVal CodAlmacen As String, ByVal fechahora As String)
            Me.ProfitGetExistenciasLote2k12_By_UltimaModificacionAsync(CodAlmacen, fechahora, Nothing)
        End Sub
        
        ''' <summary>
        ''' Both arguments are fixed when this is called, so the fechahora text sent is the one
        ''' passed here, not a value read later.
        ''' </summary>
        Public Overloads Sub ProfitGetExistenciasLote2k12_By_UltimaModificacionAsync(ByVal CodAlmacen As String, ByVal fechahora As String, ByVal userState As Object)
            ' The callback field for this operation stays Nothing until the first asynchronous
            ' call.
            If (Me.ProfitGetExistenciasLote2k12_By_UltimaModificacionOperationCompleted Is Nothing) Then
                Me.ProfitGetExistenciasLote2k12_By_UltimaModificacionOperationCompleted = AddressOf Me.OnProfitGetExistenciasLote2k12_By_UltimaModificacionOperationCompleted
            End If
            ' The outcome is delivered through
            ' ProfitGetExistenciasLote2k12_By_UltimaModificacionCompleted.
            Me.InvokeAsync("ProfitGetExistenciasLote2k12_By_UltimaModificacion", New Object() {CodAlmacen, fechahora}, Me.ProfitGetExistenciasLote2k12_By_UltimaModificacionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for the modification-time lot-stock query.
        ''' </summary>
        Private Sub OnProfitGetExistenciasLote2k12_By_UltimaModificacionOperationCompleted(ByVal arg As Object)
            ' Raises nothing when the event has no handlers.
            If (Not (Me.ProfitGetExistenciasLote2k12_By_UltimaModificacionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState returned here is the object given to the async overload, or Nothing
                ' from the shorter overload.
                RaiseEvent ProfitGetExistenciasLote2k12_By_UltimaModificacionCompleted(Me, New ProfitGetExistenciasLote2k12_By_UltimaModificacionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a lot-stock DataSet to the service. The element name comes from the parameter name
        ''' Datos, as in the tax synchronization call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitSincronizarExistenciasLote2K12", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarExistenciasLote2K12(ByVal Datos As System.Data.DataSet) As String
            ' The single DataSet argument is serialized as XML inside the request element.
            Dim results() As Object = Me.Invoke("ProfitSincronizarExistenciasLote2K12", New Object() {Datos})
            ' The string reply is passed back untouched for the caller to interpret.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Sends the lot-stock DataSet with no user state.
        ''' </summary>
        Public Overloads Sub ProfitSincronizarExistenciasLote2K12Async(ByVal Datos As System.Data.DataSet)
            Me.ProfitSincronizarExistenciasLote2K12Async(Datos, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking lot-stock synchronization. The DataSet reference is captured now and
        ''' serialized when the request is sent.
        ''' </summary>
        Public Overloads Sub ProfitSincronizarExistenciasLote2K12Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            ' Creates the callback delegate on first use, as every async overload here does.
            If (Me.ProfitSincronizarExistenciasLote2K12OperationCompleted Is Nothing) Then
                Me.ProfitSincronizarExistenciasLote2K12OperationCompleted = AddressOf Me.OnProfitSincronizarExistenciasLote2K12OperationCompleted
            End If
            ' The string reply arrives through ProfitSincronizarExistenciasLote2K12Completed.
            Me.InvokeAsync("ProfitSincronizarExistenciasLote2K12", New Object() {Datos}, Me.ProfitSincronizarExistenciasLote2K12OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for lot-stock synchronization.
        ''' </summary>
        Private Sub OnProfitSincronizarExistenciasLote2K12OperationCompleted(ByVal arg As Object)
            ' Unobserved replies and errors are dropped when no handler is attached.
            If (Not (Me.ProfitSincronizarExistenciasLote2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Faults are carried in Error rather than thrown, so a subscriber that ignores
                ' Error will not notice a failed sync.
                RaiseEvent ProfitSincronizarExistenciasLote2K12Completed(Me, New ProfitSincronizarExistenciasLote2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless exchange-rate query that returns a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetTasa2K12", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetTasa2K12() As System.Data.DataSet
            ' Zero-length argument array, since the operation has no parameters.
            Dim results() As Object = Me.Invoke("ProfitGetTasa2K12", New Object(-1) {})
            ' The rate table's layout is defined by the server, and the client reads only index 0
            ' of the results.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Starts the rate query with no user state.
        ''' </summary>
        Public Overloads Sub ProfitGetTasa2K12Async()
            Me.ProfitGetTasa2K12Async(Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous rate query. The DataSet is delivered through ProfitGetTasa2K12Completed.
        ''' </summary>
        Public Overloads Sub ProfitGetTasa2K12Async(ByVal userState As Object)
            ' The delegate is built on the first call and reused after that.
            If (Me.ProfitGetTasa2K12OperationCompleted Is Nothing) Then
                Me.ProfitGetTasa2K12OperationCompleted = AddressOf Me.OnProfitGetTasa2K12OperationCompleted
            End If
            ' Same operation name as the blocking call, so both use the same binding metadata.
            Me.InvokeAsync("ProfitGetTasa2K12", New Object(-1) {}, Me.ProfitGetTasa2K12OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for the exchange-rate query.
        ''' </summary>
        Private Sub OnProfitGetTasa2K12OperationCompleted(ByVal arg As Object)
            ' Skips raising when the event has no subscribers.
            If (Not (Me.ProfitGetTasa2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the base-class results in ProfitGetTasa2K12CompletedEventArgs for typed
                ' access by subscribers.
                RaiseEvent ProfitGetTasa2K12Completed(Me, New ProfitGetTasa2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' TasaCambio is a Decimal and is serialized as an XML decimal, so the client adds no
        ''' binary floating-point rounding to the rate.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdatePrecioUsdBackoficeTasaSinc", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdatePrecioUsdBackoficeTasaSinc(ByVal TasaCambio As Decimal) As String
            ' One-element argument array holding the boxed Decimal rate.
            Dim results() As Object = Me.Invoke("UpdatePrecioUsdBackoficeTasaSinc", New Object() {TasaCambio})
            ' Returns the service's status text without parsing it.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Sends the rate with no user state.
        ''' </summary>
        Public Overloads Sub UpdatePrecioUsdBackoficeTasaSincAsync(ByVal TasaCambio As Decimal)
            Me.UpdatePrecioUsdBackoficeTasaSincAsync(TasaCambio, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of the rate update. The Decimal is boxed into the argument array when
        ''' this is called.
        ''' </summary>
        Public Overloads Sub UpdatePrecioUsdBackoficeTasaSincAsync(ByVal TasaCambio As Decimal, ByVal userState As Object)
            ' Callback delegate for the rate update, created once per proxy instance.
            If (Me.UpdatePrecioUsdBackoficeTasaSincOperationCompleted Is Nothing) Then
                Me.UpdatePrecioUsdBackoficeTasaSincOperationCompleted = AddressOf Me.OnUpdatePrecioUsdBackoficeTasaSincOperationCompleted
            End If
            ' The reply comes back through UpdatePrecioUsdBackoficeTasaSincCompleted.
            Me.InvokeAsync("UpdatePrecioUsdBackoficeTasaSinc", New Object() {TasaCambio}, Me.UpdatePrecioUsdBackoficeTasaSincOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for the rate-driven price update.
        ''' </summary>
        Private Sub OnUpdatePrecioUsdBackoficeTasaSincOperationCompleted(ByVal arg As Object)
            ' With no handler, the status text and any error from this update are lost.
            If (Not (Me.UpdatePrecioUsdBackoficeTasaSincCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are copied through, so subscribers can tell a failed update
                ' from one that returned a status string.
                RaiseEvent UpdatePrecioUsdBackoficeTasaSincCompleted(Me, New UpdatePrecioUsdBackoficeTasaSincCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends three Decimal rates in the order TasaDolares, TasaEuro, TasaCOP. The parameter
        ''' names become the XML element names, so the server tells the rates apart by name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateUpdateParametrizacionesTasaCambioSinc", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateUpdateParametrizacionesTasaCambioSinc(ByVal TasaDolares As Decimal, ByVal TasaEuro As Decimal, ByVal TasaCOP As Decimal) As String
            ' All three values share the Decimal type, so misordering them in this array raises no
            ' error. For example, {TasaEuro, TasaDolares, TasaCOP} would send the euro rate under
            ' TasaDolares.
            Dim results() As Object = Me.Invoke("CreateUpdateParametrizacionesTasaCambioSinc", New Object() {TasaDolares, TasaEuro, TasaCOP})
            ' The status string is returned unparsed.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards the three rates with no user state.
        ''' </summary>
        Public Overloads Sub CreateUpdateParametrizacionesTasaCambioSincAsync(ByVal TasaDolares As Decimal, ByVal TasaEuro As Decimal, ByVal TasaCOP As Decimal)
            Me.CreateUpdateParametrizacionesTasaCambioSincAsync(TasaDolares, TasaEuro, TasaCOP, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of the rate parameter update. The three values are fixed into the
        ''' array when this is called.
        ''' </summary>
        Public Overloads Sub CreateUpdateParametrizacionesTasaCambioSincAsync(ByVal TasaDolares As Decimal, ByVal TasaEuro As Decimal, ByVal TasaCOP As Decimal, ByVal userState As Object)
            ' Lazily creates the callback delegate for this operation.
            If (Me.CreateUpdateParametrizacionesTasaCambioSincOperationCompleted Is Nothing) Then
                Me.CreateUpdateParametrizacionesTasaCambioSincOperationCompleted = AddressOf Me.OnCreateUpdateParametrizacionesTasaCambioSincOperationCompleted
            End If
            ' Same argument order as the blocking call. Changing the order in one place but not
            ' the other would send values under different element names.
            Me.InvokeAsync("CreateUpdateParametrizacionesTasaCambioSinc", New Object() {TasaDolares, TasaEuro, TasaCOP}, Me.CreateUpdateParametrizacionesTasaCambioSincOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for the rate parameter update.
        ''' </summary>
        Private Sub OnCreateUpdateParametrizacionesTasaCambioSincOperationCompleted(ByVal arg As Object)
            ' Builds and raises nothing without subscribers.
            If (Not (Me.CreateUpdateParametrizacionesTasaCambioSincCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the result and status flags unchanged.
                RaiseEvent CreateUpdateParametrizacionesTasaCambioSincCompleted(Me, New CreateUpdateParametrizacionesTasaCambioSincCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Orders-or-quotes query. FechaMinima is an Integer, not a Date, and is sent as a number
        ''' whose meaning the server defines; Caso and SubCaso are plain strings the client does not
        ''' check.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetPedidosOrCotizaciones", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetPedidosOrCotizaciones(ByVal FechaMinima As Integer, ByVal IdSucursal As String, ByVal Caso As String, ByVal SubCaso As String) As System.Data.DataSet
            ' Argument order must stay FechaMinima, IdSucursal, Caso, SubCaso. Three adjacent
            ' strings can be swapped without any compile-time or run-time error.
            Dim results() As Object = Me.Invoke("ProfitGetPedidosOrCotizaciones", New Object() {FechaMinima, IdSucursal, Caso, SubCaso})
            ' Returns the DataSet at index 0 of the results.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards all four filters with no user state.
        ''' </summary>
        Public Overloads Sub ProfitGetPedidosOrCotizacionesAsync(ByVal FechaMinima As Integer, ByVal IdSucursal As String, ByVal Caso As String, ByVal SubCaso As String)
            Me.ProfitGetPedidosOrCotizacionesAsync(FechaMinima, IdSucursal, Caso, SubCaso, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous orders-or-quotes query. The filters are copied into the array when this is
        ''' called.
        ''' </summary>
        Public Overloads Sub ProfitGetPedidosOrCotizacionesAsync(ByVal FechaMinima As Integer, ByVal IdSucursal As String, ByVal Caso As String, ByVal SubCaso As String, ByVal userState As Object)
            ' Creates this operation's callback delegate the first time only.
            If (Me.ProfitGetPedidosOrCotizacionesOperationCompleted Is Nothing) Then
                Me.ProfitGetPedidosOrCotizacionesOperationCompleted = AddressOf Me.OnProfitGetPedidosOrCotizacionesOperationCompleted
            End If
            ' The DataSet is delivered through ProfitGetPedidosOrCotizacionesCompleted.
            Me.InvokeAsync("ProfitGetPedidosOrCotizaciones", New Object() {FechaMinima, IdSucursal, Caso, SubCaso}, Me.ProfitGetPedidosOrCotizacionesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for the orders-or-quotes query.
        ''' </summary>
        Private Sub OnProfitGetPedidosOrCotizacionesOperationCompleted(ByVal arg As Object)
            ' Unsubscribed results are discarded.
            If (Not (Me.ProfitGetPedidosOrCotizacionesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args carry the raw results plus the Error, Cancelled and UserState
                ' values reported by the base class.
                RaiseEvent ProfitGetPedidosOrCotizacionesCompleted(Me, New ProfitGetPedidosOrCotizacionesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fetches one document by NumFactura together with IdSucursal, Caso, SubCaso and Moneda,
        ''' all sent as strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetPedidosOrCotizacionDsALL2k12", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetPedidosOrCotizacionDsALL2k12(ByVal NumFactura As String, ByVal IdSucursal As String, ByVal Caso As String, ByVal SubCaso As String, ByVal Moneda As String) As System.Data.DataSet
            ' Five string arguments in declared order. Any swap among them compiles and
            ' serializes, but sends values under the wrong names.
            Dim results() As Object = Me.Invoke("ProfitGetPedidosOrCotizacionDsALL2k12", New Object() {NumFactura, IdSucursal, Caso, SubCaso, Moneda})
            ' Returns the DataSet at index 0 of the results.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards the five strings with no user state.
        ''' </summary>
        Public Overloads Sub ProfitGetPedidosOrCotizacionDsALL2k12Async(ByVal NumFactura As String, ByVal IdSucursal As String, ByVal Caso As String, ByVal SubCaso As String, ByVal Moneda As String)
            Me.ProfitGetPedidosOrCotizacionDsALL2k12Async(NumFactura, IdSucursal, Caso, SubCaso, Moneda, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of the single-document query.
        ''' </summary>
        Public Overloads Sub ProfitGetPedidosOrCotizacionDsALL2k12Async(ByVal NumFactura As String, ByVal IdSucursal As String, ByVal Caso As String, ByVal SubCaso As String, ByVal Moneda As String, ByVal userState As Object)
            ' The callback delegate field is set on the first async call.
            If (Me.ProfitGetPedidosOrCotizacionDsALL2k12OperationCompleted Is Nothing) Then
                Me.ProfitGetPedidosOrCotizacionDsALL2k12OperationCompleted = AddressOf Me.OnProfitGetPedidosOrCotizacionDsALL2k12OperationCompleted
            End If
            ' The DataSet is delivered through ProfitGetPedidosOrCotizacionDsALL2k12Completed.
            Me.InvokeAsync("ProfitGetPedidosOrCotizacionDsALL2k12", New Object() {NumFactura, IdSucursal, Caso, SubCaso, Moneda}, Me.ProfitGetPedidosOrCotizacionDsALL2k12OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for the single-document query.
        ''' </summary>
        Private Sub OnProfitGetPedidosOrCotizacionDsALL2k12OperationCompleted(ByVal arg As Object)
            ' Returns without raising when no handler is attached.
            If (Not (Me.ProfitGetPedidosOrCotizacionDsALL2k12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args give subscribers typed access to the DataSet at index 0.
                RaiseEvent ProfitGetPedidosOrCotizacionDsALL2k12Completed(Me, New ProfitGetPedidosOrCotizacionDsALL2k12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends NumFactura, CodCliente, Caso and SubCaso to the service and returns a status
        ''' string. Unlike the queries, this operation takes a client code instead of a branch.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdatePedidosOrCotizacionEnviadoAKLKProfit2k12", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdatePedidosOrCotizacionEnviadoAKLKProfit2k12(ByVal NumFactura As String, ByVal CodCliente As String, ByVal Caso As String, ByVal SubCaso As String) As String
            ' Argument order must match the signature, because Invoke maps the values by position.
            Dim results() As Object = Me.Invoke("UpdatePedidosOrCotizacionEnviadoAKLKProfit2k12", New Object() {NumFactura, CodCliente, Caso, SubCaso})
            ' The status string is returned for the caller to interpret.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards the four strings with no user state.
        ''' </summary>
        Public Overloads Sub UpdatePedidosOrCotizacionEnviadoAKLKProfit2k12Async(ByVal NumFactura As String, ByVal CodCliente As String, ByVal Caso As String, ByVal SubCaso As String)
            Me.UpdatePedidosOrCotizacionEnviadoAKLKProfit2k12Async(NumFactura, CodCliente, Caso, SubCaso, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of the sent-status update.
        ''' </summary>
        Public Overloads Sub UpdatePedidosOrCotizacionEnviadoAKLKProfit2k12Async(ByVal NumFactura As String, ByVal CodCliente As String, ByVal Caso As String, ByVal SubCaso As String, ByVal userState As Object)
            ' The callback delegate is created once and then reused.
            If (Me.UpdatePedidosOrCotizacionEnviadoAKLKProfit2k12OperationCompleted Is Nothing) Then
                Me.UpdatePedidosOrCotizacionEnviadoAKLKProfit2k12OperationCompleted = AddressOf Me.OnUpdatePedidosOrCotizacionEnviadoAKLKProfit2k12OperationCompleted
            End If
            ' The status text arrives through
            ' UpdatePedidosOrCotizacionEnviadoAKLKProfit2k12Completed.
            Me.InvokeAsync("UpdatePedidosOrCotizacionEnviadoAKLKProfit2k12", New Object() {NumFactura, CodCliente, Caso, SubCaso}, Me.UpdatePedidosOrCotizacionEnviadoAKLKProfit2k12OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for the sent-status update.
        ''' </summary>
        Private Sub OnUpdatePedidosOrCotizacionEnviadoAKLKProfit2k12OperationCompleted(ByVal arg As Object)
            ' With no subscriber, the status and any fault are dropped.
            If (Not (Me.UpdatePedidosOrCotizacionEnviadoAKLKProfit2k12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards Error and Cancelled so a failed status update can be detected by
                ' subscribers.
                RaiseEvent UpdatePedidosOrCotizacionEnviadoAKLKProfit2k12Completed(Me, New UpdatePedidosOrCotizacionEnviadoAKLKProfit2k12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one DataSet, DsALL, and returns a status string. The parameter name DsALL is the
        ''' element name in the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/InsertFacturaEnEsperaPedidoCotizacionProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InsertFacturaEnEsperaPedidoCotizacionProfit(ByVal DsALL As System.Data.DataSet) As String
            ' Single DataSet argument, serialized as XML inside the wrapped request element.
            Dim results() As Object = Me.Invoke("InsertFacturaEnEsperaPedidoCotizacionProfit", New Object() {DsALL})
            ' The reply string is returned as the service sent it.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Sends the DataSet with no user state.
        ''' </summary>
        Public Overloads Sub InsertFacturaEnEsperaPedidoCotizacionProfitAsync(ByVal DsALL As System.Data.DataSet)
            Me.InsertFacturaEnEsperaPedidoCotizacionProfitAsync(DsALL, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of the insert. The DataSet reference is captured now and serialized
        ''' when the request is sent.
        ''' </summary>
        Public Overloads Sub InsertFacturaEnEsperaPedidoCotizacionProfitAsync(ByVal DsALL As System.Data.DataSet, ByVal userState As Object)
            ' The callback delegate is created on the first call.
            If (Me.InsertFacturaEnEsperaPedidoCotizacionProfitOperationCompleted Is Nothing) Then
                Me.InsertFacturaEnEsperaPedidoCotizacionProfitOperationCompleted = AddressOf Me.OnInsertFacturaEnEsperaPedidoCotizacionProfitOperationCompleted
            End If
            ' The status reply comes back through
            ' InsertFacturaEnEsperaPedidoCotizacionProfitCompleted.
            Me.InvokeAsync("InsertFacturaEnEsperaPedidoCotizacionProfit", New Object() {DsALL}, Me.InsertFacturaEnEsperaPedidoCotizacionProfitOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for the insert operation.
        ''' </summary>
        Private Sub OnInsertFacturaEnEsperaPedidoCotizacionProfitOperationCompleted(ByVal arg As Object)
            ' Without handlers, the reply and any error from the insert are discarded.
            If (Not (Me.InsertFacturaEnEsperaPedidoCotizacionProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Builds the typed args from the base-class completion data, keeping Error,
                ' Cancelled and UserState as reported.
                RaiseEvent InsertFacturaEnEsperaPedidoCotizacionProfitCompleted(Me, New InsertFacturaEnEsperaPedidoCotizacionProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
