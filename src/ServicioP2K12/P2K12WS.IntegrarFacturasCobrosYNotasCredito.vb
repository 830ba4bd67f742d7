' Sends invoice, payment and credit-note data to a remote SOAP service and reads its replies, with
' all transport work done by the SoapHttpClientProtocol base class. The service takes DataSets or
' key strings and replies with a string or a DataSet. Operations follow one pattern: a blocking
' function packs its arguments into an object array for Invoke and casts element 0 of the reply,
' and a pair of Async overloads hands the same array to InvokeAsync with a lazily cached callback
' that raises a matching Completed event. Operations share only the proxy instance (its base-class
' URL, credentials and timeout) and one cached callback field each. Callers of an Async form must
' attach the Completed handler before the reply arrives, because a reply with no handler is
' dropped, error included.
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
        ''' Blocking call that sends the four strings as one wrapped document/literal request under
        ''' the SOAP action in the attribute, then waits for the string reply; a transport failure
        ''' or server fault comes out as an exception from Invoke, not as a return value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateLogErrorIntegrador", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateLogErrorIntegrador(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal LogErrorIntegrador As String) As String
            ' Invoke looks the operation up by this method-name string, not by the SOAP action, so
            ' the string must equal the enclosing function's name. The array order must follow the
            ' parameter list: NumFactura is slot 0, CodCaja slot 1, CodApertura slot 2 and
            ' LogErrorIntegrador slot 3.
            Dim results() As Object = Me.Invoke("UpdateLogErrorIntegrador", New Object() {NumFactura, CodCaja, CodApertura, LogErrorIntegrador})
            ' The wrapped response puts the return value at index 0. CType gives Nothing when the
            ' service returns no value and throws InvalidCastException if the element deserialized
            ' to another type.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the request without a user state, so the reply can only be read through the
        ''' UpdateLogErrorIntegradorCompleted event.
        ''' </summary>
        Public Overloads Sub UpdateLogErrorIntegradorAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal LogErrorIntegrador As String)
            ' Passing Nothing makes the event's UserState Nothing, so a handler cannot tell apart
            ' several calls started through this overload.
            Me.UpdateLogErrorIntegradorAsync(NumFactura, CodCaja, CodApertura, LogErrorIntegrador, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns once the request is queued. userState comes back unchanged in the Completed
        ''' event and identifies the call for CancelAsync, so a non-null state object must not be
        ''' reused while a call carrying it is still pending; the base class rejects such a
        ''' duplicate.
        ''' </summary>
        Public Overloads Sub UpdateLogErrorIntegradorAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal LogErrorIntegrador As String, ByVal userState As Object)
            ' The callback delegate is built on first use and kept in a field, so later async
            ' calls on the same proxy reuse it instead of allocating a new one.
            If (Me.UpdateLogErrorIntegradorOperationCompleted Is Nothing) Then
                Me.UpdateLogErrorIntegradorOperationCompleted = AddressOf Me.OnUpdateLogErrorIntegradorOperationCompleted
            End If
            ' InvokeAsync captures the caller's synchronization context, so the callback later
            ' runs on that context (for example the UI thread of a forms application) rather than
            ' on a network thread.
            Me.InvokeAsync("UpdateLogErrorIntegrador", New Object() {NumFactura, CodCaja, CodApertura, LogErrorIntegrador}, Me.UpdateLogErrorIntegradorOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the framework's completion object into the operation-specific event arguments; it
        ''' is reached only through the cached delegate passed to InvokeAsync above.
        ''' </summary>
        Private Sub OnUpdateLogErrorIntegradorOperationCompleted(ByVal arg As Object)
            ' UpdateLogErrorIntegradorCompletedEvent is the hidden backing delegate of the event;
            ' when no handler is attached, the result, any error and the cancelled flag are all
            ' discarded silently.
            If (Not (Me.UpdateLogErrorIntegradorCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands this callback an InvokeCompletedEventArgs, and the cast relies
                ' on that.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are forwarded unchanged, so an
                ' asynchronous failure reaches the handler through Error instead of being thrown.
                RaiseEvent UpdateLogErrorIntegradorCompleted(Me, New UpdateLogErrorIntegradorCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends three DataSets, each serialized with its schema into the request body, and waits
        ''' for the string reply; bigger DataSets mean a bigger message and a longer block, bounded
        ''' by the proxy's Timeout.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitIntegrarFactura2K12", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitIntegrarFactura2K12(ByVal DatosFactura As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet) As String
            ' The order DatosFactura, DatosCliente, DatosConfiguracion mirrors the parameter list.
            ' Swapping two DataSets here would still compile but would send each one under the
            ' wrong element.
            Dim results() As Object = Me.Invoke("ProfitIntegrarFactura2K12", New Object() {DatosFactura, DatosCliente, DatosConfiguracion})
            ' Only index 0 is unwrapped; what the returned string means is up to the service.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Non-blocking form without a user state; the reply arrives through
        ''' ProfitIntegrarFactura2K12Completed.
        ''' </summary>
        Public Overloads Sub ProfitIntegrarFactura2K12Async(ByVal DatosFactura As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet)
            Me.ProfitIntegrarFactura2K12Async(DatosFactura, DatosCliente, DatosConfiguracion, Nothing)
        End Sub
        
        ''' <summary>
        ''' The array holds references to the caller's DataSets, so callers should leave them
        ''' unchanged until the Completed event fires.
        ''' </summary>
        Public Overloads Sub ProfitIntegrarFactura2K12Async(ByVal DatosFactura As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet, ByVal userState As Object)
            ' Lazy one-time creation of the callback, as in the other Async overloads.
            If (Me.ProfitIntegrarFactura2K12OperationCompleted Is Nothing) Then
                Me.ProfitIntegrarFactura2K12OperationCompleted = AddressOf Me.OnProfitIntegrarFactura2K12OperationCompleted
            End If
            ' The operation-name string must match the blocking function's name, because
            ' InvokeAsync resolves the operation the same way Invoke does.
            Me.InvokeAsync("ProfitIntegrarFactura2K12", New Object() {DatosFactura, DatosCliente, DatosConfiguracion}, Me.ProfitIntegrarFactura2K12OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds ProfitIntegrarFactura2K12CompletedEventArgs from the raw completion object.
        ''' </summary>
        Private Sub OnProfitIntegrarFactura2K12OperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the string reply of this integration call is lost.
            If (Not (Me.ProfitIntegrarFactura2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled is true only if the call was cancelled through CancelAsync with the
                ' same userState before it finished.
                RaiseEvent ProfitIntegrarFactura2K12Completed(Me, New ProfitIntegrarFactura2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Query with no arguments that returns a DataSet; the request body holds only the
        ''' operation's wrapper element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTablaCobrosHDRConsolidadoProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablaCobrosHDRConsolidadoProfit() As System.Data.DataSet
            ' New Object(-1) {} has upper bound -1, so it holds zero elements, which tells Invoke
            ' the operation takes no parameters.
            Dim results() As Object = Me.Invoke("GetTablaCobrosHDRConsolidadoProfit", New Object(-1) {})
            ' If the reply carries no DataSet, the result is Nothing, so callers should check it
            ' before reading Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Starts the argument-less query without blocking and without a user state.
        ''' </summary>
        Public Overloads Sub GetTablaCobrosHDRConsolidadoProfitAsync()
            Me.GetTablaCobrosHDRConsolidadoProfitAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Same flow as the other Async overloads, with an empty argument array.
        ''' </summary>
        Public Overloads Sub GetTablaCobrosHDRConsolidadoProfitAsync(ByVal userState As Object)
            If (Me.GetTablaCobrosHDRConsolidadoProfitOperationCompleted Is Nothing) Then
                Me.GetTablaCobrosHDRConsolidadoProfitOperationCompleted = AddressOf Me.OnGetTablaCobrosHDRConsolidadoProfitOperationCompleted
            End If
            ' The empty array must match the empty parameter list of the blocking function of the
            ' same name.
            Me.InvokeAsync("GetTablaCobrosHDRConsolidadoProfit", New Object(-1) {}, Me.GetTablaCobrosHDRConsolidadoProfitOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetTablaCobrosHDRConsolidadoProfitCompleted with the DataSet wrapped in Results.
        ''' </summary>
        Private Sub OnGetTablaCobrosHDRConsolidadoProfitOperationCompleted(ByVal arg As Object)
            ' The event is raised only when a handler is attached.
            If (Not (Me.GetTablaCobrosHDRConsolidadoProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTablaCobrosHDRConsolidadoProfitCompleted(Me, New GetTablaCobrosHDRConsolidadoProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the document number together with the CodCaja and CodApertura pair and returns the
        ''' DataSet the service builds for that combination.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTablaCobrosByCodigoConsolidadoProfit2K12", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablaCobrosByCodigoConsolidadoProfit2K12(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' Slots 0 to 2 hold NDocumento, CodCaja and CodApertura, in parameter order.
            Dim results() As Object = Me.Invoke("GetTablaCobrosByCodigoConsolidadoProfit2K12", New Object() {NDocumento, CodCaja, CodApertura})
            ' Same cast as the other DataSet queries: Nothing when the service returns no DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Overload without user state, for when only one lookup is in flight at a time.
        ''' </summary>
        Public Overloads Sub GetTablaCobrosByCodigoConsolidadoProfit2K12Async(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetTablaCobrosByCodigoConsolidadoProfit2K12Async(NDocumento, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Several lookups can run at once if each has its own userState, which the handler then
        ''' uses to match each reply to its request.
        ''' </summary>
        Public Overloads Sub GetTablaCobrosByCodigoConsolidadoProfit2K12Async(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            ' Callback field initialised on first use only.
            If (Me.GetTablaCobrosByCodigoConsolidadoProfit2K12OperationCompleted Is Nothing) Then
                Me.GetTablaCobrosByCodigoConsolidadoProfit2K12OperationCompleted = AddressOf Me.OnGetTablaCobrosByCodigoConsolidadoProfit2K12OperationCompleted
            End If
            Me.InvokeAsync("GetTablaCobrosByCodigoConsolidadoProfit2K12", New Object() {NDocumento, CodCaja, CodApertura}, Me.GetTablaCobrosByCodigoConsolidadoProfit2K12OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the completion data for GetTablaCobrosByCodigoConsolidadoProfit2K12Completed.
        ''' </summary>
        Private Sub OnGetTablaCobrosByCodigoConsolidadoProfit2K12OperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTablaCobrosByCodigoConsolidadoProfit2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet, when present, sits in Results at index 0, as in the blocking form.
                RaiseEvent GetTablaCobrosByCodigoConsolidadoProfit2K12Completed(Me, New GetTablaCobrosByCodigoConsolidadoProfit2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Looks up by NroCobro plus the caja and apertura codes and returns a DataSet; the
        ''' argument shape matches the lookup above, but the operation name differs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTablasReciboCobroByNroCobroConsolidado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasReciboCobroByNroCobroConsolidado(ByVal NroCobro As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' Array order NroCobro, CodCaja, CodApertura follows the signature.
            Dim results() As Object = Me.Invoke("GetTablasReciboCobroByNroCobroConsolidado", New Object() {NroCobro, CodCaja, CodApertura})
            ' The reply is cast to DataSet; an unexpected type raises InvalidCastException here.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Starts the lookup with Nothing as user state.
        ''' </summary>
        Public Overloads Sub GetTablasReciboCobroByNroCobroConsolidadoAsync(ByVal NroCobro As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetTablasReciboCobroByNroCobroConsolidadoAsync(NroCobro, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Queues the request and returns; the DataSet is delivered later through
        ''' GetTablasReciboCobroByNroCobroConsolidadoCompleted.
        ''' </summary>
        Public Overloads Sub GetTablasReciboCobroByNroCobroConsolidadoAsync(ByVal NroCobro As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            ' The delegate is created once and then cached in its field.
            If (Me.GetTablasReciboCobroByNroCobroConsolidadoOperationCompleted Is Nothing) Then
                Me.GetTablasReciboCobroByNroCobroConsolidadoOperationCompleted = AddressOf Me.OnGetTablasReciboCobroByNroCobroConsolidadoOperationCompleted
            End If
            Me.InvokeAsync("GetTablasReciboCobroByNroCobroConsolidado", New Object() {NroCobro, CodCaja, CodApertura}, Me.GetTablasReciboCobroByNroCobroConsolidadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the completion of GetTablasReciboCobroByNroCobroConsolidado to its event.
        ''' </summary>
        Private Sub OnGetTablasReciboCobroByNroCobroConsolidadoOperationCompleted(ByVal arg As Object)
            ' Replies with no subscriber are dropped.
            If (Not (Me.GetTablasReciboCobroByNroCobroConsolidadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTablasReciboCobroByNroCobroConsolidadoCompleted(Me, New GetTablasReciboCobroByNroCobroConsolidadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the payment number, caja and apertura codes and NumDocERP in one request and
        ''' returns the service's string reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateCobroEnviadoASAPConsolidadoProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateCobroEnviadoASAPConsolidadoProfit(ByVal NumCobro As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String) As String
            ' NumDocERP is the fourth slot; putting it before CodApertura would send values under
            ' mismatched elements.
            Dim results() As Object = Me.Invoke("UpdateCobroEnviadoASAPConsolidadoProfit", New Object() {NumCobro, CodCaja, CodApertura, NumDocERP})
            ' The reply string is returned as is; this method neither checks nor parses it.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Overload without user state.
        ''' </summary>
        Public Overloads Sub UpdateCobroEnviadoASAPConsolidadoProfitAsync(ByVal NumCobro As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String)
            Me.UpdateCobroEnviadoASAPConsolidadoProfitAsync(NumCobro, CodCaja, CodApertura, NumDocERP, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same queuing as the other Async overloads; the string reply is delivered through
        ''' UpdateCobroEnviadoASAPConsolidadoProfitCompleted.
        ''' </summary>
        Public Overloads Sub UpdateCobroEnviadoASAPConsolidadoProfitAsync(ByVal NumCobro As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String, ByVal userState As Object)
            ' One delegate per proxy, created on first use.
            If (Me.UpdateCobroEnviadoASAPConsolidadoProfitOperationCompleted Is Nothing) Then
                Me.UpdateCobroEnviadoASAPConsolidadoProfitOperationCompleted = AddressOf Me.OnUpdateCobroEnviadoASAPConsolidadoProfitOperationCompleted
            End If
            Me.InvokeAsync("UpdateCobroEnviadoASAPConsolidadoProfit", New Object() {NumCobro, CodCaja, CodApertura, NumDocERP}, Me.UpdateCobroEnviadoASAPConsolidadoProfitOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds the typed event arguments for UpdateCobroEnviadoASAPConsolidadoProfit.
        ''' </summary>
        Private Sub OnUpdateCobroEnviadoASAPConsolidadoProfitOperationCompleted(ByVal arg As Object)
            ' With no handler, a failure of this update goes unreported.
            If (Not (Me.UpdateCobroEnviadoASAPConsolidadoProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateCobroEnviadoASAPConsolidadoProfitCompleted(Me, New UpdateCobroEnviadoASAPConsolidadoProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends only NCobro and the log text, with no caja or apertura values, unlike
        ''' UpdateLogErrorIntegrador, which also sends CodCaja and CodApertura.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateLogErrorIntegradorCobro", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateLogErrorIntegradorCobro(ByVal NCobro As String, ByVal LogErrorIntegrador As String) As String
            ' Two-element array: NCobro at slot 0 and LogErrorIntegrador at slot 1.
            Dim results() As Object = Me.Invoke("UpdateLogErrorIntegradorCobro", New Object() {NCobro, LogErrorIntegrador})
            ' Returns the string at index 0 of the reply.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Fire-and-forget form unless a handler is attached to
        ''' UpdateLogErrorIntegradorCobroCompleted.
        ''' </summary>
        Public Overloads Sub UpdateLogErrorIntegradorCobroAsync(ByVal NCobro As String, ByVal LogErrorIntegrador As String)
            Me.UpdateLogErrorIntegradorCobroAsync(NCobro, LogErrorIntegrador, Nothing)
        End Sub
        
        ''' <summary>
        ''' The userState overload lets a caller match each reply to its NCobro when several log
        ''' updates run at once.
        ''' </summary>
        Public Overloads Sub UpdateLogErrorIntegradorCobroAsync(ByVal NCobro As String, ByVal LogErrorIntegrador As String, ByVal userState As Object)
            ' Delegate cached after the first call.
            If (Me.UpdateLogErrorIntegradorCobroOperationCompleted Is Nothing) Then
                Me.UpdateLogErrorIntegradorCobroOperationCompleted = AddressOf Me.OnUpdateLogErrorIntegradorCobroOperationCompleted
            End If
            Me.InvokeAsync("UpdateLogErrorIntegradorCobro", New Object() {NCobro, LogErrorIntegrador}, Me.UpdateLogErrorIntegradorCobroOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Relays the completion of UpdateLogErrorIntegradorCobro.
        ''' </summary>
        Private Sub OnUpdateLogErrorIntegradorCobroOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateLogErrorIntegradorCobroCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error carries any fault, so the handler should check it before trusting the
                ' reply.
                RaiseEvent UpdateLogErrorIntegradorCobroCompleted(Me, New UpdateLogErrorIntegradorCobroCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The largest request in this group: five DataSets (payment, invoice, receipts, client,
        ''' configuration) serialized into one message; the call blocks until the string reply
        ''' arrives or the proxy's Timeout expires.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitIntegrarCobro2K12", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitIntegrarCobro2K12(ByVal DatosCobro As System.Data.DataSet, ByVal DatosFactura As System.Data.DataSet, ByVal DatosRecibos As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet) As String
            ' The five slots must keep the signature order DatosCobro, DatosFactura, DatosRecibos,
            ' DatosCliente, DatosConfiguracion.
            Dim results() As Object = Me.Invoke("ProfitIntegrarCobro2K12", New Object() {DatosCobro, DatosFactura, DatosRecibos, DatosCliente, DatosConfiguracion})
            ' Only the first result is used; the string's meaning is defined by the service.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the five-DataSet request without blocking or user state.
        ''' </summary>
        Public Overloads Sub ProfitIntegrarCobro2K12Async(ByVal DatosCobro As System.Data.DataSet, ByVal DatosFactura As System.Data.DataSet, ByVal DatosRecibos As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet)
            Me.ProfitIntegrarCobro2K12Async(DatosCobro, DatosFactura, DatosRecibos, DatosCliente, DatosConfiguracion, Nothing)
        End Sub
        
        ''' <summary>
        ''' The array keeps the caller's five DataSet references, so they should stay unchanged
        ''' until ProfitIntegrarCobro2K12Completed fires.
        ''' </summary>
        Public Overloads Sub ProfitIntegrarCobro2K12Async(ByVal DatosCobro As System.Data.DataSet, ByVal DatosFactura As System.Data.DataSet, ByVal DatosRecibos As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet, ByVal userState As Object)
            ' Lazy creation of the callback, the same as for every other operation here.
            If (Me.ProfitIntegrarCobro2K12OperationCompleted Is Nothing) Then
                Me.ProfitIntegrarCobro2K12OperationCompleted = AddressOf Me.OnProfitIntegrarCobro2K12OperationCompleted
            End If
            Me.InvokeAsync("ProfitIntegrarCobro2K12", New Object() {DatosCobro, DatosFactura, DatosRecibos, DatosCliente, DatosConfiguracion}, Me.ProfitIntegrarCobro2K12OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the completion of ProfitIntegrarCobro2K12 into its typed event.
        ''' </summary>
        Private Sub OnProfitIntegrarCobro2K12OperationCompleted(ByVal arg As Object)
            ' Dropped silently when no handler is attached.
            If (Not (Me.ProfitIntegrarCobro2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitIntegrarCobro2K12Completed(Me, New ProfitIntegrarCobro2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Argument-less query returning a DataSet, the credit-note counterpart of
        ''' GetTablaCobrosHDRConsolidadoProfit.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetNCHDRConsolidadoProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNCHDRConsolidadoProfit() As System.Data.DataSet
            ' Empty array for a parameterless operation.
            Dim results() As Object = Me.Invoke("GetNCHDRConsolidadoProfit", New Object(-1) {})
            ' Nothing when the service sends no DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Starts the query without a user state.
        ''' </summary>
        Public Overloads Sub GetNCHDRConsolidadoProfitAsync()
            Me.GetNCHDRConsolidadoProfitAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Queues GetNCHDRConsolidadoProfit; the DataSet arrives through its Completed event.
        ''' </summary>
        Public Overloads Sub GetNCHDRConsolidadoProfitAsync(ByVal userState As Object)
            ' Delegate built once and then reused.
            If (Me.GetNCHDRConsolidadoProfitOperationCompleted Is Nothing) Then
                Me.GetNCHDRConsolidadoProfitOperationCompleted = AddressOf Me.OnGetNCHDRConsolidadoProfitOperationCompleted
            End If
            Me.InvokeAsync("GetNCHDRConsolidadoProfit", New Object(-1) {}, Me.GetNCHDRConsolidadoProfitOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the completion of GetNCHDRConsolidadoProfit.
        ''' </summary>
        Private Sub OnGetNCHDRConsolidadoProfitOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetNCHDRConsolidadoProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNCHDRConsolidadoProfitCompleted(Me, New GetNCHDRConsolidadoProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A separate operation from GetNCHDRConsolidadoProfit with its own SOAP action, not a flag
        ''' on it; both take no arguments, and the choice of method alone picks which one the
        ''' service runs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetNCHDRConsolidadoProfitFiscal", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNCHDRConsolidadoProfitFiscal() As System.Data.DataSet
            ' The operation-name string includes the Fiscal suffix, so it matches this function
            ' and not the one above.
            Dim results() As Object = Me.Invoke("GetNCHDRConsolidadoProfitFiscal", New Object(-1) {})
            ' Cast to DataSet as in the other queries.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Overload without user state.
        ''' </summary>
        Public Overloads Sub GetNCHDRConsolidadoProfitFiscalAsync()
            Me.GetNCHDRConsolidadoProfitFiscalAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Same async flow as the non-Fiscal query, with a separate cached delegate field.
        ''' </summary>
        Public Overloads Sub GetNCHDRConsolidadoProfitFiscalAsync(ByVal userState As Object)
            ' Each operation keeps its own callback field, so this one is independent of
            ' GetNCHDRConsolidadoProfitOperationCompleted.
            If (Me.GetNCHDRConsolidadoProfitFiscalOperationCompleted Is Nothing) Then
                Me.GetNCHDRConsolidadoProfitFiscalOperationCompleted = AddressOf Me.OnGetNCHDRConsolidadoProfitFiscalOperationCompleted
            End If
            Me.InvokeAsync("GetNCHDRConsolidadoProfitFiscal", New Object(-1) {}, Me.GetNCHDRConsolidadoProfitFiscalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetNCHDRConsolidadoProfitFiscalCompleted from the raw completion object.
        ''' </summary>
        Private Sub OnGetNCHDRConsolidadoProfitFiscalOperationCompleted(ByVal arg As Object)
            ' No handler means the result is lost.
            If (Not (Me.GetNCHDRConsolidadoProfitFiscalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNCHDRConsolidadoProfitFiscalCompleted(Me, New GetNCHDRConsolidadoProfitFiscalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Credit-note lookup with the same three-string key shape as
        ''' GetTablaCobrosByCodigoConsolidadoProfit2K12; returns a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTablasNCreditoByCodigoConsolidadoProfit2K12", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasNCreditoByCodigoConsolidadoProfit2K12(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' NDocumento, CodCaja, CodApertura in signature order.
            Dim results() As Object = Me.Invoke("GetTablasNCreditoByCodigoConsolidadoProfit2K12", New Object() {NDocumento, CodCaja, CodApertura})
            ' Nothing if the service returns no DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Overload without user state.
        ''' </summary>
        Public Overloads Sub GetTablasNCreditoByCodigoConsolidadoProfit2K12Async(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetTablasNCreditoByCodigoConsolidadoProfit2K12Async(NDocumento, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Use a distinct userState for each lookup when several credit notes are requested at
        ''' once.
        ''' </summary>
        Public Overloads Sub GetTablasNCreditoByCodigoConsolidadoProfit2K12Async(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            ' Callback cached on first use.
            If (Me.GetTablasNCreditoByCodigoConsolidadoProfit2K12OperationCompleted Is Nothing) Then
                Me.GetTablasNCreditoByCodigoConsolidadoProfit2K12OperationCompleted = AddressOf Me.OnGetTablasNCreditoByCodigoConsolidadoProfit2K12OperationCompleted
            End If
            Me.InvokeAsync("GetTablasNCreditoByCodigoConsolidadoProfit2K12", New Object() {NDocumento, CodCaja, CodApertura}, Me.GetTablasNCreditoByCodigoConsolidadoProfit2K12OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Relays the completion of GetTablasNCreditoByCodigoConsolidadoProfit2K12.
        ''' </summary>
        Private Sub OnGetTablasNCreditoByCodigoConsolidadoProfit2K12OperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTablasNCreditoByCodigoConsolidadoProfit2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the DataSet at index 0; Error is set instead when the call failed.
                RaiseEvent GetTablasNCreditoByCodigoConsolidadoProfit2K12Completed(Me, New GetTablasNCreditoByCodigoConsolidadoProfit2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the note number, caja and apertura codes and NumDocERP and returns the service's
        ''' string; the argument shape matches UpdateCobroEnviadoASAPConsolidadoProfit, but the
        ''' operation name differs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateNCEnviadoASAPConsolidadoProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateNCEnviadoASAPConsolidadoProfit(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String) As String
            ' NumNota at slot 0 and NumDocERP at slot 3, following the signature.
            Dim results() As Object = Me.Invoke("UpdateNCEnviadoASAPConsolidadoProfit", New Object() {NumNota, CodCaja, CodApertura, NumDocERP})
            ' The string reply is returned without interpretation.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the update without a user state.
        ''' </summary>
        Public Overloads Sub UpdateNCEnviadoASAPConsolidadoProfitAsync(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String)
            Me.UpdateNCEnviadoASAPConsolidadoProfitAsync(NumNota, CodCaja, CodApertura, NumDocERP, Nothing)
        End Sub
        
        ''' <summary>
        ''' Queues the update; the reply comes through
        ''' UpdateNCEnviadoASAPConsolidadoProfitCompleted.
        ''' </summary>
        Public Overloads Sub UpdateNCEnviadoASAPConsolidadoProfitAsync(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String, ByVal userState As Object)
            ' One delegate per proxy instance.
            If (Me.UpdateNCEnviadoASAPConsolidadoProfitOperationCompleted Is Nothing) Then
                Me.UpdateNCEnviadoASAPConsolidadoProfitOperationCompleted = AddressOf Me.OnUpdateNCEnviadoASAPConsolidadoProfitOperationCompleted
            End If
            Me.InvokeAsync("UpdateNCEnviadoASAPConsolidadoProfit", New Object() {NumNota, CodCaja, CodApertura, NumDocERP}, Me.UpdateNCEnviadoASAPConsolidadoProfitOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds the typed completion arguments for UpdateNCEnviadoASAPConsolidadoProfit.
        ''' </summary>
        Private Sub OnUpdateNCEnviadoASAPConsolidadoProfitOperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.UpdateNCEnviadoASAPConsolidadoProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateNCEnviadoASAPConsolidadoProfitCompleted(Me, New UpdateNCEnviadoASAPConsolidadoProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Separate operation from UpdateNCEnviadoASAPConsolidadoProfit with an identical argument
        ''' list; calling the wrong one sends the same data to a different SOAP action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateNCEnviadoASAPConsolidadoProfitFiscal", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateNCEnviadoASAPConsolidadoProfitFiscal(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String) As String
            ' The operation-name string carries the Fiscal suffix to match this function.
            Dim results() As Object = Me.Invoke("UpdateNCEnviadoASAPConsolidadoProfitFiscal", New Object() {NumNota, CodCaja, CodApertura, NumDocERP})
            ' Returns the first result as a string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Overload without user state.
        ''' </summary>
        Public Overloads Sub UpdateNCEnviadoASAPConsolidadoProfitFiscalAsync(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String)
            Me.UpdateNCEnviadoASAPConsolidadoProfitFiscalAsync(NumNota, CodCaja, CodApertura, NumDocERP, Nothing)
        End Sub
        
        ''' <summary>
        ''' Queues the Fiscal update with its own cached callback; as with every Async form here,
        ''' the reply is seen only if the Completed handler is attached first.
        ''' </summary>
        Public Overloads Sub UpdateNCEnviadoASAPConsolidadoProfitFiscalAsync(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String, ByVal userState As Object)
            ' The callback field is assigned on first use only.
            If (Me.UpdateNCEnviadoASAPConsolidadoProfitFiscalOperationCompleted Is Nothing) Then
                Me.UpdateNCEnviadoASAPConsolidadoProfitFiscalOperationCompleted = AddressOf Me.OnUpdateNCEnviadoASAPConsolidadoProfitFiscalOperationCompleted
            End If
            Me.InvokeAsync("UpdateNCEnviadoASAPConsolidadoProfitFiscal", New Object() {NumNota, CodCaja, CodApertura, NumDocERP}, Me.UpdateNCEnviadoASAPConsolidadoProfitFiscalOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
