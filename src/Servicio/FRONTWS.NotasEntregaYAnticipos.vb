' Exposes a group of remote SOAP operations about delivery notes awaiting invoicing, customer
' advances, customer credit balances and quote headers as methods on a partial proxy class built
' on SoapHttpClientProtocol. Each operation comes as a blocking method, two async starter
' overloads and a private completion handler. The blocking method hands the parameters to Invoke
' and casts the first result. The async path stores a callback delegate in a per-operation field,
' starts InvokeAsync, and later turns the base-class completion args into the operation's typed
' event args. The AutorizationTokenValue member is sent as a SOAP header on every call and must be
' set before any call is made.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Servicio
    
    Partial Public Class FRONTWS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for the GetNotaDeEntregaPorFacturar async call. The base class
        ''' invokes it through the AsyncOperation it created when the call started, so the event is
        ''' raised on the caller's synchronization context, such as the UI thread of a forms
        ''' application.
        ''' </summary>
        Private Sub OnGetNotaDeEntregaPorFacturarOperationCompleted(ByVal arg As Object)
            ' GetNotaDeEntregaPorFacturarCompletedEvent is the delegate field that Visual Basic
            ' generates behind the event. When it is Nothing, nobody has subscribed, so the result
            ' and any error are dropped without notice.
            If (Not (Me.GetNotaDeEntregaPorFacturarCompletedEvent) Is Nothing) Then
                ' The base class passes its completion data as a plain Object. Casting it back to
                ' InvokeCompletedEventArgs gives access to Results, Error, Cancelled and
                ' UserState.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is the whole object array returned by the call, and the typed args class
                ' reads the return value from it. Error and Cancelled are passed along rather than
                ' thrown, so subscribers must check them before they read the result.
                RaiseEvent GetNotaDeEntregaPorFacturarCompleted(Me, New GetNotaDeEntregaPorFacturarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SoapHeader attribute names the AutorizationTokenValue member. Its current value is
        ''' serialized as a header into this request, so that member must be filled in before the
        ''' call. If the attribute is renamed without renaming the member, the header breaks.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetNotaDeEntregaPorFacturarDetalle", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNotaDeEntregaPorFacturarDetalle(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' Invoke finds the method's SOAP metadata by this string through reflection on the
            ' proxy class, so the string must stay equal to the .NET method name. The three
            ' arguments travel by position, in the same order as the parameters. The call blocks
            ' until the reply arrives, and a server fault comes back as a thrown exception.
            Dim results() As Object = Me.Invoke("GetNotaDeEntregaPorFacturarDetalle", New Object() {NDocumento, CodCaja, CodApertura})
            ' For a wrapped, literal response, element 0 holds the deserialized return value. Here
            ' it is a DataSet whose tables depend on the server.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as userState. With a null state, callers cannot
        ''' use CancelAsync or the event args to tell overlapping calls apart.
        ''' </summary>
        Public Overloads Sub GetNotaDeEntregaPorFacturarDetalleAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetNotaDeEntregaPorFacturarDetalleAsync(NDocumento, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async starter for the detail query. It returns at once, and the outcome arrives later
        ''' through GetNotaDeEntregaPorFacturarDetalleCompleted.
        ''' </summary>
        Public Overloads Sub GetNotaDeEntregaPorFacturarDetalleAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            ' The callback delegate is created lazily the first time it is needed and then reused
            ' for every later call on this proxy instance, so repeated calls allocate no new
            ' delegates.
            If (Me.GetNotaDeEntregaPorFacturarDetalleOperationCompleted Is Nothing) Then
                Me.GetNotaDeEntregaPorFacturarDetalleOperationCompleted = AddressOf Me.OnGetNotaDeEntregaPorFacturarDetalleOperationCompleted
            End If
            ' InvokeAsync captures the current synchronization context and queues the request.
            ' Later it calls the stored delegate with InvokeCompletedEventArgs that carry this
            ' same userState, which lets one handler match replies to requests.
            Me.InvokeAsync("GetNotaDeEntregaPorFacturarDetalle", New Object() {NDocumento, CodCaja, CodApertura}, Me.GetNotaDeEntregaPorFacturarDetalleOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the detail call's completion into its typed event. A subscriber must be attached
        ''' before the reply arrives, or the reply is lost.
        ''' </summary>
        Private Sub OnGetNotaDeEntregaPorFacturarDetalleOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetNotaDeEntregaPorFacturarDetalleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args receive the raw results array, so a cast error in reading the
                ' result would surface in the subscriber, not here.
                RaiseEvent GetNotaDeEntregaPorFacturarDetalleCompleted(Me, New GetNotaDeEntregaPorFacturarDetalleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same header and wrapped, literal binding as the other operations. The server action name
        ''' differs, and it must match the service's published operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTablasNotaDeEntregaPorFacturar", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasNotaDeEntregaPorFacturar(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' Takes the same three values (document number, register code, opening code) as the
            ' detail query, in the same order. Swapping CodCaja and CodApertura would send each
            ' value under the wrong element name.
            Dim results() As Object = Me.Invoke("GetTablasNotaDeEntregaPorFacturar", New Object() {NDocumento, CodCaja, CodApertura})
            ' Returns the server's DataSet as is. A DataSet can carry several tables, which suits
            ' a call that fetches related tables together.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' No-state overload. It forwards to the four-argument version with userState set to
        ''' Nothing.
        ''' </summary>
        Public Overloads Sub GetTablasNotaDeEntregaPorFacturarAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetTablasNotaDeEntregaPorFacturarAsync(NDocumento, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Follows the same lazy-delegate pattern as the other starters. The field is checked for
        ''' Nothing so that it is assigned only once.
        ''' </summary>
        Public Overloads Sub GetTablasNotaDeEntregaPorFacturarAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.GetTablasNotaDeEntregaPorFacturarOperationCompleted Is Nothing) Then
                Me.GetTablasNotaDeEntregaPorFacturarOperationCompleted = AddressOf Me.OnGetTablasNotaDeEntregaPorFacturarOperationCompleted
            End If
            Me.InvokeAsync("GetTablasNotaDeEntregaPorFacturar", New Object() {NDocumento, CodCaja, CodApertura}, Me.GetTablasNotaDeEntregaPorFacturarOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetTablasNotaDeEntregaPorFacturarCompleted when there is a subscriber. Otherwise
        ''' the completion is ignored.
        ''' </summary>
        Private Sub OnGetTablasNotaDeEntregaPorFacturarOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTablasNotaDeEntregaPorFacturarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTablasNotaDeEntregaPorFacturarCompleted(Me, New GetTablasNotaDeEntregaPorFacturarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no parameters, so the request body holds only the wrapper element for the
        ''' operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetNotaDeEntregaPorFacturarPeriodosAnteriores", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNotaDeEntregaPorFacturarPeriodosAnteriores() As Integer
            ' New Object(-1) {} builds an empty array, because in Visual Basic the bound is the
            ' upper index: -1 means zero elements, while 0 would mean one. The parameter count
            ' must match the method signature, which here is zero.
            Dim results() As Object = Me.Invoke("GetNotaDeEntregaPorFacturarPeriodosAnteriores", New Object(-1) {})
            ' The Integer return arrives boxed in element 0, and CType unboxes it. For example, a
            ' reply of 5 comes back as the value 5.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Starts the parameterless count query without a state object.
        ''' </summary>
        Public Overloads Sub GetNotaDeEntregaPorFacturarPeriodosAnterioresAsync()
            Me.GetNotaDeEntregaPorFacturarPeriodosAnterioresAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' The empty argument array matches the blocking version, so both paths send identical
        ''' requests.
        ''' </summary>
        Public Overloads Sub GetNotaDeEntregaPorFacturarPeriodosAnterioresAsync(ByVal userState As Object)
            If (Me.GetNotaDeEntregaPorFacturarPeriodosAnterioresOperationCompleted Is Nothing) Then
                Me.GetNotaDeEntregaPorFacturarPeriodosAnterioresOperationCompleted = AddressOf Me.OnGetNotaDeEntregaPorFacturarPeriodosAnterioresOperationCompleted
            End If
            ' The same empty array is created on each call. The delegate field set just above is
            ' passed as the completion callback.
            Me.InvokeAsync("GetNotaDeEntregaPorFacturarPeriodosAnteriores", New Object(-1) {}, Me.GetNotaDeEntregaPorFacturarPeriodosAnterioresOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the earlier-periods count. The Integer result stays inside
        ''' Results until the typed args read it.
        ''' </summary>
        Private Sub OnGetNotaDeEntregaPorFacturarPeriodosAnterioresOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetNotaDeEntregaPorFacturarPeriodosAnterioresCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNotaDeEntregaPorFacturarPeriodosAnterioresCompleted(Me, New GetNotaDeEntregaPorFacturarPeriodosAnterioresCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Another parameterless Integer operation. It differs from the previous one only in the
        ''' server action it targets.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetNotaDeEntregaPorFacturarPeriodosAnterioresRecordatorio", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNotaDeEntregaPorFacturarPeriodosAnterioresRecordatorio() As Integer
            ' Zero-length argument array, as the signature has no parameters.
            Dim results() As Object = Me.Invoke("GetNotaDeEntregaPorFacturarPeriodosAnterioresRecordatorio", New Object(-1) {})
            ' Unboxes the Integer reply from element 0.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Starts the reminder count query with a null user state.
        ''' </summary>
        Public Overloads Sub GetNotaDeEntregaPorFacturarPeriodosAnterioresRecordatorioAsync()
            Me.GetNotaDeEntregaPorFacturarPeriodosAnterioresRecordatorioAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Reuses the callback delegate once it exists. Otherwise it creates one bound to the
        ''' handler below.
        ''' </summary>
        Public Overloads Sub GetNotaDeEntregaPorFacturarPeriodosAnterioresRecordatorioAsync(ByVal userState As Object)
            If (Me.GetNotaDeEntregaPorFacturarPeriodosAnterioresRecordatorioOperationCompleted Is Nothing) Then
                Me.GetNotaDeEntregaPorFacturarPeriodosAnterioresRecordatorioOperationCompleted = AddressOf Me.OnGetNotaDeEntregaPorFacturarPeriodosAnterioresRecordatorioOperationCompleted
            End If
            Me.InvokeAsync("GetNotaDeEntregaPorFacturarPeriodosAnterioresRecordatorio", New Object(-1) {}, Me.GetNotaDeEntregaPorFacturarPeriodosAnterioresRecordatorioOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the reminder event with the base-class completion data converted into the
        ''' operation's own args type.
        ''' </summary>
        Private Sub OnGetNotaDeEntregaPorFacturarPeriodosAnterioresRecordatorioOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetNotaDeEntregaPorFacturarPeriodosAnterioresRecordatorioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNotaDeEntregaPorFacturarPeriodosAnterioresRecordatorioCompleted(Me, New GetNotaDeEntregaPorFacturarPeriodosAnterioresRecordatorioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless operation that returns a DataSet rather than a count, which suggests
        ''' report rows instead of a number.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetNotaDeEntregaPorFacturarPeriodosAnterioresReporte", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNotaDeEntregaPorFacturarPeriodosAnterioresReporte() As System.Data.DataSet
            ' Blocking call with an empty argument array. Server faults are thrown to the caller.
            Dim results() As Object = Me.Invoke("GetNotaDeEntregaPorFacturarPeriodosAnterioresReporte", New Object(-1) {})
            ' The DataSet is returned exactly as deserialized from the response.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' No-state entry point for the async report query.
        ''' </summary>
        Public Overloads Sub GetNotaDeEntregaPorFacturarPeriodosAnterioresReporteAsync()
            Me.GetNotaDeEntregaPorFacturarPeriodosAnterioresReporteAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' The async path matches the blocking method's request. Results come back through the
        ''' event, not a return value.
        ''' </summary>
        Public Overloads Sub GetNotaDeEntregaPorFacturarPeriodosAnterioresReporteAsync(ByVal userState As Object)
            If (Me.GetNotaDeEntregaPorFacturarPeriodosAnterioresReporteOperationCompleted Is Nothing) Then
                Me.GetNotaDeEntregaPorFacturarPeriodosAnterioresReporteOperationCompleted = AddressOf Me.OnGetNotaDeEntregaPorFacturarPeriodosAnterioresReporteOperationCompleted
            End If
            Me.InvokeAsync("GetNotaDeEntregaPorFacturarPeriodosAnterioresReporte", New Object(-1) {}, Me.GetNotaDeEntregaPorFacturarPeriodosAnterioresReporteOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion for the report query. Subscribers get the DataSet through the typed args.
        ''' </summary>
        Private Sub OnGetNotaDeEntregaPorFacturarPeriodosAnterioresReporteOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetNotaDeEntregaPorFacturarPeriodosAnterioresReporteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNotaDeEntregaPorFacturarPeriodosAnterioresReporteCompleted(Me, New GetNotaDeEntregaPorFacturarPeriodosAnterioresReporteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless operation that returns a String. Because it takes no inputs, the server
        ''' decides which records it affects.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnteriores", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnteriores() As String
            ' Sends an empty argument array. The call blocks until the server replies or faults.
            Dim results() As Object = Me.Invoke("UpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnteriores", New Object(-1) {})
            ' Casts element 0 to String. The proxy does not interpret the text in any way.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the update asynchronously with no user state.
        ''' </summary>
        Public Overloads Sub UpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnterioresAsync()
            Me.UpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnterioresAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily binds the update's completion delegate, then starts the call.
        ''' </summary>
        Public Overloads Sub UpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnterioresAsync(ByVal userState As Object)
            If (Me.UpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnterioresOperationCompleted Is Nothing) Then
                Me.UpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnterioresOperationCompleted = AddressOf Me.OnUpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnterioresOperationCompleted
            End If
            Me.InvokeAsync("UpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnteriores", New Object(-1) {}, Me.UpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnterioresOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the update-completed event when there is a subscriber. Otherwise the String reply
        ''' is discarded.
        ''' </summary>
        Private Sub OnUpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnterioresOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnterioresCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnterioresCompleted(Me, New UpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnterioresCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a single register code and returns a String. The value is produced on the server,
        ''' so two concurrent callers get whatever sequence the server hands out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetNextCorrelativoReciboAnticipoCliente", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNextCorrelativoReciboAnticipoCliente(ByVal CodCaja As String) As String
            ' A one-element argument array. The single value is serialized as the CodCaja element
            ' of the wrapped request.
            Dim results() As Object = Me.Invoke("GetNextCorrelativoReciboAnticipoCliente", New Object() {CodCaja})
            ' Returns the server's String reply without parsing it.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload for the next-correlative query that passes Nothing as state.
        ''' </summary>
        Public Overloads Sub GetNextCorrelativoReciboAnticipoClienteAsync(ByVal CodCaja As String)
            Me.GetNextCorrelativoReciboAnticipoClienteAsync(CodCaja, Nothing)
        End Sub
        
        ''' <summary>
        ''' Passing a distinct userState for each register lets the completion handler tell apart
        ''' concurrent requests for different registers.
        ''' </summary>
        Public Overloads Sub GetNextCorrelativoReciboAnticipoClienteAsync(ByVal CodCaja As String, ByVal userState As Object)
            If (Me.GetNextCorrelativoReciboAnticipoClienteOperationCompleted Is Nothing) Then
                Me.GetNextCorrelativoReciboAnticipoClienteOperationCompleted = AddressOf Me.OnGetNextCorrelativoReciboAnticipoClienteOperationCompleted
            End If
            Me.InvokeAsync("GetNextCorrelativoReciboAnticipoCliente", New Object() {CodCaja}, Me.GetNextCorrelativoReciboAnticipoClienteOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the completion for the correlative query into its typed event args.
        ''' </summary>
        Private Sub OnGetNextCorrelativoReciboAnticipoClienteOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetNextCorrelativoReciboAnticipoClienteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNextCorrelativoReciboAnticipoClienteCompleted(Me, New GetNextCorrelativoReciboAnticipoClienteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fetches receipt data for one advance, identified by document number, register and
        ''' opening. The parameter order matches the delivery-note queries.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetAnticipoClienteRecibo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAnticipoClienteRecibo(ByVal NumDoc As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' The three values go out by position under the names NumDoc, CodCaja and CodApertura.
            Dim results() As Object = Me.Invoke("GetAnticipoClienteRecibo", New Object() {NumDoc, CodCaja, CodApertura})
            ' DataSet reply, returned as deserialized.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards to the stateful overload with Nothing.
        ''' </summary>
        Public Overloads Sub GetAnticipoClienteReciboAsync(ByVal NumDoc As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetAnticipoClienteReciboAsync(NumDoc, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy delegate setup as every other starter, keyed to its own field.
        ''' </summary>
        Public Overloads Sub GetAnticipoClienteReciboAsync(ByVal NumDoc As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.GetAnticipoClienteReciboOperationCompleted Is Nothing) Then
                Me.GetAnticipoClienteReciboOperationCompleted = AddressOf Me.OnGetAnticipoClienteReciboOperationCompleted
            End If
            Me.InvokeAsync("GetAnticipoClienteRecibo", New Object() {NumDoc, CodCaja, CodApertura}, Me.GetAnticipoClienteReciboOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetAnticipoClienteReciboCompleted with the raw results array and the status
        ''' flags.
        ''' </summary>
        Private Sub OnGetAnticipoClienteReciboOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAnticipoClienteReciboCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAnticipoClienteReciboCompleted(Me, New GetAnticipoClienteReciboCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless variant of the receipt query, returning a DataSet without any document
        ''' filter.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetAnticipoClienteRecibo_ALL", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAnticipoClienteRecibo_ALL() As System.Data.DataSet
            ' Empty argument array, because the method declares no parameters.
            Dim results() As Object = Me.Invoke("GetAnticipoClienteRecibo_ALL", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Starts the unfiltered receipt query with no user state.
        ''' </summary>
        Public Overloads Sub GetAnticipoClienteRecibo_ALLAsync()
            Me.GetAnticipoClienteRecibo_ALLAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Uses its own completion field, so its callback never mixes with the filtered receipt
        ''' query's callback.
        ''' </summary>
        Public Overloads Sub GetAnticipoClienteRecibo_ALLAsync(ByVal userState As Object)
            If (Me.GetAnticipoClienteRecibo_ALLOperationCompleted Is Nothing) Then
                Me.GetAnticipoClienteRecibo_ALLOperationCompleted = AddressOf Me.OnGetAnticipoClienteRecibo_ALLOperationCompleted
            End If
            Me.InvokeAsync("GetAnticipoClienteRecibo_ALL", New Object(-1) {}, Me.GetAnticipoClienteRecibo_ALLOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion for the unfiltered receipt query.
        ''' </summary>
        Private Sub OnGetAnticipoClienteRecibo_ALLOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAnticipoClienteRecibo_ALLCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAnticipoClienteRecibo_ALLCompleted(Me, New GetAnticipoClienteRecibo_ALLCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The advance data is sent as a whole DataSet, which the SOAP serializer writes into the
        ''' request body as XML, together with a Boolean flag.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateAnticipoCliente", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateAnticipoCliente(ByVal DatosAnticipo As System.Data.DataSet, ByVal ContabilizarFecha As Boolean) As String
            ' The Boolean is boxed into the Object array, and the arguments keep their declared
            ' order: DataSet first, flag second.
            Dim results() As Object = Me.Invoke("CreateAnticipoCliente", New Object() {DatosAnticipo, ContabilizarFecha})
            ' Returns the server's String reply. The proxy does not check whether it reports
            ' success or failure.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Async create with no user state. Any error appears in the completed event's Error
        ''' property.
        ''' </summary>
        Public Overloads Sub CreateAnticipoClienteAsync(ByVal DatosAnticipo As System.Data.DataSet, ByVal ContabilizarFecha As Boolean)
            Me.CreateAnticipoClienteAsync(DatosAnticipo, ContabilizarFecha, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily wires the create-completion handler, then queues the request, which includes the
        ''' DataSet.
        ''' </summary>
        Public Overloads Sub CreateAnticipoClienteAsync(ByVal DatosAnticipo As System.Data.DataSet, ByVal ContabilizarFecha As Boolean, ByVal userState As Object)
            If (Me.CreateAnticipoClienteOperationCompleted Is Nothing) Then
                Me.CreateAnticipoClienteOperationCompleted = AddressOf Me.OnCreateAnticipoClienteOperationCompleted
            End If
            Me.InvokeAsync("CreateAnticipoCliente", New Object() {DatosAnticipo, ContabilizarFecha}, Me.CreateAnticipoClienteOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises CreateAnticipoClienteCompleted. The caller learns of a failure only by checking
        ''' Error in the args.
        ''' </summary>
        Private Sub OnCreateAnticipoClienteOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateAnticipoClienteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateAnticipoClienteCompleted(Me, New CreateAnticipoClienteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes one customer code and returns a DataSet with that customer's balance data.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetSaldoAFavorCliente", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSaldoAFavorCliente(ByVal CodCliente As String) As System.Data.DataSet
            ' One-element argument array holding CodCliente.
            Dim results() As Object = Me.Invoke("GetSaldoAFavorCliente", New Object() {CodCliente})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' No-state overload for the balance query.
        ''' </summary>
        Public Overloads Sub GetSaldoAFavorClienteAsync(ByVal CodCliente As String)
            Me.GetSaldoAFavorClienteAsync(CodCliente, Nothing)
        End Sub
        
        ''' <summary>
        ''' Sets up the balance completion delegate once per proxy instance, then starts the call.
        ''' </summary>
        Public Overloads Sub GetSaldoAFavorClienteAsync(ByVal CodCliente As String, ByVal userState As Object)
            If (Me.GetSaldoAFavorClienteOperationCompleted Is Nothing) Then
                Me.GetSaldoAFavorClienteOperationCompleted = AddressOf Me.OnGetSaldoAFavorClienteOperationCompleted
            End If
            Me.InvokeAsync("GetSaldoAFavorCliente", New Object() {CodCliente}, Me.GetSaldoAFavorClienteOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the balance query's completion to subscribers of its typed event.
        ''' </summary>
        Private Sub OnGetSaldoAFavorClienteOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSaldoAFavorClienteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSaldoAFavorClienteCompleted(Me, New GetSaldoAFavorClienteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Variant of the balance query that targets a different server action, with the same
        ''' single customer-code parameter.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetSaldoAFavorCliente_EstadoCuenta", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSaldoAFavorCliente_EstadoCuenta(ByVal CodCliente As String) As System.Data.DataSet
            ' The argument layout is identical to GetSaldoAFavorCliente. Only the action string
            ' differs, and it must equal this method's name for Invoke to find it.
            Dim results() As Object = Me.Invoke("GetSaldoAFavorCliente_EstadoCuenta", New Object() {CodCliente})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Starts the account-statement variant with no user state.
        ''' </summary>
        Public Overloads Sub GetSaldoAFavorCliente_EstadoCuentaAsync(ByVal CodCliente As String)
            Me.GetSaldoAFavorCliente_EstadoCuentaAsync(CodCliente, Nothing)
        End Sub
        
        ''' <summary>
        ''' Keeps its own delegate field, separate from the plain balance query.
        ''' </summary>
        Public Overloads Sub GetSaldoAFavorCliente_EstadoCuentaAsync(ByVal CodCliente As String, ByVal userState As Object)
            If (Me.GetSaldoAFavorCliente_EstadoCuentaOperationCompleted Is Nothing) Then
                Me.GetSaldoAFavorCliente_EstadoCuentaOperationCompleted = AddressOf Me.OnGetSaldoAFavorCliente_EstadoCuentaOperationCompleted
            End If
            Me.InvokeAsync("GetSaldoAFavorCliente_EstadoCuenta", New Object() {CodCliente}, Me.GetSaldoAFavorCliente_EstadoCuentaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the statement variant's completed event with the base-class results.
        ''' </summary>
        Private Sub OnGetSaldoAFavorCliente_EstadoCuentaOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSaldoAFavorCliente_EstadoCuentaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSaldoAFavorCliente_EstadoCuentaCompleted(Me, New GetSaldoAFavorCliente_EstadoCuentaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless query that returns a DataSet of quote headers.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetCotizacionesHDR", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCotizacionesHDR() As System.Data.DataSet
            ' Blocking call with an empty argument array.
            Dim results() As Object = Me.Invoke("GetCotizacionesHDR", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as the user state.
        ''' </summary>
        Public Overloads Sub GetCotizacionesHDRAsync()
            Me.GetCotizacionesHDRAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Binds OnGetCotizacionesHDROperationCompleted into the field the first time, then reuses
        ''' it on later calls.
        ''' </summary>
        Public Overloads Sub GetCotizacionesHDRAsync(ByVal userState As Object)
            If (Me.GetCotizacionesHDROperationCompleted Is Nothing) Then
                Me.GetCotizacionesHDROperationCompleted = AddressOf Me.OnGetCotizacionesHDROperationCompleted
            End If
            ' Queues the header query. The completion handler raises the quote-header event once
            ' the reply arrives.
            Me.InvokeAsync("GetCotizacionesHDR", New Object(-1) {}, Me.GetCotizacionesHDROperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
