' Client-side SOAP proxy methods for a set of remote cash-count and closing operations. Most
' operations send an opening code, a seller code, a shift number and a report-type string, and get
' back a DataSet. Each operation has a blocking Function built on Invoke, plus a pair of
' asynchronous overloads built on InvokeAsync, whose results come back through a per-operation
' callback that raises a typed Completed event. All calls share the state inherited from
' SoapHttpClientProtocol (Url, credentials, timeout) and the AutorizationTokenValue member, which
' every operation here sends as a SOAP header, so callers set it before making calls.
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
        ''' Starts a non-blocking call and returns at once. The result arrives later through
        ''' GetArqueoCaja_EgresosCompleted. userState is handed back unchanged in the event args, so
        ''' handlers can tell concurrent calls apart, and CancelAsync can use it to target this
        ''' call.
        ''' </summary>
        Public Overloads Sub GetArqueoCaja_EgresosAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String, ByVal userState As Object)
            ' The callback delegate is created on first use and then reused by later async calls
            ' of this operation, so only one delegate instance is ever built per proxy object.
            If (Me.GetArqueoCaja_EgresosOperationCompleted Is Nothing) Then
                Me.GetArqueoCaja_EgresosOperationCompleted = AddressOf Me.OnGetArqueoCaja_EgresosOperationCompleted
            End If
            ' InvokeAsync finds the SOAP metadata through the method name string, so the string
            ' must match the blocking Function of the same name exactly. The array must list the
            ' arguments in that Function's parameter order: opening code, seller code, shift
            ' number, report type.
            Me.InvokeAsync("GetArqueoCaja_Egresos", New Object() {CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte}, Me.GetArqueoCaja_EgresosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the async call finishes; InvokeAsync posts it through the synchronization
        ''' context that was current when the call started, such as a UI thread. It turns the
        ''' framework's generic completion data into this operation's own event args.
        ''' </summary>
        Private Sub OnGetArqueoCaja_EgresosOperationCompleted(ByVal arg As Object)
            ' The event's hidden backing delegate is Nothing when no handler is attached; in that
            ' case the completion is dropped silently, including any error it carries.
            If (Not (Me.GetArqueoCaja_EgresosCompletedEvent) Is Nothing) Then
                ' InvokeAsync always passes an InvokeCompletedEventArgs as the callback's
                ' argument, so this cast cannot fail on that path.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on as they are; Results holds
                ' the return value in slot 0 when the call succeeded.
                RaiseEvent GetArqueoCaja_EgresosCompleted(Me, New GetArqueoCaja_EgresosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' SoapHeaderAttribute names the class member whose value travels as a SOAP header.
        ''' SoapDocumentMethodAttribute fixes the SOAPAction URI and the request/response
        ''' namespaces, and selects literal, wrapped serialization, so parameter names become child
        ''' elements of one wrapper element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetArqueoCaja_Reintegros", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArqueoCaja_Reintegros(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String) As System.Data.DataSet
            ' Invoke blocks until the response arrives. It serializes the array against this
            ' method's signature, so the order of the elements must match the parameter list. A
            ' SOAP fault from the server surfaces here as an exception.
            Dim results() As Object = Me.Invoke("GetArqueoCaja_Reintegros", New Object() {CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte})
            ' Slot 0 of the results array is the return value. CType yields Nothing if the server
            ' returned no DataSet, so callers must handle a Nothing result.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Convenience overload that forwards with a Nothing userState. Without a distinguishing
        ''' state, two overlapping calls raise indistinguishable Completed events.
        ''' </summary>
        Public Overloads Sub GetArqueoCaja_ReintegrosAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String)
            Me.GetArqueoCaja_ReintegrosAsync(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-callback and InvokeAsync pattern as the other async operations, aimed at the
        ''' GetArqueoCaja_Reintegros endpoint.
        ''' </summary>
        Public Overloads Sub GetArqueoCaja_ReintegrosAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String, ByVal userState As Object)
            ' Binding the delegate only once keeps every pending reintegros call routed to the
            ' same completion method.
            If (Me.GetArqueoCaja_ReintegrosOperationCompleted Is Nothing) Then
                Me.GetArqueoCaja_ReintegrosOperationCompleted = AddressOf Me.OnGetArqueoCaja_ReintegrosOperationCompleted
            End If
            ' The operation name here must stay identical to the Function above, or InvokeAsync
            ' cannot find the attributes that describe the SOAP message.
            Me.InvokeAsync("GetArqueoCaja_Reintegros", New Object() {CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte}, Me.GetArqueoCaja_ReintegrosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for reintegros calls; the arg comes from InvokeAsync and carries the
        ''' outcome of exactly one request.
        ''' </summary>
        Private Sub OnGetArqueoCaja_ReintegrosOperationCompleted(ByVal arg As Object)
            ' Checking for subscribers avoids allocating event args when nothing listens; a missed
            ' error is lost rather than thrown.
            If (Not (Me.GetArqueoCaja_ReintegrosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetArqueoCaja_ReintegrosCompleted(Me, New GetArqueoCaja_ReintegrosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The header and namespace settings match the other report calls, so the same token and
        ''' endpoint apply to this operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetArqueoCaja_EgresosNC", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArqueoCaja_EgresosNC(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String) As System.Data.DataSet
            ' Blocking call; the shift number is sent as an xs:int element, and the three string
            ' arguments may be Nothing, in which case they are serialized per the wrapped literal
            ' rules.
            Dim results() As Object = Me.Invoke("GetArqueoCaja_EgresosNC", New Object() {CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards to the five-argument overload with no userState, which is enough when only one
        ''' call is pending at a time.
        ''' </summary>
        Public Overloads Sub GetArqueoCaja_EgresosNCAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String)
            Me.GetArqueoCaja_EgresosNCAsync(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the EgresosNC request without blocking. Completion is reported only through
        ''' GetArqueoCaja_EgresosNCCompleted, never by a return value.
        ''' </summary>
        Public Overloads Sub GetArqueoCaja_EgresosNCAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String, ByVal userState As Object)
            If (Me.GetArqueoCaja_EgresosNCOperationCompleted Is Nothing) Then
                Me.GetArqueoCaja_EgresosNCOperationCompleted = AddressOf Me.OnGetArqueoCaja_EgresosNCOperationCompleted
            End If
            ' The argument array is built fresh on each call, so later changes to the caller's
            ' variables do not affect the request already queued.
            Me.InvokeAsync("GetArqueoCaja_EgresosNC", New Object() {CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte}, Me.GetArqueoCaja_EgresosNCOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Translates the completion for EgresosNC into its typed event; it runs once per finished
        ''' or cancelled call.
        ''' </summary>
        Private Sub OnGetArqueoCaja_EgresosNCOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetArqueoCaja_EgresosNCCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetArqueoCaja_EgresosNCCompleted(Me, New GetArqueoCaja_EgresosNCCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the token header and the four report arguments to the advance-payments operation;
        ''' the wire format is identical to the other four-argument reports.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetArqueoCaja_AnticiposGenerados", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArqueoCaja_AnticiposGenerados(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String) As System.Data.DataSet
            ' Blocks the calling thread for the whole round trip, so on a UI thread the async
            ' overloads below avoid freezing the window.
            Dim results() As Object = Me.Invoke("GetArqueoCaja_AnticiposGenerados", New Object() {CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Short overload; it behaves like the long one with userState set to Nothing.
        ''' </summary>
        Public Overloads Sub GetArqueoCaja_AnticiposGeneradosAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String)
            Me.GetArqueoCaja_AnticiposGeneradosAsync(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily binds OnGetArqueoCaja_AnticiposGeneradosOperationCompleted and queues the
        ''' request; exceptions from the call itself appear later in the event's Error, not here.
        ''' </summary>
        Public Overloads Sub GetArqueoCaja_AnticiposGeneradosAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String, ByVal userState As Object)
            If (Me.GetArqueoCaja_AnticiposGeneradosOperationCompleted Is Nothing) Then
                Me.GetArqueoCaja_AnticiposGeneradosOperationCompleted = AddressOf Me.OnGetArqueoCaja_AnticiposGeneradosOperationCompleted
            End If
            ' If Cancelled is set on completion, the Results slot is not a usable DataSet;
            ' handlers check Error and Cancelled first.
            Me.InvokeAsync("GetArqueoCaja_AnticiposGenerados", New Object() {CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte}, Me.GetArqueoCaja_AnticiposGeneradosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for advance-payments calls; no work happens unless a listener is
        ''' attached.
        ''' </summary>
        Private Sub OnGetArqueoCaja_AnticiposGeneradosOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetArqueoCaja_AnticiposGeneradosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetArqueoCaja_AnticiposGeneradosCompleted(Me, New GetArqueoCaja_AnticiposGeneradosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cash-sale report request; besides the SOAPAction and operation name it shares the
        ''' four-argument message shape of the other reports.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetArqueoCaja_FacturaDeContado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArqueoCaja_FacturaDeContado(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String) As System.Data.DataSet
            ' The positional argument array mirrors this Function's signature, because Invoke maps
            ' elements to parameters by position, not by name.
            Dim results() As Object = Me.Invoke("GetArqueoCaja_FacturaDeContado", New Object() {CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState; use the long overload when several cash-sale reports
        ''' may be requested at once.
        ''' </summary>
        Public Overloads Sub GetArqueoCaja_FacturaDeContadoAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String)
            Me.GetArqueoCaja_FacturaDeContadoAsync(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte, Nothing)
        End Sub
        
        ''' <summary>
        ''' Each call queues its own request, and the completion delegate is shared by all of them.
        ''' </summary>
        Public Overloads Sub GetArqueoCaja_FacturaDeContadoAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String, ByVal userState As Object)
            If (Me.GetArqueoCaja_FacturaDeContadoOperationCompleted Is Nothing) Then
                Me.GetArqueoCaja_FacturaDeContadoOperationCompleted = AddressOf Me.OnGetArqueoCaja_FacturaDeContadoOperationCompleted
            End If
            Me.InvokeAsync("GetArqueoCaja_FacturaDeContado", New Object() {CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte}, Me.GetArqueoCaja_FacturaDeContadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetArqueoCaja_FacturaDeContadoCompleted with the raw completion data wrapped in
        ''' its specific args type.
        ''' </summary>
        Private Sub OnGetArqueoCaja_FacturaDeContadoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetArqueoCaja_FacturaDeContadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetArqueoCaja_FacturaDeContadoCompleted(Me, New GetArqueoCaja_FacturaDeContadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Credit-invoice report call; like the others it relies on the AutorizationTokenValue
        ''' header being present when the request is built.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetArqueoCaja_FacturaCredito", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArqueoCaja_FacturaCredito(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String) As System.Data.DataSet
            ' A network failure or SOAP fault throws out of this line, so nothing is returned and
            ' the caller sees the exception directly.
            Dim results() As Object = Me.Invoke("GetArqueoCaja_FacturaCredito", New Object() {CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' No-state variant; it delegates entirely to the overload below.
        ''' </summary>
        Public Overloads Sub GetArqueoCaja_FacturaCreditoAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String)
            Me.GetArqueoCaja_FacturaCreditoAsync(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte, Nothing)
        End Sub
        
        ''' <summary>
        ''' Queues the credit-invoice request; the callback field is assigned once and then reused.
        ''' </summary>
        Public Overloads Sub GetArqueoCaja_FacturaCreditoAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String, ByVal userState As Object)
            If (Me.GetArqueoCaja_FacturaCreditoOperationCompleted Is Nothing) Then
                Me.GetArqueoCaja_FacturaCreditoOperationCompleted = AddressOf Me.OnGetArqueoCaja_FacturaCreditoOperationCompleted
            End If
            Me.InvokeAsync("GetArqueoCaja_FacturaCredito", New Object() {CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte}, Me.GetArqueoCaja_FacturaCreditoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for credit-invoice calls; the cast and event raise mirror the other
        ''' operations.
        ''' </summary>
        Private Sub OnGetArqueoCaja_FacturaCreditoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetArqueoCaja_FacturaCreditoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetArqueoCaja_FacturaCreditoCompleted(Me, New GetArqueoCaja_FacturaCreditoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Totals request that sends the same four values as the report calls; only the SOAPAction
        ''' and operation name differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTotales_OM", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTotales_OM(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String) As System.Data.DataSet
            ' Returns whatever DataSet the service sends back; this code does not check which
            ' tables or columns it contains.
            Dim results() As Object = Me.Invoke("GetTotales_OM", New Object() {CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub GetTotales_OMAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String)
            Me.GetTotales_OMAsync(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async totals request; the outcome arrives through GetTotales_OMCompleted on the caller's
        ''' synchronization context.
        ''' </summary>
        Public Overloads Sub GetTotales_OMAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String, ByVal userState As Object)
            If (Me.GetTotales_OMOperationCompleted Is Nothing) Then
                Me.GetTotales_OMOperationCompleted = AddressOf Me.OnGetTotales_OMOperationCompleted
            End If
            Me.InvokeAsync("GetTotales_OM", New Object() {CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte}, Me.GetTotales_OMOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs after a totals call finishes; with no subscribers the result is discarded.
        ''' </summary>
        Private Sub OnGetTotales_OMOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTotales_OMCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTotales_OMCompleted(Me, New GetTotales_OMCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Vault-transfer report call, sent with the token header and the shared four-argument
        ''' message shape.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetArqueoCaja_PaseBoveda", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArqueoCaja_PaseBoveda(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String) As System.Data.DataSet
            ' Synchronous round trip; the DataSet comes back deserialized from the response body.
            Dim results() As Object = Me.Invoke("GetArqueoCaja_PaseBoveda", New Object() {CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Short overload that forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub GetArqueoCaja_PaseBovedaAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String)
            Me.GetArqueoCaja_PaseBovedaAsync(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the vault-transfer request asynchronously; a later call with the same name reuses
        ''' the callback bound on the first call.
        ''' </summary>
        Public Overloads Sub GetArqueoCaja_PaseBovedaAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String, ByVal userState As Object)
            If (Me.GetArqueoCaja_PaseBovedaOperationCompleted Is Nothing) Then
                Me.GetArqueoCaja_PaseBovedaOperationCompleted = AddressOf Me.OnGetArqueoCaja_PaseBovedaOperationCompleted
            End If
            Me.InvokeAsync("GetArqueoCaja_PaseBoveda", New Object() {CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte}, Me.GetArqueoCaja_PaseBovedaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Delivers the vault-transfer completion as a typed event, forwarding error and
        ''' cancellation flags unchanged.
        ''' </summary>
        Private Sub OnGetArqueoCaja_PaseBovedaOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetArqueoCaja_PaseBovedaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetArqueoCaja_PaseBovedaCompleted(Me, New GetArqueoCaja_PaseBovedaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Report call for the IGTF operation, with the same header, namespaces and four arguments
        ''' as the neighbouring reports.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetArqueoCaja_IGTF", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArqueoCaja_IGTF(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String) As System.Data.DataSet
            ' Blocking call; results(0) holds the deserialized return value, which the next line
            ' casts.
            Dim results() As Object = Me.Invoke("GetArqueoCaja_IGTF", New Object() {CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub GetArqueoCaja_IGTFAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String)
            Me.GetArqueoCaja_IGTFAsync(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte, Nothing)
        End Sub
        
        ''' <summary>
        ''' Queues the IGTF request and ties its completion to
        ''' OnGetArqueoCaja_IGTFOperationCompleted.
        ''' </summary>
        Public Overloads Sub GetArqueoCaja_IGTFAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String, ByVal userState As Object)
            If (Me.GetArqueoCaja_IGTFOperationCompleted Is Nothing) Then
                Me.GetArqueoCaja_IGTFOperationCompleted = AddressOf Me.OnGetArqueoCaja_IGTFOperationCompleted
            End If
            Me.InvokeAsync("GetArqueoCaja_IGTF", New Object() {CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte}, Me.GetArqueoCaja_IGTFOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds GetArqueoCaja_IGTFCompletedEventArgs from the finished call, but only when a
        ''' handler is subscribed.
        ''' </summary>
        Private Sub OnGetArqueoCaja_IGTFOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetArqueoCaja_IGTFCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetArqueoCaja_IGTFCompleted(Me, New GetArqueoCaja_IGTFCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the report calls, this operation takes only the opening code; the message wrapper
        ''' therefore has a single child element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetStructuraTablasCierre", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetStructuraTablasCierre(ByVal CodApertura As String) As System.Data.DataSet
            ' The argument array has one element, matching the single parameter of this Function;
            ' adding a parameter means updating both.
            Dim results() As Object = Me.Invoke("GetStructuraTablasCierre", New Object() {CodApertura})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub GetStructuraTablasCierreAsync(ByVal CodApertura As String)
            Me.GetStructuraTablasCierreAsync(CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the single-argument structure request; it follows the same lazy delegate
        ''' binding as the other operations.
        ''' </summary>
        Public Overloads Sub GetStructuraTablasCierreAsync(ByVal CodApertura As String, ByVal userState As Object)
            If (Me.GetStructuraTablasCierreOperationCompleted Is Nothing) Then
                Me.GetStructuraTablasCierreOperationCompleted = AddressOf Me.OnGetStructuraTablasCierreOperationCompleted
            End If
            ' Sends only CodApertura; the result appears in GetStructuraTablasCierreCompleted.
            Me.InvokeAsync("GetStructuraTablasCierre", New Object() {CodApertura}, Me.GetStructuraTablasCierreOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the structure request; it raises nothing if no listener is
        ''' attached.
        ''' </summary>
        Private Sub OnGetStructuraTablasCierreOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetStructuraTablasCierreCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetStructuraTablasCierreCompleted(Me, New GetStructuraTablasCierreCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This per-seller amounts operation takes three arguments and has no report-type
        ''' parameter, so its message shape differs from the four-argument reports.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetArqueoCaja_MontosporVendedor", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArqueoCaja_MontosporVendedor(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer) As System.Data.DataSet
            ' Three-element array in signature order: opening code, seller code, shift number.
            Dim results() As Object = Me.Invoke("GetArqueoCaja_MontosporVendedor", New Object() {CodApertura, CodigoVendedorPOS, NroTurno})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState, keeping the three-argument shape.
        ''' </summary>
        Public Overloads Sub GetArqueoCaja_MontosporVendedorAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer)
            Me.GetArqueoCaja_MontosporVendedorAsync(CodApertura, CodigoVendedorPOS, NroTurno, Nothing)
        End Sub
        
        ''' <summary>
        ''' The userState comes last, after the three operation arguments, so positional callers
        ''' must not mix it up with NroTurno.
        ''' </summary>
        Public Overloads Sub GetArqueoCaja_MontosporVendedorAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal userState As Object)
            If (Me.GetArqueoCaja_MontosporVendedorOperationCompleted Is Nothing) Then
                Me.GetArqueoCaja_MontosporVendedorOperationCompleted = AddressOf Me.OnGetArqueoCaja_MontosporVendedorOperationCompleted
            End If
            ' Queues the three-argument request; completion flows through the delegate bound just
            ' above.
            Me.InvokeAsync("GetArqueoCaja_MontosporVendedor", New Object() {CodApertura, CodigoVendedorPOS, NroTurno}, Me.GetArqueoCaja_MontosporVendedorOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the per-seller amounts completion in its own event args type.
        ''' </summary>
        Private Sub OnGetArqueoCaja_MontosporVendedorOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetArqueoCaja_MontosporVendedorCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetArqueoCaja_MontosporVendedorCompleted(Me, New GetArqueoCaja_MontosporVendedorCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The only operation here that sends data up instead of filtering by codes: the whole
        ''' DataSet travels in the request body.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/NORVALORCierreDeCaja_X", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function NORVALORCierreDeCaja_X(ByVal Datos As System.Data.DataSet) As String
            ' The DataSet is serialized into the SOAP request when Invoke runs; a large DataSet
            ' means a large request and a long blocking call.
            Dim results() As Object = Me.Invoke("NORVALORCierreDeCaja_X", New Object() {Datos})
            ' The reply is a string, not a DataSet; CType yields Nothing if the response element
            ' is empty of a value.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards the DataSet with a Nothing userState.
        ''' </summary>
        Public Overloads Sub NORVALORCierreDeCaja_XAsync(ByVal Datos As System.Data.DataSet)
            Me.NORVALORCierreDeCaja_XAsync(Datos, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async submission of the DataSet; the string reply reaches handlers through
        ''' NORVALORCierreDeCaja_XCompleted.
        ''' </summary>
        Public Overloads Sub NORVALORCierreDeCaja_XAsync(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            If (Me.NORVALORCierreDeCaja_XOperationCompleted Is Nothing) Then
                Me.NORVALORCierreDeCaja_XOperationCompleted = AddressOf Me.OnNORVALORCierreDeCaja_XOperationCompleted
            End If
            ' The DataSet reference is placed in the argument array. It is serialized when the
            ' queued request is sent, so changing it while the call is pending risks sending
            ' altered data.
            Me.InvokeAsync("NORVALORCierreDeCaja_X", New Object() {Datos}, Me.NORVALORCierreDeCaja_XOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for the DataSet submission; Results slot 0 carries the returned string.
        ''' </summary>
        Private Sub OnNORVALORCierreDeCaja_XOperationCompleted(ByVal arg As Object)
            If (Not (Me.NORVALORCierreDeCaja_XCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent NORVALORCierreDeCaja_XCompleted(Me, New NORVALORCierreDeCaja_XCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Closing-report query keyed by closing number, opening code, register code and seller
        ''' code, all sent as strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetCierre_X_Reporte", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCierre_X_Reporte(ByVal NCierre As String, ByVal CodApertura As String, ByVal CodCaja As String, ByVal CodigoVendedorPOS As String) As System.Data.DataSet
            ' Argument order here differs from the report calls: the closing number comes first
            ' and there is no shift number.
            Dim results() As Object = Me.Invoke("GetCierre_X_Reporte", New Object() {NCierre, CodApertura, CodCaja, CodigoVendedorPOS})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub GetCierre_X_ReporteAsync(ByVal NCierre As String, ByVal CodApertura As String, ByVal CodCaja As String, ByVal CodigoVendedorPOS As String)
            Me.GetCierre_X_ReporteAsync(NCierre, CodApertura, CodCaja, CodigoVendedorPOS, Nothing)
        End Sub
        
        ''' <summary>
        ''' Queues the closing-report request with its four string arguments and the caller's
        ''' userState.
        ''' </summary>
        Public Overloads Sub GetCierre_X_ReporteAsync(ByVal NCierre As String, ByVal CodApertura As String, ByVal CodCaja As String, ByVal CodigoVendedorPOS As String, ByVal userState As Object)
            If (Me.GetCierre_X_ReporteOperationCompleted Is Nothing) Then
                Me.GetCierre_X_ReporteOperationCompleted = AddressOf Me.OnGetCierre_X_ReporteOperationCompleted
            End If
            ' The array order must keep matching the Function's parameters: NCierre, CodApertura,
            ' CodCaja, CodigoVendedorPOS.
            Me.InvokeAsync("GetCierre_X_Reporte", New Object() {NCierre, CodApertura, CodCaja, CodigoVendedorPOS}, Me.GetCierre_X_ReporteOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Final completion handler; like every other one here it drops the completion when nobody
        ''' subscribes.
        ''' </summary>
        Private Sub OnGetCierre_X_ReporteOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCierre_X_ReporteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the finished call's data unchanged to subscribers of
                ' GetCierre_X_ReporteCompleted.
                RaiseEvent GetCierre_X_ReporteCompleted(Me, New GetCierre_X_ReporteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
