' Client-side SOAP calls to a remote web service that reads consolidated DataSets, sends DataSets
' for integration, and records a document, gift card or debit note as sent or logs an integrator
' error against it. Each operation has up to three entry points: a blocking function that calls
' Invoke and casts element 0 of the reply; a short Async sub that forwards with a Nothing user
' state; and a full Async sub that lazily creates a callback delegate and calls InvokeAsync. When
' an asynchronous call finishes, the base class runs that callback. The callback wraps the outcome
' in operation-specific event args and raises the matching Completed event. The only state these
' members share is the per-operation delegate fields and event handlers, which persist for the
' life of the proxy instance.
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
        ''' Starts an asynchronous UpdateFacturaDespachoEnviadoProfit call and returns at once. The
        ''' outcome arrives only through the UpdateFacturaDespachoEnviadoProfitCompleted event, so
        ''' subscribe before calling. NumDespachoERP is passed as a String here, unlike the Integer
        ''' NumDocERP of the anticipo and gift card updates.
        ''' </summary>
        Public Overloads Sub UpdateFacturaDespachoEnviadoProfitAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDespachoERP As String, ByVal userState As Object)
            ' The callback delegate is created on the first asynchronous call and then reused by
            ' every later one. Concurrent calls therefore share one handler and are told apart
            ' only by the userState they carry.
            If (Me.UpdateFacturaDespachoEnviadoProfitOperationCompleted Is Nothing) Then
                Me.UpdateFacturaDespachoEnviadoProfitOperationCompleted = AddressOf Me.OnUpdateFacturaDespachoEnviadoProfitOperationCompleted
            End If
            ' The argument array must list the values in the order the wrapped request element
            ' expects. The base class tracks the pending call by userState, so a non-null
            ' userState should be distinct among calls that are outstanding at the same time.
            Me.InvokeAsync("UpdateFacturaDespachoEnviadoProfit", New Object() {NumFactura, CodCaja, CodApertura, NumDespachoERP}, Me.UpdateFacturaDespachoEnviadoProfitOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the completion notice from InvokeAsync. It is typed as Object because it serves
        ''' as a SendOrPostCallback target.
        ''' </summary>
        Private Sub OnUpdateFacturaDespachoEnviadoProfitOperationCompleted(ByVal arg As Object)
            ' UpdateFacturaDespachoEnviadoProfitCompletedEvent is the hidden field Visual Basic
            ' generates behind the event. When no handler is attached, the result, and any error,
            ' is silently discarded.
            If (Not (Me.UpdateFacturaDespachoEnviadoProfitCompletedEvent) Is Nothing) Then
                ' The base class always passes an InvokeCompletedEventArgs here. The cast only
                ' recovers that type from the delegate's Object parameter.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied unchanged into the
                ' operation-specific args. The handler must therefore inspect Error and Cancelled
                ' itself before using the result.
                RaiseEvent UpdateFacturaDespachoEnviadoProfitCompleted(Me, New UpdateFacturaDespachoEnviadoProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SOAP action and both namespaces must match the service contract exactly. Wrapped
        ''' literal style means the three DataSets become child elements of a single request element
        ''' named after the operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitIntegrarNotaDespacho2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitIntegrarNotaDespacho2K8(ByVal DatosFacturaProfit As System.Data.DataSet, ByVal DatosFacturaNORVALOR As System.Data.DataSet, ByVal DatosSeriales As System.Data.DataSet) As String
            ' Invoke blocks the calling thread until the reply arrives or the request fails. SOAP
            ' faults and transport errors surface as exceptions from this line rather than as a
            ' returned string.
            Dim results() As Object = Me.Invoke("ProfitIntegrarNotaDespacho2K8", New Object() {DatosFacturaProfit, DatosFacturaNORVALOR, DatosSeriales})
            ' Element 0 holds the operation's single return value. The reply is read as a string
            ' and handed back without interpretation, so callers must apply their own convention
            ' for success or failure.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload; passing Nothing as user state means completions cannot be matched
        ''' to this particular call.
        ''' </summary>
        Public Overloads Sub ProfitIntegrarNotaDespacho2K8Async(ByVal DatosFacturaProfit As System.Data.DataSet, ByVal DatosFacturaNORVALOR As System.Data.DataSet, ByVal DatosSeriales As System.Data.DataSet)
            Me.ProfitIntegrarNotaDespacho2K8Async(DatosFacturaProfit, DatosFacturaNORVALOR, DatosSeriales, Nothing)
        End Sub
        
        ''' <summary>
        ''' The three DataSets are passed by reference to InvokeAsync, so the caller should not
        ''' change them while the call is pending.
        ''' </summary>
        Public Overloads Sub ProfitIntegrarNotaDespacho2K8Async(ByVal DatosFacturaProfit As System.Data.DataSet, ByVal DatosFacturaNORVALOR As System.Data.DataSet, ByVal DatosSeriales As System.Data.DataSet, ByVal userState As Object)
            If (Me.ProfitIntegrarNotaDespacho2K8OperationCompleted Is Nothing) Then
                Me.ProfitIntegrarNotaDespacho2K8OperationCompleted = AddressOf Me.OnProfitIntegrarNotaDespacho2K8OperationCompleted
            End If
            ' The argument order matches the synchronous ProfitIntegrarNotaDespacho2K8 function,
            ' which keeps the two paths interchangeable.
            Me.InvokeAsync("ProfitIntegrarNotaDespacho2K8", New Object() {DatosFacturaProfit, DatosFacturaNORVALOR, DatosSeriales}, Me.ProfitIntegrarNotaDespacho2K8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Follows the same completion pattern as the other operations. It forwards the outcome
        ''' only when a ProfitIntegrarNotaDespacho2K8Completed handler exists.
        ''' </summary>
        Private Sub OnProfitIntegrarNotaDespacho2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitIntegrarNotaDespacho2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitIntegrarNotaDespacho2K8Completed(Me, New ProfitIntegrarNotaDespacho2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no parameters, so the request body is an empty wrapper element named after the
        ''' operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetAnticiposHDRConsolidado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAnticiposHDRConsolidado() As System.Data.DataSet
            ' New Object(-1) {} is a zero-length array: Visual Basic array bounds are upper
            ' bounds, and an upper bound of -1 gives no elements. This is how a call with no
            ' parameters is expressed.
            Dim results() As Object = Me.Invoke("GetAnticiposHDRConsolidado", New Object(-1) {})
            ' The returned DataSet is deserialized from the response XML, and its tables and
            ' columns are whatever the service sends. Callers should check for the tables they
            ' expect rather than assume them.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state to the full overload.
        ''' </summary>
        Public Overloads Sub GetAnticiposHDRConsolidadoAsync()
            Me.GetAnticiposHDRConsolidadoAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' With no arguments to vary, a distinct userState is the only way to tell overlapping
        ''' GetAnticiposHDRConsolidado calls apart in the Completed handler.
        ''' </summary>
        Public Overloads Sub GetAnticiposHDRConsolidadoAsync(ByVal userState As Object)
            If (Me.GetAnticiposHDRConsolidadoOperationCompleted Is Nothing) Then
                Me.GetAnticiposHDRConsolidadoOperationCompleted = AddressOf Me.OnGetAnticiposHDRConsolidadoOperationCompleted
            End If
            ' Uses the same empty argument array as the synchronous version. The result reaches
            ' the handler as element 0 of Results inside the event args.
            Me.InvokeAsync("GetAnticiposHDRConsolidado", New Object(-1) {}, Me.GetAnticiposHDRConsolidadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raised through the context captured when InvokeAsync started. A call made from a UI
        ''' thread therefore gets its handler on that thread.
        ''' </summary>
        Private Sub OnGetAnticiposHDRConsolidadoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAnticiposHDRConsolidadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAnticiposHDRConsolidadoCompleted(Me, New GetAnticiposHDRConsolidadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' NumDocERP is an Integer here and is serialized as an XML integer. A non-numeric document
        ''' number must be converted before calling.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateAnticipoEnviadoProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateAnticipoEnviadoProfit(ByVal NroDoc As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As Integer) As String
            ' Parameter order is NroDoc, CodCaja, CodApertura, NumDocERP. Swapping the string
            ' values would compile but send the wrong fields.
            Dim results() As Object = Me.Invoke("UpdateAnticipoEnviadoProfit", New Object() {NroDoc, CodCaja, CodApertura, NumDocERP})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub UpdateAnticipoEnviadoProfitAsync(ByVal NroDoc As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As Integer)
            Me.UpdateAnticipoEnviadoProfitAsync(NroDoc, CodCaja, CodApertura, NumDocERP, Nothing)
        End Sub
        
        ''' <summary>
        ''' Shares one lazily created delegate across all UpdateAnticipoEnviadoProfit asynchronous
        ''' calls.
        ''' </summary>
        Public Overloads Sub UpdateAnticipoEnviadoProfitAsync(ByVal NroDoc As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As Integer, ByVal userState As Object)
            If (Me.UpdateAnticipoEnviadoProfitOperationCompleted Is Nothing) Then
                Me.UpdateAnticipoEnviadoProfitOperationCompleted = AddressOf Me.OnUpdateAnticipoEnviadoProfitOperationCompleted
            End If
            Me.InvokeAsync("UpdateAnticipoEnviadoProfit", New Object() {NroDoc, CodCaja, CodApertura, NumDocERP}, Me.UpdateAnticipoEnviadoProfitOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The result is dropped when no UpdateAnticipoEnviadoProfitCompleted handler is attached.
        ''' </summary>
        Private Sub OnUpdateAnticipoEnviadoProfitOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateAnticipoEnviadoProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateAnticipoEnviadoProfitCompleted(Me, New UpdateAnticipoEnviadoProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Selects by the triple NroDoc, CodCaja, CodApertura, the same key that
        ''' UpdateAnticipoEnviadoProfit and UpdateLogErrorIntegradorAnticipo take, so one row can be
        ''' read and later marked or logged with the same values.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetAnticiposSelectRowConsolidado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAnticiposSelectRowConsolidado(ByVal NroDoc As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' Blocks until the DataSet arrives. An empty match still returns whatever DataSet the
            ' service sends, possibly one with no rows.
            Dim results() As Object = Me.Invoke("GetAnticiposSelectRowConsolidado", New Object() {NroDoc, CodCaja, CodApertura})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub GetAnticiposSelectRowConsolidadoAsync(ByVal NroDoc As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetAnticiposSelectRowConsolidadoAsync(NroDoc, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy delegate pattern; the three key strings are sent in the same order as the
        ''' synchronous call.
        ''' </summary>
        Public Overloads Sub GetAnticiposSelectRowConsolidadoAsync(ByVal NroDoc As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.GetAnticiposSelectRowConsolidadoOperationCompleted Is Nothing) Then
                Me.GetAnticiposSelectRowConsolidadoOperationCompleted = AddressOf Me.OnGetAnticiposSelectRowConsolidadoOperationCompleted
            End If
            Me.InvokeAsync("GetAnticiposSelectRowConsolidado", New Object() {NroDoc, CodCaja, CodApertura}, Me.GetAnticiposSelectRowConsolidadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the outcome only when a handler is subscribed.
        ''' </summary>
        Private Sub OnGetAnticiposSelectRowConsolidadoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAnticiposSelectRowConsolidadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAnticiposSelectRowConsolidadoCompleted(Me, New GetAnticiposSelectRowConsolidadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends LogErrorIntegrador as free text keyed by the same three values as the anticipo
        ''' select and update calls.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateLogErrorIntegradorAnticipo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateLogErrorIntegradorAnticipo(ByVal NroDoc As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal LogErrorIntegrador As String) As String
            ' The log text is XML-encoded by the serializer, so characters such as angle brackets
            ' in an error message are carried safely inside the request.
            Dim results() As Object = Me.Invoke("UpdateLogErrorIntegradorAnticipo", New Object() {NroDoc, CodCaja, CodApertura, LogErrorIntegrador})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub UpdateLogErrorIntegradorAnticipoAsync(ByVal NroDoc As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal LogErrorIntegrador As String)
            Me.UpdateLogErrorIntegradorAnticipoAsync(NroDoc, CodCaja, CodApertura, LogErrorIntegrador, Nothing)
        End Sub
        
        ''' <summary>
        ''' Uses its own delegate field, separate from the other anticipo operations, so each
        ''' operation raises only its own Completed event.
        ''' </summary>
        Public Overloads Sub UpdateLogErrorIntegradorAnticipoAsync(ByVal NroDoc As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal LogErrorIntegrador As String, ByVal userState As Object)
            If (Me.UpdateLogErrorIntegradorAnticipoOperationCompleted Is Nothing) Then
                Me.UpdateLogErrorIntegradorAnticipoOperationCompleted = AddressOf Me.OnUpdateLogErrorIntegradorAnticipoOperationCompleted
            End If
            Me.InvokeAsync("UpdateLogErrorIntegradorAnticipo", New Object() {NroDoc, CodCaja, CodApertura, LogErrorIntegrador}, Me.UpdateLogErrorIntegradorAnticipoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The result is dropped when no handler is attached.
        ''' </summary>
        Private Sub OnUpdateLogErrorIntegradorAnticipoOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateLogErrorIntegradorAnticipoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateLogErrorIntegradorAnticipoCompleted(Me, New UpdateLogErrorIntegradorAnticipoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes three DataSets and the Tipo string in the order Datos, DatosCliente, Tipo,
        ''' DatosConfiguracion. The service receives Tipo as a plain string element with no check on
        ''' this side.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitIntegrarAdelanto2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitIntegrarAdelanto2K8(ByVal Datos As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal Tipo As String, ByVal DatosConfiguracion As System.Data.DataSet) As String
            ' The four values are packed in declaration order, matching the wrapped request
            ' element. Reordering them would send the wrong data without any compile error.
            Dim results() As Object = Me.Invoke("ProfitIntegrarAdelanto2K8", New Object() {Datos, DatosCliente, Tipo, DatosConfiguracion})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub ProfitIntegrarAdelanto2K8Async(ByVal Datos As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal Tipo As String, ByVal DatosConfiguracion As System.Data.DataSet)
            Me.ProfitIntegrarAdelanto2K8Async(Datos, DatosCliente, Tipo, DatosConfiguracion, Nothing)
        End Sub
        
        ''' <summary>
        ''' The DataSets are held by reference until the asynchronous send serializes them, so they
        ''' should stay unchanged until completion.
        ''' </summary>
        Public Overloads Sub ProfitIntegrarAdelanto2K8Async(ByVal Datos As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal Tipo As String, ByVal DatosConfiguracion As System.Data.DataSet, ByVal userState As Object)
            If (Me.ProfitIntegrarAdelanto2K8OperationCompleted Is Nothing) Then
                Me.ProfitIntegrarAdelanto2K8OperationCompleted = AddressOf Me.OnProfitIntegrarAdelanto2K8OperationCompleted
            End If
            Me.InvokeAsync("ProfitIntegrarAdelanto2K8", New Object() {Datos, DatosCliente, Tipo, DatosConfiguracion}, Me.ProfitIntegrarAdelanto2K8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ProfitIntegrarAdelanto2K8Completed only when a handler exists.
        ''' </summary>
        Private Sub OnProfitIntegrarAdelanto2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitIntegrarAdelanto2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitIntegrarAdelanto2K8Completed(Me, New ProfitIntegrarAdelanto2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The spelling GetGitfCardSelect is the operation name sent in both the SOAP action and
        ''' the request element. Renaming it here alone would break the match with the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetGitfCardSelect", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGitfCardSelect(ByVal CodTarjeta As String) As System.Data.DataSet
            ' Sends the single CodTarjeta value and casts element 0 of the reply to a DataSet.
            Dim results() As Object = Me.Invoke("GetGitfCardSelect", New Object() {CodTarjeta})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub GetGitfCardSelectAsync(ByVal CodTarjeta As String)
            Me.GetGitfCardSelectAsync(CodTarjeta, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily binds the callback and starts the asynchronous select by CodTarjeta.
        ''' </summary>
        Public Overloads Sub GetGitfCardSelectAsync(ByVal CodTarjeta As String, ByVal userState As Object)
            If (Me.GetGitfCardSelectOperationCompleted Is Nothing) Then
                Me.GetGitfCardSelectOperationCompleted = AddressOf Me.OnGetGitfCardSelectOperationCompleted
            End If
            Me.InvokeAsync("GetGitfCardSelect", New Object() {CodTarjeta}, Me.GetGitfCardSelectOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The result is dropped when no GetGitfCardSelectCompleted handler is attached.
        ''' </summary>
        Private Sub OnGetGitfCardSelectOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetGitfCardSelectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetGitfCardSelectCompleted(Me, New GetGitfCardSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless read; unlike GetGitfCardSelect it takes no card code.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetGiftCardConsolidado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGiftCardConsolidado() As System.Data.DataSet
            ' The zero-length argument array yields an empty request wrapper.
            Dim results() As Object = Me.Invoke("GetGiftCardConsolidado", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub GetGiftCardConsolidadoAsync()
            Me.GetGiftCardConsolidadoAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' With no arguments, only userState distinguishes overlapping calls.
        ''' </summary>
        Public Overloads Sub GetGiftCardConsolidadoAsync(ByVal userState As Object)
            If (Me.GetGiftCardConsolidadoOperationCompleted Is Nothing) Then
                Me.GetGiftCardConsolidadoOperationCompleted = AddressOf Me.OnGetGiftCardConsolidadoOperationCompleted
            End If
            Me.InvokeAsync("GetGiftCardConsolidado", New Object(-1) {}, Me.GetGiftCardConsolidadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the outcome only when a handler is subscribed.
        ''' </summary>
        Private Sub OnGetGiftCardConsolidadoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetGiftCardConsolidadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetGiftCardConsolidadoCompleted(Me, New GetGiftCardConsolidadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Keyed by CodTarjeta alone, the same key as GetGitfCardSelect and
        ''' UpdateLogErrorIntegradorGiftCard. NumDocERP is an Integer, as in the anticipo update.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateGiftCardEnviadaProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateGiftCardEnviadaProfit(ByVal CodTarjeta As String, ByVal NumDocERP As Integer) As String
            ' Packs CodTarjeta then NumDocERP; the order must match the wrapped request.
            Dim results() As Object = Me.Invoke("UpdateGiftCardEnviadaProfit", New Object() {CodTarjeta, NumDocERP})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub UpdateGiftCardEnviadaProfitAsync(ByVal CodTarjeta As String, ByVal NumDocERP As Integer)
            Me.UpdateGiftCardEnviadaProfitAsync(CodTarjeta, NumDocERP, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy delegate pattern as the other operations.
        ''' </summary>
        Public Overloads Sub UpdateGiftCardEnviadaProfitAsync(ByVal CodTarjeta As String, ByVal NumDocERP As Integer, ByVal userState As Object)
            If (Me.UpdateGiftCardEnviadaProfitOperationCompleted Is Nothing) Then
                Me.UpdateGiftCardEnviadaProfitOperationCompleted = AddressOf Me.OnUpdateGiftCardEnviadaProfitOperationCompleted
            End If
            ' Starts the call and returns; the string result reaches the handler through the event
            ' args.
            Me.InvokeAsync("UpdateGiftCardEnviadaProfit", New Object() {CodTarjeta, NumDocERP}, Me.UpdateGiftCardEnviadaProfitOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The result is dropped when no handler is attached.
        ''' </summary>
        Private Sub OnUpdateGiftCardEnviadaProfitOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateGiftCardEnviadaProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateGiftCardEnviadaProfitCompleted(Me, New UpdateGiftCardEnviadaProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Records an integrator error against a gift card by CodTarjeta. The text is serialized as
        ''' an XML string element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateLogErrorIntegradorGiftCard", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateLogErrorIntegradorGiftCard(ByVal CodTarjeta As String, ByVal LogErrorIntegrador As String) As String
            ' Blocks until the service replies and returns its string unchanged.
            Dim results() As Object = Me.Invoke("UpdateLogErrorIntegradorGiftCard", New Object() {CodTarjeta, LogErrorIntegrador})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub UpdateLogErrorIntegradorGiftCardAsync(ByVal CodTarjeta As String, ByVal LogErrorIntegrador As String)
            Me.UpdateLogErrorIntegradorGiftCardAsync(CodTarjeta, LogErrorIntegrador, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the asynchronous log call with the same argument order as the synchronous one.
        ''' </summary>
        Public Overloads Sub UpdateLogErrorIntegradorGiftCardAsync(ByVal CodTarjeta As String, ByVal LogErrorIntegrador As String, ByVal userState As Object)
            If (Me.UpdateLogErrorIntegradorGiftCardOperationCompleted Is Nothing) Then
                Me.UpdateLogErrorIntegradorGiftCardOperationCompleted = AddressOf Me.OnUpdateLogErrorIntegradorGiftCardOperationCompleted
            End If
            Me.InvokeAsync("UpdateLogErrorIntegradorGiftCard", New Object() {CodTarjeta, LogErrorIntegrador}, Me.UpdateLogErrorIntegradorGiftCardOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises UpdateLogErrorIntegradorGiftCardCompleted only when a handler exists.
        ''' </summary>
        Private Sub OnUpdateLogErrorIntegradorGiftCardOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateLogErrorIntegradorGiftCardCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateLogErrorIntegradorGiftCardCompleted(Me, New UpdateLogErrorIntegradorGiftCardCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless read returning a DataSet, following the same pattern as the other
        ''' consolidated reads.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetNotaDebitoPorEnviarProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNotaDebitoPorEnviarProfit() As System.Data.DataSet
            ' Sends an empty argument array, since the operation takes no parameters.
            Dim results() As Object = Me.Invoke("GetNotaDebitoPorEnviarProfit", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub GetNotaDebitoPorEnviarProfitAsync()
            Me.GetNotaDebitoPorEnviarProfitAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Binds the callback on first use and starts the call.
        ''' </summary>
        Public Overloads Sub GetNotaDebitoPorEnviarProfitAsync(ByVal userState As Object)
            If (Me.GetNotaDebitoPorEnviarProfitOperationCompleted Is Nothing) Then
                Me.GetNotaDebitoPorEnviarProfitOperationCompleted = AddressOf Me.OnGetNotaDebitoPorEnviarProfitOperationCompleted
            End If
            ' Only userState can tell overlapping calls apart.
            Me.InvokeAsync("GetNotaDebitoPorEnviarProfit", New Object(-1) {}, Me.GetNotaDebitoPorEnviarProfitOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The result is dropped when no handler is attached.
        ''' </summary>
        Private Sub OnGetNotaDebitoPorEnviarProfitOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetNotaDebitoPorEnviarProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNotaDebitoPorEnviarProfitCompleted(Me, New GetNotaDebitoPorEnviarProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the key as NDocumento, CodCaja, CodApertura, the same three positions that
        ''' UpdateNotaDebitoEnviadoASAPConsolidadoProfit takes as NumNota, CodCaja, CodApertura.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTablasNotasDebitoByCodigoConsolidadoProfit2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasNotasDebitoByCodigoConsolidadoProfit2K8(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' Blocks until the DataSet arrives; the tables inside it are whatever the service
            ' returns.
            Dim results() As Object = Me.Invoke("GetTablasNotasDebitoByCodigoConsolidadoProfit2K8", New Object() {NDocumento, CodCaja, CodApertura})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub GetTablasNotasDebitoByCodigoConsolidadoProfit2K8Async(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetTablasNotasDebitoByCodigoConsolidadoProfit2K8Async(NDocumento, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy delegate pattern; the key strings keep the synchronous order.
        ''' </summary>
        Public Overloads Sub GetTablasNotasDebitoByCodigoConsolidadoProfit2K8Async(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.GetTablasNotasDebitoByCodigoConsolidadoProfit2K8OperationCompleted Is Nothing) Then
                Me.GetTablasNotasDebitoByCodigoConsolidadoProfit2K8OperationCompleted = AddressOf Me.OnGetTablasNotasDebitoByCodigoConsolidadoProfit2K8OperationCompleted
            End If
            Me.InvokeAsync("GetTablasNotasDebitoByCodigoConsolidadoProfit2K8", New Object() {NDocumento, CodCaja, CodApertura}, Me.GetTablasNotasDebitoByCodigoConsolidadoProfit2K8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the outcome only when a handler is subscribed.
        ''' </summary>
        Private Sub OnGetTablasNotasDebitoByCodigoConsolidadoProfit2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTablasNotasDebitoByCodigoConsolidadoProfit2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTablasNotasDebitoByCodigoConsolidadoProfit2K8Completed(Me, New GetTablasNotasDebitoByCodigoConsolidadoProfit2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the anticipo and gift card updates, NumDocERP here is a String. Callers therefore
        ''' pass it as text, and no numeric conversion happens on this side.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateNotaDebitoEnviadoASAPConsolidadoProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateNotaDebitoEnviadoASAPConsolidadoProfit(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String) As String
            ' Packs NumNota, CodCaja, CodApertura, NumDocERP in the order the wrapped request
            ' expects.
            Dim results() As Object = Me.Invoke("UpdateNotaDebitoEnviadoASAPConsolidadoProfit", New Object() {NumNota, CodCaja, CodApertura, NumDocERP})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub UpdateNotaDebitoEnviadoASAPConsolidadoProfitAsync(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String)
            Me.UpdateNotaDebitoEnviadoASAPConsolidadoProfitAsync(NumNota, CodCaja, CodApertura, NumDocERP, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the completion delegate on first use and reuses it for later calls.
        ''' </summary>
        Public Overloads Sub UpdateNotaDebitoEnviadoASAPConsolidadoProfitAsync(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String, ByVal userState As Object)
            If (Me.UpdateNotaDebitoEnviadoASAPConsolidadoProfitOperationCompleted Is Nothing) Then
                Me.UpdateNotaDebitoEnviadoASAPConsolidadoProfitOperationCompleted = AddressOf Me.OnUpdateNotaDebitoEnviadoASAPConsolidadoProfitOperationCompleted
            End If
            ' Starts the call and returns immediately. The outcome is delivered through
            ' OnUpdateNotaDebitoEnviadoASAPConsolidadoProfitOperationCompleted to any subscribed
            ' UpdateNotaDebitoEnviadoASAPConsolidadoProfitCompleted handler.
            Me.InvokeAsync("UpdateNotaDebitoEnviadoASAPConsolidadoProfit", New Object() {NumNota, CodCaja, CodApertura, NumDocERP}, Me.UpdateNotaDebitoEnviadoASAPConsolidadoProfitOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
