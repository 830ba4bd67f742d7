' Exposes fourteen remote SOAP operations as methods of a client proxy. Each one sends its string
' arguments in a document/literal wrapped request and returns a DataSet or a String read from the
' reply. Every operation comes in three forms: a blocking function that calls Invoke, an Async
' overload that forwards Nothing as caller state, and an Async overload that posts the call
' through InvokeAsync with a completion delegate. When the reply arrives, a private
' On...OperationCompleted handler repackages the framework's InvokeCompletedEventArgs into an
' operation-specific argument and raises the matching ...Completed event. The calls share the
' lazily created completion delegates, the event subscriptions and the AutorizationTokenValue
' member that each request carries as a SOAP header, so a handler must be attached before an async
' reply is processed or that reply is dropped.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Servicio
    
    Partial Public Class FRONTWS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The SoapHeader attribute makes the proxy serialize whatever its AutorizationTokenValue
        ''' member holds at call time into the request header, so that member must be set before
        ''' calling. The SOAPAction URI and the request and response namespaces must match the
        ''' service contract exactly, because the wrapped literal style builds the envelope from
        ''' them.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetTablaCobrosByCodigo", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablaCobrosByCodigo(ByVal NDocumento As String) As System.Data.DataSet
            ' Invoke finds this method's SOAP metadata by the name passed here, so the string must
            ' stay equal to the method's own name. The object array is matched to the parameters
            ' by position. A SOAP fault or a transport failure surfaces here as an exception, not
            ' as a return value.
            Dim results() As Object = Me.Invoke("GetTablaCobrosByCodigo", New Object() {NDocumento})
            ' Invoke returns the return value first, followed by any out parameters, so index 0 is
            ' the DataSet the service produced. A nil return element yields Nothing, which callers
            ' must check before reading tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so the completion event carries no caller state; a caller
        ''' issuing several overlapping lookups needs the other overload to tell the replies apart.
        ''' </summary>
        Public Overloads Sub GetTablaCobrosByCodigoAsync(ByVal NDocumento As String)
            Me.GetTablaCobrosByCodigoAsync(NDocumento, Nothing)
        End Sub
        
        ''' <summary>
        ''' Posts the request and returns at once. userState travels with the call, comes back as
        ''' the event's UserState, and is the key that CancelAsync uses to abort this particular
        ''' call.
        ''' </summary>
        Public Overloads Sub GetTablaCobrosByCodigoAsync(ByVal NDocumento As String, ByVal userState As Object)
            ' The completion delegate is created on first use and reused by every later async call
            ' of this operation on the same proxy instance, so all replies pass through one
            ' handler.
            If (Me.GetTablaCobrosByCodigoOperationCompleted Is Nothing) Then
                Me.GetTablaCobrosByCodigoOperationCompleted = AddressOf Me.OnGetTablaCobrosByCodigoOperationCompleted
            End If
            ' InvokeAsync serializes the same positional arguments as the blocking version. When
            ' the reply or an error arrives, it calls the delegate through the synchronization
            ' context captured at this call, so in a UI application the handler below runs on the
            ' thread that started the call.
            Me.InvokeAsync("GetTablaCobrosByCodigo", New Object() {NDocumento}, Me.GetTablaCobrosByCodigoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Adapts the framework callback to this class's public event. The argument is typed as
        ''' Object because the callback delegate passed to InvokeAsync takes a single Object.
        ''' </summary>
        Private Sub OnGetTablaCobrosByCodigoOperationCompleted(ByVal arg As Object)
            ' GetTablaCobrosByCodigoCompletedEvent is the backing field Visual Basic creates for
            ' the GetTablaCobrosByCodigoCompleted event. It is Nothing when no handler is
            ' attached, and in that case the reply, its DataSet and any exception are discarded
            ' without trace.
            If (Not (Me.GetTablaCobrosByCodigoCompletedEvent) Is Nothing) Then
                ' Results holds the same array the blocking Invoke would have returned. Error
                ' holds the exception when the call failed, and Cancelled reports whether
                ' CancelAsync stopped the call.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on unchanged, so a handler
                ' learns of a failed call only through the Error it receives here. The sender is
                ' this proxy, which lets one handler serve several proxy instances.
                RaiseEvent GetTablaCobrosByCodigoCompleted(Me, New GetTablaCobrosByCodigoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses the same header and binding as the other operations. This one sends only CodCaja
        ''' and expects a single string back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetNextNumCobro", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNextNumCobro(ByVal CodCaja As String) As String
            ' CodCaja is the only element in the request wrapper; nothing on this side checks it
            ' for Nothing or empty before sending.
            Dim results() As Object = Me.Invoke("GetNextNumCobro", New Object() {CodCaja})
            ' The reply string is returned as received, with no trimming, parsing or format check
            ' on this side, so any numbering format is decided by the service.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetNextNumCobroAsync(ByVal CodCaja As String)
            Me.GetNextNumCobroAsync(CodCaja, Nothing)
        End Sub
        
        ''' <summary>
        ''' Overlapping calls of this operation share one completion delegate, so their replies can
        ''' be told apart only by the userState each call was given.
        ''' </summary>
        Public Overloads Sub GetNextNumCobroAsync(ByVal CodCaja As String, ByVal userState As Object)
            If (Me.GetNextNumCobroOperationCompleted Is Nothing) Then
                Me.GetNextNumCobroOperationCompleted = AddressOf Me.OnGetNextNumCobroOperationCompleted
            End If
            Me.InvokeAsync("GetNextNumCobro", New Object() {CodCaja}, Me.GetNextNumCobroOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetNextNumCobroOperationCompleted(ByVal arg As Object)
            ' Without a subscriber to GetNextNumCobroCompleted the returned string is lost, so a
            ' caller using the async path must subscribe before calling GetNextNumCobroAsync.
            If (Not (Me.GetNextNumCobroCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNextNumCobroCompleted(Me, New GetNextNumCobroCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The proxy adds no retry or deduplication. Each call, blocking or async, sends exactly
        ''' one request, so calling it twice reaches the service twice.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/UpdateNCreditoAplicado", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateNCreditoAplicado(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String) As String
            ' The three arguments go out in the order NumNota, CodCaja, CodApertura. Swapping two
            ' of them still compiles, so the array order must keep matching the parameter list.
            Dim results() As Object = Me.Invoke("UpdateNCreditoAplicado", New Object() {NumNota, CodCaja, CodApertura})
            ' The String result is whatever the service reports. If Invoke throws after the
            ' request was sent, this side cannot tell whether the service acted on it.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UpdateNCreditoAplicadoAsync(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.UpdateNCreditoAplicadoAsync(NumNota, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Network and SOAP failures after posting do not throw from this method; async callers see
        ''' them only through the Error passed on by OnUpdateNCreditoAplicadoOperationCompleted.
        ''' </summary>
        Public Overloads Sub UpdateNCreditoAplicadoAsync(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.UpdateNCreditoAplicadoOperationCompleted Is Nothing) Then
                Me.UpdateNCreditoAplicadoOperationCompleted = AddressOf Me.OnUpdateNCreditoAplicadoOperationCompleted
            End If
            Me.InvokeAsync("UpdateNCreditoAplicado", New Object() {NumNota, CodCaja, CodApertura}, Me.UpdateNCreditoAplicadoOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateNCreditoAplicadoOperationCompleted(ByVal arg As Object)
            ' With no subscriber here, the result is dropped even though the service may already
            ' have processed the request.
            If (Not (Me.UpdateNCreditoAplicadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateNCreditoAplicadoCompleted(Me, New UpdateNCreditoAplicadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This has the same shape as GetNextNumCobro (one CodCaja argument and a string result)
        ''' but a distinct SOAPAction, so the service routes the two separately.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetNextCorrelativoReciboCobro", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNextCorrelativoReciboCobro(ByVal CodCaja As String) As String
            ' Both this string and the one passed to InvokeAsync must read
            ' GetNextCorrelativoReciboCobro. The async path resolves metadata the same way, so a
            ' mismatch in either string breaks only that path.
            Dim results() As Object = Me.Invoke("GetNextCorrelativoReciboCobro", New Object() {CodCaja})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetNextCorrelativoReciboCobroAsync(ByVal CodCaja As String)
            Me.GetNextCorrelativoReciboCobroAsync(CodCaja, Nothing)
        End Sub
        
        Public Overloads Sub GetNextCorrelativoReciboCobroAsync(ByVal CodCaja As String, ByVal userState As Object)
            ' The delegate is allocated only when the first async call of this operation is made
            ' on this instance; later calls find the field already set and skip the assignment.
            If (Me.GetNextCorrelativoReciboCobroOperationCompleted Is Nothing) Then
                Me.GetNextCorrelativoReciboCobroOperationCompleted = AddressOf Me.OnGetNextCorrelativoReciboCobroOperationCompleted
            End If
            Me.InvokeAsync("GetNextCorrelativoReciboCobro", New Object() {CodCaja}, Me.GetNextCorrelativoReciboCobroOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetNextCorrelativoReciboCobroOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetNextCorrelativoReciboCobroCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNextCorrelativoReciboCobroCompleted(Me, New GetNextCorrelativoReciboCobroCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' NDocumento and CodCaja together form the request wrapper, in that order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetTablasReciboCobroByCodigo", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasReciboCobroByCodigo(ByVal NDocumento As String, ByVal CodCaja As String) As System.Data.DataSet
            ' The returned DataSet can hold several tables. Their names and columns come from the
            ' schema carried in the reply, not from this proxy.
            Dim results() As Object = Me.Invoke("GetTablasReciboCobroByCodigo", New Object() {NDocumento, CodCaja})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetTablasReciboCobroByCodigoAsync(ByVal NDocumento As String, ByVal CodCaja As String)
            Me.GetTablasReciboCobroByCodigoAsync(NDocumento, CodCaja, Nothing)
        End Sub
        
        ''' <summary>
        ''' The userState given here comes back untouched on GetTablasReciboCobroByCodigoCompleted,
        ''' so it can carry the caller's context, such as the two keys that were requested.
        ''' </summary>
        Public Overloads Sub GetTablasReciboCobroByCodigoAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal userState As Object)
            If (Me.GetTablasReciboCobroByCodigoOperationCompleted Is Nothing) Then
                Me.GetTablasReciboCobroByCodigoOperationCompleted = AddressOf Me.OnGetTablasReciboCobroByCodigoOperationCompleted
            End If
            Me.InvokeAsync("GetTablasReciboCobroByCodigo", New Object() {NDocumento, CodCaja}, Me.GetTablasReciboCobroByCodigoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTablasReciboCobroByCodigoOperationCompleted(ByVal arg As Object)
            ' If no handler is attached, the DataSet produced by the service is never surfaced to
            ' the caller.
            If (Not (Me.GetTablasReciboCobroByCodigoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTablasReciboCobroByCodigoCompleted(Me, New GetTablasReciboCobroByCodigoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a single CodCliente, unlike the neighbouring re-print operations, which take
        ''' NDocumento, CodCaja and CodApertura.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetReciboCobroReimpresion", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetReciboCobroReimpresion(ByVal CodCliente As String) As System.Data.DataSet
            ' Only CodCliente is sent, so any further narrowing of the result is left to the
            ' caller working on the returned rows.
            Dim results() As Object = Me.Invoke("GetReciboCobroReimpresion", New Object() {CodCliente})
            ' A Nothing result and a DataSet with empty tables are different outcomes, and callers
            ' should handle both.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetReciboCobroReimpresionAsync(ByVal CodCliente As String)
            Me.GetReciboCobroReimpresionAsync(CodCliente, Nothing)
        End Sub
        
        Public Overloads Sub GetReciboCobroReimpresionAsync(ByVal CodCliente As String, ByVal userState As Object)
            If (Me.GetReciboCobroReimpresionOperationCompleted Is Nothing) Then
                Me.GetReciboCobroReimpresionOperationCompleted = AddressOf Me.OnGetReciboCobroReimpresionOperationCompleted
            End If
            Me.InvokeAsync("GetReciboCobroReimpresion", New Object() {CodCliente}, Me.GetReciboCobroReimpresionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetReciboCobroReimpresionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetReciboCobroReimpresionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetReciboCobroReimpresionCompleted(Me, New GetReciboCobroReimpresionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The blocking call holds the calling thread until the reply arrives or the proxy's
        ''' Timeout elapses; the Async overloads below avoid that for UI callers.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetReciboCobroDetalleReimpresion", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetReciboCobroDetalleReimpresion(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' NDocumento, CodCaja and CodApertura are sent in that order, matching the parameter
            ' order the attribute metadata expects.
            Dim results() As Object = Me.Invoke("GetReciboCobroDetalleReimpresion", New Object() {NDocumento, CodCaja, CodApertura})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetReciboCobroDetalleReimpresionAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetReciboCobroDetalleReimpresionAsync(NDocumento, CodCaja, CodApertura, Nothing)
        End Sub
        
        Public Overloads Sub GetReciboCobroDetalleReimpresionAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.GetReciboCobroDetalleReimpresionOperationCompleted Is Nothing) Then
                Me.GetReciboCobroDetalleReimpresionOperationCompleted = AddressOf Me.OnGetReciboCobroDetalleReimpresionOperationCompleted
            End If
            Me.InvokeAsync("GetReciboCobroDetalleReimpresion", New Object() {NDocumento, CodCaja, CodApertura}, Me.GetReciboCobroDetalleReimpresionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The handler runs once per completed async call, whether it succeeded, failed or was
        ''' cancelled.
        ''' </summary>
        Private Sub OnGetReciboCobroDetalleReimpresionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetReciboCobroDetalleReimpresionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetReciboCobroDetalleReimpresionCompleted(Me, New GetReciboCobroDetalleReimpresionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This takes the same three arguments as GetReciboCobroDetalleReimpresion but is a
        ''' separate SOAP action, so each returns whatever its own service method builds.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetTablasReciboCobroByCodigoReimpresion", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasReciboCobroByCodigoReimpresion(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' Argument order must match GetTablasReciboCobroByCodigoReimpresion's parameter list
            ' exactly; the wrapped style writes each value under its parameter's element name.
            Dim results() As Object = Me.Invoke("GetTablasReciboCobroByCodigoReimpresion", New Object() {NDocumento, CodCaja, CodApertura})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetTablasReciboCobroByCodigoReimpresionAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetTablasReciboCobroByCodigoReimpresionAsync(NDocumento, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' The state-less overload above routes here with Nothing, so both overloads share this one
        ''' code path and the same cached delegate.
        ''' </summary>
        Public Overloads Sub GetTablasReciboCobroByCodigoReimpresionAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.GetTablasReciboCobroByCodigoReimpresionOperationCompleted Is Nothing) Then
                Me.GetTablasReciboCobroByCodigoReimpresionOperationCompleted = AddressOf Me.OnGetTablasReciboCobroByCodigoReimpresionOperationCompleted
            End If
            Me.InvokeAsync("GetTablasReciboCobroByCodigoReimpresion", New Object() {NDocumento, CodCaja, CodApertura}, Me.GetTablasReciboCobroByCodigoReimpresionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTablasReciboCobroByCodigoReimpresionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTablasReciboCobroByCodigoReimpresionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTablasReciboCobroByCodigoReimpresionCompleted(Me, New GetTablasReciboCobroByCodigoReimpresionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the same three keys as the re-print operations and returns a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetTablaVueltosSelectRow", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablaVueltosSelectRow(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' The call blocks, and it throws on fault just like the other DataSet operations;
            ' nothing here catches or converts the exception.
            Dim results() As Object = Me.Invoke("GetTablaVueltosSelectRow", New Object() {NDocumento, CodCaja, CodApertura})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetTablaVueltosSelectRowAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetTablaVueltosSelectRowAsync(NDocumento, CodCaja, CodApertura, Nothing)
        End Sub
        
        Public Overloads Sub GetTablaVueltosSelectRowAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.GetTablaVueltosSelectRowOperationCompleted Is Nothing) Then
                Me.GetTablaVueltosSelectRowOperationCompleted = AddressOf Me.OnGetTablaVueltosSelectRowOperationCompleted
            End If
            Me.InvokeAsync("GetTablaVueltosSelectRow", New Object() {NDocumento, CodCaja, CodApertura}, Me.GetTablaVueltosSelectRowOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The handler follows the same pattern as the others: nothing is raised when the event has
        ''' no subscriber.
        ''' </summary>
        Private Sub OnGetTablaVueltosSelectRowOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTablaVueltosSelectRowCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTablaVueltosSelectRowCompleted(Me, New GetTablaVueltosSelectRowCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a string for a single CodCaja.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetNextNumReintegro", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNextNumReintegro(ByVal CodCaja As String) As String
            Dim results() As Object = Me.Invoke("GetNextNumReintegro", New Object() {CodCaja})
            ' The cast to String does not convert formats. A nil reply gives Nothing, which
            ' callers should check before using the value.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetNextNumReintegroAsync(ByVal CodCaja As String)
            Me.GetNextNumReintegroAsync(CodCaja, Nothing)
        End Sub
        
        Public Overloads Sub GetNextNumReintegroAsync(ByVal CodCaja As String, ByVal userState As Object)
            If (Me.GetNextNumReintegroOperationCompleted Is Nothing) Then
                Me.GetNextNumReintegroOperationCompleted = AddressOf Me.OnGetNextNumReintegroOperationCompleted
            End If
            ' The request is queued, and control returns before the service answers. The result
            ' arrives only through GetNextNumReintegroCompleted.
            Me.InvokeAsync("GetNextNumReintegro", New Object() {CodCaja}, Me.GetNextNumReintegroOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetNextNumReintegroOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetNextNumReintegroCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNextNumReintegroCompleted(Me, New GetNextNumReintegroCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The attribute sets no RequestElementName, so the wrapper element on the wire takes this
        ''' method's name. Renaming the method therefore changes what the service receives, as well
        ''' as breaking the name lookup in Invoke and InvokeAsync.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetTablaReitegroByCodigo", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablaReitegroByCodigo(ByVal NDocumento As String, ByVal CodCaja As String) As System.Data.DataSet
            ' NDocumento and CodCaja are sent by position; the string name must stay identical to
            ' the method name above.
            Dim results() As Object = Me.Invoke("GetTablaReitegroByCodigo", New Object() {NDocumento, CodCaja})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetTablaReitegroByCodigoAsync(ByVal NDocumento As String, ByVal CodCaja As String)
            Me.GetTablaReitegroByCodigoAsync(NDocumento, CodCaja, Nothing)
        End Sub
        
        Public Overloads Sub GetTablaReitegroByCodigoAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal userState As Object)
            If (Me.GetTablaReitegroByCodigoOperationCompleted Is Nothing) Then
                Me.GetTablaReitegroByCodigoOperationCompleted = AddressOf Me.OnGetTablaReitegroByCodigoOperationCompleted
            End If
            Me.InvokeAsync("GetTablaReitegroByCodigo", New Object() {NDocumento, CodCaja}, Me.GetTablaReitegroByCodigoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTablaReitegroByCodigoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTablaReitegroByCodigoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTablaReitegroByCodigoCompleted(Me, New GetTablaReitegroByCodigoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends NDocumento and CodCaja and returns a DataSet whose tables are defined by the
        ''' service's reply schema.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetTablasNCreditoByCodigo", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasNCreditoByCodigo(ByVal NDocumento As String, ByVal CodCaja As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetTablasNCreditoByCodigo", New Object() {NDocumento, CodCaja})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetTablasNCreditoByCodigoAsync(ByVal NDocumento As String, ByVal CodCaja As String)
            Me.GetTablasNCreditoByCodigoAsync(NDocumento, CodCaja, Nothing)
        End Sub
        
        ''' <summary>
        ''' Calling this repeatedly with the same non-Nothing userState before earlier calls finish
        ''' makes the replies indistinguishable to the handler.
        ''' </summary>
        Public Overloads Sub GetTablasNCreditoByCodigoAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal userState As Object)
            If (Me.GetTablasNCreditoByCodigoOperationCompleted Is Nothing) Then
                Me.GetTablasNCreditoByCodigoOperationCompleted = AddressOf Me.OnGetTablasNCreditoByCodigoOperationCompleted
            End If
            Me.InvokeAsync("GetTablasNCreditoByCodigo", New Object() {NDocumento, CodCaja}, Me.GetTablasNCreditoByCodigoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTablasNCreditoByCodigoOperationCompleted(ByVal arg As Object)
            ' A missing subscriber silently swallows both the DataSet and any error.
            If (Not (Me.GetTablasNCreditoByCodigoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTablasNCreditoByCodigoCompleted(Me, New GetTablasNCreditoByCodigoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes NDocumento, CodCaja and CodApertura, in that order, like the re-print lookups, and
        ''' returns a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetTablasFacturasByCodigoNC", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasFacturasByCodigoNC(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' Positional array order must follow the parameter list. Any SOAP fault is thrown to
            ' the caller from this line.
            Dim results() As Object = Me.Invoke("GetTablasFacturasByCodigoNC", New Object() {NDocumento, CodCaja, CodApertura})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetTablasFacturasByCodigoNCAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetTablasFacturasByCodigoNCAsync(NDocumento, CodCaja, CodApertura, Nothing)
        End Sub
        
        Public Overloads Sub GetTablasFacturasByCodigoNCAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.GetTablasFacturasByCodigoNCOperationCompleted Is Nothing) Then
                Me.GetTablasFacturasByCodigoNCOperationCompleted = AddressOf Me.OnGetTablasFacturasByCodigoNCOperationCompleted
            End If
            Me.InvokeAsync("GetTablasFacturasByCodigoNC", New Object() {NDocumento, CodCaja, CodApertura}, Me.GetTablasFacturasByCodigoNCOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTablasFacturasByCodigoNCOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTablasFacturasByCodigoNCCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTablasFacturasByCodigoNCCompleted(Me, New GetTablasFacturasByCodigoNCCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one NFactura and returns a DataSet rather than a plain value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetCodCajaByFactura", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCodCajaByFactura(ByVal NFactura As String) As System.Data.DataSet
            ' Even though one key is sent, the result is a DataSet, so callers read the value they
            ' want out of the returned tables and must handle zero rows or a Nothing result
            ' themselves.
            Dim results() As Object = Me.Invoke("GetCodCajaByFactura", New Object() {NFactura})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetCodCajaByFacturaAsync(ByVal NFactura As String)
            Me.GetCodCajaByFacturaAsync(NFactura, Nothing)
        End Sub
        
        Public Overloads Sub GetCodCajaByFacturaAsync(ByVal NFactura As String, ByVal userState As Object)
            If (Me.GetCodCajaByFacturaOperationCompleted Is Nothing) Then
                Me.GetCodCajaByFacturaOperationCompleted = AddressOf Me.OnGetCodCajaByFacturaOperationCompleted
            End If
            ' Like every async path in this class, the request goes out with the
            ' AutorizationTokenValue header read at the moment of posting.
            Me.InvokeAsync("GetCodCajaByFactura", New Object() {NFactura}, Me.GetCodCajaByFacturaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCodCajaByFacturaOperationCompleted(ByVal arg As Object)
            ' The reply is raised only when GetCodCajaByFacturaCompleted has a handler; otherwise
            ' it is dropped.
            If (Not (Me.GetCodCajaByFacturaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCodCajaByFacturaCompleted(Me, New GetCodCajaByFacturaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
