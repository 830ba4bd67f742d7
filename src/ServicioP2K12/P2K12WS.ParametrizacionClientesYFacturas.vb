' Client-side SOAP proxy methods for seven remote operations: four return a DataSet,
' ProfitIntegrarCliente2K12 sends two DataSets and gets back a string, and
' UpdateFacturaEnviadoASAPConsolidadoProfit sends four strings and gets back a string. Each
' operation has a blocking function that packs its arguments into an object array, passes them
' with the method's own name to the inherited Invoke, and casts the first result. Each also has
' two async overloads that start InvokeAsync and return at once. On completion, a per-operation
' callback delegate, created lazily and kept in a field, reaches a private handler that wraps the
' InvokeCompletedEventArgs in an operation-specific args object and raises that operation's
' Completed event. The endpoint and transport settings come from the SoapHttpClientProtocol base.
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
        ''' The attribute sets the SOAPAction header and namespaces; Literal plus Wrapped means the
        ''' arguments travel inside one element named after the operation, so parameter names and
        ''' order must match the service contract.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetParametrizacionSelectAll", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetParametrizacionSelectAll() As System.Data.DataSet
            ' Invoke finds this method's SOAP metadata by the name passed, so the string must
            ' equal the method name exactly. New Object(-1) {} is a zero-length array, so the
            ' request carries no arguments. A SOAP fault or transport failure surfaces here as an
            ' exception thrown to the caller.
            Dim results() As Object = Me.Invoke("GetParametrizacionSelectAll", New Object(-1) {})
            ' Element 0 of the results array is the operation's return value. A result that is not
            ' a DataSet throws InvalidCastException, and an empty response element yields Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passing Nothing as userState means the completion event cannot tell this call apart from
        ''' other pending calls that also passed Nothing.
        ''' </summary>
        Public Overloads Sub GetParametrizacionSelectAllAsync()
            Me.GetParametrizacionSelectAllAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetParametrizacionSelectAllAsync(ByVal userState As Object)
            ' The delegate is built only on the first async call and then reused, so every later
            ' call for this operation shares one callback instance.
            If (Me.GetParametrizacionSelectAllOperationCompleted Is Nothing) Then
                Me.GetParametrizacionSelectAllOperationCompleted = AddressOf Me.OnGetParametrizacionSelectAllOperationCompleted
            End If
            ' InvokeAsync returns without waiting. The callback runs later in the synchronization
            ' context captured by this call, which is the UI thread when called from a Windows
            ' Forms thread.
            Me.InvokeAsync("GetParametrizacionSelectAll", New Object(-1) {}, Me.GetParametrizacionSelectAllOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetParametrizacionSelectAllOperationCompleted(ByVal arg As Object)
            ' GetParametrizacionSelectAllCompletedEvent is the backing delegate VB generates for
            ' the event. When nobody has subscribed, the result, any error and the cancel flag are
            ' all silently discarded.
            If (Not (Me.GetParametrizacionSelectAllCompletedEvent) Is Nothing) Then
                ' The argument always arrives as an InvokeCompletedEventArgs from the base
                ' protocol, so this cast holds for callbacks started by InvokeAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are forwarded unchanged. Handlers should
                ' check Error and Cancelled before reading the result.
                RaiseEvent GetParametrizacionSelectAllCompleted(Me, New GetParametrizacionSelectAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetParametrizacionIntegracion", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetParametrizacionIntegracion() As System.Data.DataSet
            ' The zero-length array gives the same no-argument request shape as
            ' GetParametrizacionSelectAll, differing only in the operation name that Invoke uses
            ' to find its metadata.
            Dim results() As Object = Me.Invoke("GetParametrizacionIntegracion", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetParametrizacionIntegracionAsync()
            Me.GetParametrizacionIntegracionAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetParametrizacionIntegracionAsync(ByVal userState As Object)
            If (Me.GetParametrizacionIntegracionOperationCompleted Is Nothing) Then
                Me.GetParametrizacionIntegracionOperationCompleted = AddressOf Me.OnGetParametrizacionIntegracionOperationCompleted
            End If
            Me.InvokeAsync("GetParametrizacionIntegracion", New Object(-1) {}, Me.GetParametrizacionIntegracionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetParametrizacionIntegracionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetParametrizacionIntegracionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetParametrizacionIntegracionCompleted(Me, New GetParametrizacionIntegracionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetClienteSelectRif", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetClienteSelectRif(ByVal Rif As String) As System.Data.DataSet
            ' The one-element array maps by position onto the single Rif parameter declared in the
            ' signature above.
            Dim results() As Object = Me.Invoke("GetClienteSelectRif", New Object() {Rif})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetClienteSelectRifAsync(ByVal Rif As String)
            ' The one-argument overload forwards with a userState of Nothing; pass a distinct
            ' object to the two-argument overload to match the completion event to this request.
            Me.GetClienteSelectRifAsync(Rif, Nothing)
        End Sub
        
        Public Overloads Sub GetClienteSelectRifAsync(ByVal Rif As String, ByVal userState As Object)
            If (Me.GetClienteSelectRifOperationCompleted Is Nothing) Then
                Me.GetClienteSelectRifOperationCompleted = AddressOf Me.OnGetClienteSelectRifOperationCompleted
            End If
            Me.InvokeAsync("GetClienteSelectRif", New Object() {Rif}, Me.GetClienteSelectRifOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetClienteSelectRifOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetClienteSelectRifCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler raises the event on the thread that runs the callback, so
                ' subscribers see it in the caller's synchronization context.
                RaiseEvent GetClienteSelectRifCompleted(Me, New GetClienteSelectRifCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/ProfitIntegrarCliente2K12", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitIntegrarCliente2K12(ByVal Datos As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet) As String
            ' Both DataSets are serialized into the request in the order Datos,
            ' DatosConfiguracion; swapping them in this array would send each under the other's
            ' element.
            Dim results() As Object = Me.Invoke("ProfitIntegrarCliente2K12", New Object() {Datos, DatosConfiguracion})
            ' The cast to String differs from the DataSet operations; a null response yields
            ' Nothing rather than an empty string.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ProfitIntegrarCliente2K12Async(ByVal Datos As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet)
            Me.ProfitIntegrarCliente2K12Async(Datos, DatosConfiguracion, Nothing)
        End Sub
        
        Public Overloads Sub ProfitIntegrarCliente2K12Async(ByVal Datos As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet, ByVal userState As Object)
            ' This lazy setup matches the other operations, so the first async call on a proxy
            ' instance also wires this operation's handler.
            If (Me.ProfitIntegrarCliente2K12OperationCompleted Is Nothing) Then
                Me.ProfitIntegrarCliente2K12OperationCompleted = AddressOf Me.OnProfitIntegrarCliente2K12OperationCompleted
            End If
            Me.InvokeAsync("ProfitIntegrarCliente2K12", New Object() {Datos, DatosConfiguracion}, Me.ProfitIntegrarCliente2K12OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitIntegrarCliente2K12OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitIntegrarCliente2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers to ProfitIntegrarCliente2K12Completed receive the server string
                ' through the event args built here from invokeArgs.Results.
                RaiseEvent ProfitIntegrarCliente2K12Completed(Me, New ProfitIntegrarCliente2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetFacturasPorEnviarProfit", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFacturasPorEnviarProfit() As System.Data.DataSet
            ' This is another zero-argument request; only the operation name passed to Invoke
            ' selects what the server runs.
            Dim results() As Object = Me.Invoke("GetFacturasPorEnviarProfit", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetFacturasPorEnviarProfitAsync()
            ' This forwards with no userState, so overlapping calls cannot be told apart in the
            ' completion event.
            Me.GetFacturasPorEnviarProfitAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetFacturasPorEnviarProfitAsync(ByVal userState As Object)
            If (Me.GetFacturasPorEnviarProfitOperationCompleted Is Nothing) Then
                Me.GetFacturasPorEnviarProfitOperationCompleted = AddressOf Me.OnGetFacturasPorEnviarProfitOperationCompleted
            End If
            Me.InvokeAsync("GetFacturasPorEnviarProfit", New Object(-1) {}, Me.GetFacturasPorEnviarProfitOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFacturasPorEnviarProfitOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFacturasPorEnviarProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFacturasPorEnviarProfitCompleted(Me, New GetFacturasPorEnviarProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetTablasFacturasByCodigoConsolidadoProfit2K12", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasFacturasByCodigoConsolidadoProfit2K12(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' The three strings must stay in the signature's order, NDocumento, CodCaja,
            ' CodApertura, because Invoke maps array positions onto the declared parameters. For
            ' example, an array of {"F1", "C2", "A3"} sends F1 as NDocumento.
            Dim results() As Object = Me.Invoke("GetTablasFacturasByCodigoConsolidadoProfit2K12", New Object() {NDocumento, CodCaja, CodApertura})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetTablasFacturasByCodigoConsolidadoProfit2K12Async(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetTablasFacturasByCodigoConsolidadoProfit2K12Async(NDocumento, CodCaja, CodApertura, Nothing)
        End Sub
        
        Public Overloads Sub GetTablasFacturasByCodigoConsolidadoProfit2K12Async(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.GetTablasFacturasByCodigoConsolidadoProfit2K12OperationCompleted Is Nothing) Then
                Me.GetTablasFacturasByCodigoConsolidadoProfit2K12OperationCompleted = AddressOf Me.OnGetTablasFacturasByCodigoConsolidadoProfit2K12OperationCompleted
            End If
            ' The async path sends the same three-element array as the blocking call, so both
            ' produce identical requests.
            Me.InvokeAsync("GetTablasFacturasByCodigoConsolidadoProfit2K12", New Object() {NDocumento, CodCaja, CodApertura}, Me.GetTablasFacturasByCodigoConsolidadoProfit2K12OperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTablasFacturasByCodigoConsolidadoProfit2K12OperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTablasFacturasByCodigoConsolidadoProfit2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the returned DataSet at index 0, which the event args object
                ' carries to subscribers.
                RaiseEvent GetTablasFacturasByCodigoConsolidadoProfit2K12Completed(Me, New GetTablasFacturasByCodigoConsolidadoProfit2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/UpdateFacturaEnviadoASAPConsolidadoProfit", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateFacturaEnviadoASAPConsolidadoProfit(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String) As String
            ' The four values are positional in the order NumFactura, CodCaja, CodApertura,
            ' NumDocERP. Two String arguments swapped here would still compile but would send
            ' wrong values.
            Dim results() As Object = Me.Invoke("UpdateFacturaEnviadoASAPConsolidadoProfit", New Object() {NumFactura, CodCaja, CodApertura, NumDocERP})
            ' The string result is the server's reply to the update. This proxy only casts it and
            ' does not interpret it.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UpdateFacturaEnviadoASAPConsolidadoProfitAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String)
            Me.UpdateFacturaEnviadoASAPConsolidadoProfitAsync(NumFactura, CodCaja, CodApertura, NumDocERP, Nothing)
        End Sub
        
        ''' <summary>
        ''' This five-argument overload is the one that actually starts the call; the four-argument
        ''' overload forwards here with Nothing as userState.
        ''' </summary>
        Public Overloads Sub UpdateFacturaEnviadoASAPConsolidadoProfitAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String, ByVal userState As Object)
            If (Me.UpdateFacturaEnviadoASAPConsolidadoProfitOperationCompleted Is Nothing) Then
                Me.UpdateFacturaEnviadoASAPConsolidadoProfitOperationCompleted = AddressOf Me.OnUpdateFacturaEnviadoASAPConsolidadoProfitOperationCompleted
            End If
            Me.InvokeAsync("UpdateFacturaEnviadoASAPConsolidadoProfit", New Object() {NumFactura, CodCaja, CodApertura, NumDocERP}, Me.UpdateFacturaEnviadoASAPConsolidadoProfitOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateFacturaEnviadoASAPConsolidadoProfitOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, a failed asynchronous update leaves no trace, because the
            ' error is dropped together with the result.
            If (Not (Me.UpdateFacturaEnviadoASAPConsolidadoProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateFacturaEnviadoASAPConsolidadoProfitCompleted(Me, New UpdateFacturaEnviadoASAPConsolidadoProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
