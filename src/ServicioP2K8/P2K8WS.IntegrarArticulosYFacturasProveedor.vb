' Forwards calls for article and supplier-invoice integration to a remote SOAP web service, and
' offers each operation both as a blocking function and as an event-based asynchronous pair. Each
' blocking function packs its arguments into an object array in parameter order and passes that
' array to the inherited Invoke under its own method name. It then casts the first returned
' element to the declared return type. The asynchronous overloads create a completion callback on
' first use and hand it to InvokeAsync together with an optional user state. A private handler
' then turns the framework's InvokeCompletedEventArgs into the typed event for that operation.
' Payloads are plain strings, JSON text carried as a string, or DataSets.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ServicioP2K8
    
    Partial Public Class P2K8WS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The action URI and the request and response namespaces must match what the service
        ''' expects. Wrapped style nests each argument as a child element inside an element named
        ''' after the operation, and Literal use writes them by schema, so changing either setting
        ''' changes the XML on the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/UpdateDepartamentoArticuloIntegrado", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateDepartamentoArticuloIntegrado(ByVal Datos As System.Data.DataSet) As String
            ' Invoke finds the attributed method by the name passed here, so this string must stay
            ' equal to the function's name. The array holds one entry per parameter, in
            ' declaration order. A SOAP fault or a transport failure is thrown out of Invoke as an
            ' exception rather than returned.
            Dim results() As Object = Me.Invoke("UpdateDepartamentoArticuloIntegrado", New Object() {Datos})
            ' With no ByRef parameters the result array has exactly one element, the return value.
            ' If the response carries no value, results(0) is Nothing and CType passes Nothing
            ' through to the caller.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UpdateDepartamentoArticuloIntegradoAsync(ByVal Datos As System.Data.DataSet)
            ' Passing Nothing as user state means a handler cannot tell overlapping calls of this
            ' operation apart when the completed event fires.
            Me.UpdateDepartamentoArticuloIntegradoAsync(Datos, Nothing)
        End Sub
        
        Public Overloads Sub UpdateDepartamentoArticuloIntegradoAsync(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            ' The callback delegate is created on the first asynchronous call and reused
            ' afterwards, so every asynchronous call of this operation on this instance reports
            ' through the same private handler.
            If (Me.UpdateDepartamentoArticuloIntegradoOperationCompleted Is Nothing) Then
                Me.UpdateDepartamentoArticuloIntegradoOperationCompleted = AddressOf Me.OnUpdateDepartamentoArticuloIntegradoOperationCompleted
            End If
            ' InvokeAsync returns at once. When the exchange ends, the framework calls the handler
            ' with an InvokeCompletedEventArgs, posted to the synchronization context that was
            ' current when the call started, so UI callers receive the event on their own thread.
            Me.InvokeAsync("UpdateDepartamentoArticuloIntegrado", New Object() {Datos}, Me.UpdateDepartamentoArticuloIntegradoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the framework's generic completion notification into this operation's typed event.
        ''' </summary>
        Private Sub OnUpdateDepartamentoArticuloIntegradoOperationCompleted(ByVal arg As Object)
            ' The event's backing delegate is tested first so that no event arguments are built
            ' when nobody subscribes. In that case the outcome of the call is discarded, and that
            ' includes any error it carried.
            If (Not (Me.UpdateDepartamentoArticuloIntegradoCompletedEvent) Is Nothing) Then
                ' The cast holds because InvokeAsync always gives this callback an
                ' InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied across unchanged, so a
                ' handler sees the same result array that the blocking path reads through
                ' results(0).
                RaiseEvent UpdateDepartamentoArticuloIntegradoCompleted(Me, New UpdateDepartamentoArticuloIntegradoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses the same binding settings as the other operations. Only the action URI and the
        ''' operation element name differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetArticuloPorIntegrarProfit", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArticuloPorIntegrarProfit() As System.Data.DataSet
            ' New Object(-1) {} is a zero-length array, because an upper bound of -1 gives no
            ' elements. It matches the empty parameter list, so the request element has no
            ' children.
            Dim results() As Object = Me.Invoke("GetArticuloPorIntegrarProfit", New Object(-1) {})
            ' The DataSet is rebuilt from the schema and rows carried in the response. CType does
            ' not create an empty DataSet when none arrives, so callers must allow for Nothing
            ' before reading its tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetArticuloPorIntegrarProfitAsync()
            ' Delegates to the user-state overload so that the callback setup exists in only one
            ' place for this operation.
            Me.GetArticuloPorIntegrarProfitAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetArticuloPorIntegrarProfitAsync(ByVal userState As Object)
            ' The callback is set only while it is Nothing, so repeated calls never replace it.
            If (Me.GetArticuloPorIntegrarProfitOperationCompleted Is Nothing) Then
                Me.GetArticuloPorIntegrarProfitOperationCompleted = AddressOf Me.OnGetArticuloPorIntegrarProfitOperationCompleted
            End If
            ' As in the blocking form, an empty argument array is sent. Only the callback and the
            ' user state travel with the call.
            Me.InvokeAsync("GetArticuloPorIntegrarProfit", New Object(-1) {}, Me.GetArticuloPorIntegrarProfitOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetArticuloPorIntegrarProfitOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the returned DataSet is never handed to anyone.
            If (Not (Me.GetArticuloPorIntegrarProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed event arguments wrap the same result array, whose first element holds
                ' the DataSet.
                RaiseEvent GetArticuloPorIntegrarProfitCompleted(Me, New GetArticuloPorIntegrarProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends two parameters in the wrapped request element: a JSON string and a configuration
        ''' DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/ProfitIntegrarArticulo", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitIntegrarArticulo(ByVal jsonDatos As String, ByVal DatosConfiguracion As System.Data.DataSet) As String
            ' The JSON text travels as an ordinary string element and is neither parsed nor
            ' checked here. The configuration DataSet follows it in the same order as the
            ' parameters, because serialisation pairs array positions with parameters.
            Dim results() As Object = Me.Invoke("ProfitIntegrarArticulo", New Object() {jsonDatos, DatosConfiguracion})
            ' The returned string is handed back as received. Nothing on this side inspects it.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ProfitIntegrarArticuloAsync(ByVal jsonDatos As String, ByVal DatosConfiguracion As System.Data.DataSet)
            ' Nothing as user state keeps this overload source-compatible for callers that do not
            ' track individual calls.
            Me.ProfitIntegrarArticuloAsync(jsonDatos, DatosConfiguracion, Nothing)
        End Sub
        
        Public Overloads Sub ProfitIntegrarArticuloAsync(ByVal jsonDatos As String, ByVal DatosConfiguracion As System.Data.DataSet, ByVal userState As Object)
            If (Me.ProfitIntegrarArticuloOperationCompleted Is Nothing) Then
                Me.ProfitIntegrarArticuloOperationCompleted = AddressOf Me.OnProfitIntegrarArticuloOperationCompleted
            End If
            ' The argument order here must repeat the blocking function's order, jsonDatos then
            ' DatosConfiguracion. Swapped entries would be written under the wrong element names,
            ' or would fail to serialise because the types differ.
            Me.InvokeAsync("ProfitIntegrarArticulo", New Object() {jsonDatos, DatosConfiguracion}, Me.ProfitIntegrarArticuloOperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitIntegrarArticuloOperationCompleted(ByVal arg As Object)
            ' Only an attached handler receives the string result or the error of an asynchronous
            ' call.
            If (Not (Me.ProfitIntegrarArticuloCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitIntegrarArticuloCompleted(Me, New ProfitIntegrarArticuloCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a single JSON string argument and returns a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/UpdateArticuloIntegrado", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateArticuloIntegrado(ByVal jsonDatos As String) As String
            ' A one-element array carries the JSON text, and Nothing here is sent as a missing or
            ' nil element rather than as an empty string.
            Dim results() As Object = Me.Invoke("UpdateArticuloIntegrado", New Object() {jsonDatos})
            ' The reply string is returned as received, with no parsing or status check.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UpdateArticuloIntegradoAsync(ByVal jsonDatos As String)
            Me.UpdateArticuloIntegradoAsync(jsonDatos, Nothing)
        End Sub
        
        ''' <summary>
        ''' Each call may pass its own userState. That value returns in the event arguments, so a
        ''' handler can match a completion to its request, and CancelAsync can target the call.
        ''' </summary>
        Public Overloads Sub UpdateArticuloIntegradoAsync(ByVal jsonDatos As String, ByVal userState As Object)
            If (Me.UpdateArticuloIntegradoOperationCompleted Is Nothing) Then
                Me.UpdateArticuloIntegradoOperationCompleted = AddressOf Me.OnUpdateArticuloIntegradoOperationCompleted
            End If
            ' The callback stored on the first call is passed again here. Only the argument array
            ' and the user state change from call to call.
            Me.InvokeAsync("UpdateArticuloIntegrado", New Object() {jsonDatos}, Me.UpdateArticuloIntegradoOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateArticuloIntegradoOperationCompleted(ByVal arg As Object)
            ' Reading the event's backing field directly avoids building the typed arguments when
            ' no handler is attached.
            If (Not (Me.UpdateArticuloIntegradoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateArticuloIntegradoCompleted(Me, New UpdateArticuloIntegradoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no parameters and returns a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetFacturasProveedorHDRConsolidadoIntegrar", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFacturasProveedorHDRConsolidadoIntegrar() As System.Data.DataSet
            ' Sends an empty argument array. The server decides entirely which rows come back.
            Dim results() As Object = Me.Invoke("GetFacturasProveedorHDRConsolidadoIntegrar", New Object(-1) {})
            ' The same Nothing rule applies: an absent response yields Nothing, not an empty
            ' DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetFacturasProveedorHDRConsolidadoIntegrarAsync()
            Me.GetFacturasProveedorHDRConsolidadoIntegrarAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetFacturasProveedorHDRConsolidadoIntegrarAsync(ByVal userState As Object)
            ' First-use creation of this operation's callback delegate is kept separate from every
            ' other operation's delegate, so completions never cross between events.
            If (Me.GetFacturasProveedorHDRConsolidadoIntegrarOperationCompleted Is Nothing) Then
                Me.GetFacturasProveedorHDRConsolidadoIntegrarOperationCompleted = AddressOf Me.OnGetFacturasProveedorHDRConsolidadoIntegrarOperationCompleted
            End If
            ' Because the request carries no arguments, the userState is the caller's only way to
            ' label concurrent requests of this operation.
            Me.InvokeAsync("GetFacturasProveedorHDRConsolidadoIntegrar", New Object(-1) {}, Me.GetFacturasProveedorHDRConsolidadoIntegrarOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFacturasProveedorHDRConsolidadoIntegrarOperationCompleted(ByVal arg As Object)
            ' When no subscriber is attached, the asynchronous result DataSet is lost.
            If (Not (Me.GetFacturasProveedorHDRConsolidadoIntegrarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFacturasProveedorHDRConsolidadoIntegrarCompleted(Me, New GetFacturasProveedorHDRConsolidadoIntegrarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes two strings, NDocumento and IdSucursal, and returns a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetTablasFacturasProveedorByCodigoConsolidadoIntegrar", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasFacturasProveedorByCodigoConsolidadoIntegrar(ByVal NDocumento As String, ByVal IdSucursal As String) As System.Data.DataSet
            ' Both values are sent as strings, so text such as leading zeros reaches the service
            ' exactly as given. NDocumento must stay first and IdSucursal second in the array.
            Dim results() As Object = Me.Invoke("GetTablasFacturasProveedorByCodigoConsolidadoIntegrar", New Object() {NDocumento, IdSucursal})
            ' A DataSet that may hold several tables is returned. Which tables it has depends on
            ' the server's response, not on this code.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetTablasFacturasProveedorByCodigoConsolidadoIntegrarAsync(ByVal NDocumento As String, ByVal IdSucursal As String)
            ' Forwards both strings unchanged, adding Nothing as user state.
            Me.GetTablasFacturasProveedorByCodigoConsolidadoIntegrarAsync(NDocumento, IdSucursal, Nothing)
        End Sub
        
        Public Overloads Sub GetTablasFacturasProveedorByCodigoConsolidadoIntegrarAsync(ByVal NDocumento As String, ByVal IdSucursal As String, ByVal userState As Object)
            If (Me.GetTablasFacturasProveedorByCodigoConsolidadoIntegrarOperationCompleted Is Nothing) Then
                Me.GetTablasFacturasProveedorByCodigoConsolidadoIntegrarOperationCompleted = AddressOf Me.OnGetTablasFacturasProveedorByCodigoConsolidadoIntegrarOperationCompleted
            End If
            ' The array order must match the parameter order of the blocking function, or the two
            ' values would be swapped on the wire without any type error, since both are strings.
            Me.InvokeAsync("GetTablasFacturasProveedorByCodigoConsolidadoIntegrar", New Object() {NDocumento, IdSucursal}, Me.GetTablasFacturasProveedorByCodigoConsolidadoIntegrarOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTablasFacturasProveedorByCodigoConsolidadoIntegrarOperationCompleted(ByVal arg As Object)
            ' No subscriber means the DataSet fetched in the background is discarded.
            If (Not (Me.GetTablasFacturasProveedorByCodigoConsolidadoIntegrarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTablasFacturasProveedorByCodigoConsolidadoIntegrarCompleted(Me, New GetTablasFacturasProveedorByCodigoConsolidadoIntegrarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes two DataSets and returns a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/ProfitIntegrarFacturaProveedor2K8", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitIntegrarFacturaProveedor2K8(ByVal DatosFactura As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet) As String
            ' Two DataSets go out in one request, each written with its own schema, so the message
            ' size grows with the rows and schema of both.
            Dim results() As Object = Me.Invoke("ProfitIntegrarFacturaProveedor2K8", New Object() {DatosFactura, DatosConfiguracion})
            ' The returned string is not examined here. Callers receive whatever text the service
            ' produced.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ProfitIntegrarFacturaProveedor2K8Async(ByVal DatosFactura As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet)
            ' Keeps the same order, DatosFactura then DatosConfiguracion, when forwarding to the
            ' user-state overload.
            Me.ProfitIntegrarFacturaProveedor2K8Async(DatosFactura, DatosConfiguracion, Nothing)
        End Sub
        
        Public Overloads Sub ProfitIntegrarFacturaProveedor2K8Async(ByVal DatosFactura As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet, ByVal userState As Object)
            If (Me.ProfitIntegrarFacturaProveedor2K8OperationCompleted Is Nothing) Then
                Me.ProfitIntegrarFacturaProveedor2K8OperationCompleted = AddressOf Me.OnProfitIntegrarFacturaProveedor2K8OperationCompleted
            End If
            ' Both DataSets are held in the argument array until the asynchronous call finishes
            ' serialising. Changing them from another thread before then can change what is sent.
            Me.InvokeAsync("ProfitIntegrarFacturaProveedor2K8", New Object() {DatosFactura, DatosConfiguracion}, Me.ProfitIntegrarFacturaProveedor2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitIntegrarFacturaProveedor2K8OperationCompleted(ByVal arg As Object)
            ' Subscribers to the completed event are the only route by which the string result of
            ' this asynchronous call reaches the caller.
            If (Not (Me.ProfitIntegrarFacturaProveedor2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitIntegrarFacturaProveedor2K8Completed(Me, New ProfitIntegrarFacturaProveedor2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes three strings and returns a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/UpdateFacturaProveedorIntegradoProfit", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateFacturaProveedorIntegradoProfit(ByVal NumDoc As String, ByVal IdSucursal As String, ByVal NumDocERP As String) As String
            ' Three strings go in fixed order: NumDoc, IdSucursal, then NumDocERP. Moving
            ' positions in the array would send values under the wrong element names without any
            ' error, because all three share a type.
            Dim results() As Object = Me.Invoke("UpdateFacturaProveedorIntegradoProfit", New Object() {NumDoc, IdSucursal, NumDocERP})
            ' The reply string is passed through as received.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UpdateFacturaProveedorIntegradoProfitAsync(ByVal NumDoc As String, ByVal IdSucursal As String, ByVal NumDocERP As String)
            ' The overload without user state just appends Nothing, so all real work stays in the
            ' four-argument form.
            Me.UpdateFacturaProveedorIntegradoProfitAsync(NumDoc, IdSucursal, NumDocERP, Nothing)
        End Sub
        
        Public Overloads Sub UpdateFacturaProveedorIntegradoProfitAsync(ByVal NumDoc As String, ByVal IdSucursal As String, ByVal NumDocERP As String, ByVal userState As Object)
            If (Me.UpdateFacturaProveedorIntegradoProfitOperationCompleted Is Nothing) Then
                Me.UpdateFacturaProveedorIntegradoProfitOperationCompleted = AddressOf Me.OnUpdateFacturaProveedorIntegradoProfitOperationCompleted
            End If
            ' Keeps the same three-string order as the blocking call.
            Me.InvokeAsync("UpdateFacturaProveedorIntegradoProfit", New Object() {NumDoc, IdSucursal, NumDocERP}, Me.UpdateFacturaProveedorIntegradoProfitOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateFacturaProveedorIntegradoProfitOperationCompleted(ByVal arg As Object)
            ' As with the other operations, a missing handler drops both the result and any fault.
            If (Not (Me.UpdateFacturaProveedorIntegradoProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateFacturaProveedorIntegradoProfitCompleted(Me, New UpdateFacturaProveedorIntegradoProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes NumDoc, IdSucursal and a free-text log string, and returns a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/UpdateLogErrorIntegradorFactProveedor", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateLogErrorIntegradorFactProveedor(ByVal NumDoc As String, ByVal IdSucursal As String, ByVal LogErrorIntegrador As String) As String
            ' LogErrorIntegrador is sent as element text, so the XML writer escapes markup
            ' characters such as < and & and the text arrives intact. A very long message makes
            ' the request correspondingly large.
            Dim results() As Object = Me.Invoke("UpdateLogErrorIntegradorFactProveedor", New Object() {NumDoc, IdSucursal, LogErrorIntegrador})
            ' The returned string is handed back without interpretation.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UpdateLogErrorIntegradorFactProveedorAsync(ByVal NumDoc As String, ByVal IdSucursal As String, ByVal LogErrorIntegrador As String)
            Me.UpdateLogErrorIntegradorFactProveedorAsync(NumDoc, IdSucursal, LogErrorIntegrador, Nothing)
        End Sub
        
        Public Overloads Sub UpdateLogErrorIntegradorFactProveedorAsync(ByVal NumDoc As String, ByVal IdSucursal As String, ByVal LogErrorIntegrador As String, ByVal userState As Object)
            If (Me.UpdateLogErrorIntegradorFactProveedorOperationCompleted Is Nothing) Then
                Me.UpdateLogErrorIntegradorFactProveedorOperationCompleted = AddressOf Me.OnUpdateLogErrorIntegradorFactProveedorOperationCompleted
            End If
            ' The log text is sent in the background. Until the completed event fires, the caller
            ' has no confirmation that it arrived.
            Me.InvokeAsync("UpdateLogErrorIntegradorFactProveedor", New Object() {NumDoc, IdSucursal, LogErrorIntegrador}, Me.UpdateLogErrorIntegradorFactProveedorOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateLogErrorIntegradorFactProveedorOperationCompleted(ByVal arg As Object)
            ' Only a subscribed handler learns whether sending the log succeeded.
            If (Not (Me.UpdateLogErrorIntegradorFactProveedorCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateLogErrorIntegradorFactProveedorCompleted(Me, New UpdateLogErrorIntegradorFactProveedorCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no parameters and returns a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetFacturasAnuladasProveedorHDRConsolidadoIntegrar", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFacturasAnuladasProveedorHDRConsolidadoIntegrar() As System.Data.DataSet
            ' Sends an empty argument array built with New Object(-1) {}. The server chooses the
            ' rows returned.
            Dim results() As Object = Me.Invoke("GetFacturasAnuladasProveedorHDRConsolidadoIntegrar", New Object(-1) {})
            ' The same Nothing rule as the other DataSet-returning operations applies here.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetFacturasAnuladasProveedorHDRConsolidadoIntegrarAsync()
            Me.GetFacturasAnuladasProveedorHDRConsolidadoIntegrarAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetFacturasAnuladasProveedorHDRConsolidadoIntegrarAsync(ByVal userState As Object)
            If (Me.GetFacturasAnuladasProveedorHDRConsolidadoIntegrarOperationCompleted Is Nothing) Then
                Me.GetFacturasAnuladasProveedorHDRConsolidadoIntegrarOperationCompleted = AddressOf Me.OnGetFacturasAnuladasProveedorHDRConsolidadoIntegrarOperationCompleted
            End If
            ' The per-operation callback field keeps these completions apart from those of the
            ' other list operation, even though both send no arguments.
            Me.InvokeAsync("GetFacturasAnuladasProveedorHDRConsolidadoIntegrar", New Object(-1) {}, Me.GetFacturasAnuladasProveedorHDRConsolidadoIntegrarOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFacturasAnuladasProveedorHDRConsolidadoIntegrarOperationCompleted(ByVal arg As Object)
            ' When nothing is subscribed, the DataSet fetched in the background is dropped.
            If (Not (Me.GetFacturasAnuladasProveedorHDRConsolidadoIntegrarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFacturasAnuladasProveedorHDRConsolidadoIntegrarCompleted(Me, New GetFacturasAnuladasProveedorHDRConsolidadoIntegrarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes NDocumento and IdSucursal and returns a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetTablasFacturasAnuladaProveedorByCodigoConsolidadoIntegrar", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasFacturasAnuladaProveedorByCodigoConsolidadoIntegrar(ByVal NDocumento As String, ByVal IdSucursal As String) As System.Data.DataSet
            ' Argument order is NDocumento then IdSucursal, the same order as the other lookup
            ' that takes these two strings.
            Dim results() As Object = Me.Invoke("GetTablasFacturasAnuladaProveedorByCodigoConsolidadoIntegrar", New Object() {NDocumento, IdSucursal})
            ' The DataSet is returned as deserialised, with no check of its table count or
            ' contents.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetTablasFacturasAnuladaProveedorByCodigoConsolidadoIntegrarAsync(ByVal NDocumento As String, ByVal IdSucursal As String)
            Me.GetTablasFacturasAnuladaProveedorByCodigoConsolidadoIntegrarAsync(NDocumento, IdSucursal, Nothing)
        End Sub
        
        Public Overloads Sub GetTablasFacturasAnuladaProveedorByCodigoConsolidadoIntegrarAsync(ByVal NDocumento As String, ByVal IdSucursal As String, ByVal userState As Object)
            If (Me.GetTablasFacturasAnuladaProveedorByCodigoConsolidadoIntegrarOperationCompleted Is Nothing) Then
                Me.GetTablasFacturasAnuladaProveedorByCodigoConsolidadoIntegrarOperationCompleted = AddressOf Me.OnGetTablasFacturasAnuladaProveedorByCodigoConsolidadoIntegrarOperationCompleted
            End If
            ' Both strings are passed positionally. Reordering them would exchange their values on
            ' the wire without any error.
            Me.InvokeAsync("GetTablasFacturasAnuladaProveedorByCodigoConsolidadoIntegrar", New Object() {NDocumento, IdSucursal}, Me.GetTablasFacturasAnuladaProveedorByCodigoConsolidadoIntegrarOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTablasFacturasAnuladaProveedorByCodigoConsolidadoIntegrarOperationCompleted(ByVal arg As Object)
            ' A missing handler discards the result tables.
            If (Not (Me.GetTablasFacturasAnuladaProveedorByCodigoConsolidadoIntegrarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTablasFacturasAnuladaProveedorByCodigoConsolidadoIntegrarCompleted(Me, New GetTablasFacturasAnuladaProveedorByCodigoConsolidadoIntegrarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes DatosFactura and DatosConfiguracion, both DataSets, and returns a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/ProfitAnularFacturaProveedor2K8", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitAnularFacturaProveedor2K8(ByVal DatosFactura As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet) As String
            ' Both DataSets are serialised with their schemas into one request, in parameter
            ' order.
            Dim results() As Object = Me.Invoke("ProfitAnularFacturaProveedor2K8", New Object() {DatosFactura, DatosConfiguracion})
            ' The returned string is not interpreted here. Any success or failure meaning it
            ' carries is left to the caller.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ProfitAnularFacturaProveedor2K8Async(ByVal DatosFactura As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet)
            Me.ProfitAnularFacturaProveedor2K8Async(DatosFactura, DatosConfiguracion, Nothing)
        End Sub
        
        Public Overloads Sub ProfitAnularFacturaProveedor2K8Async(ByVal DatosFactura As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet, ByVal userState As Object)
            If (Me.ProfitAnularFacturaProveedor2K8OperationCompleted Is Nothing) Then
                Me.ProfitAnularFacturaProveedor2K8OperationCompleted = AddressOf Me.OnProfitAnularFacturaProveedor2K8OperationCompleted
            End If
            ' The callback for this operation is separate from every other operation's callback,
            ' so its completions raise only this operation's event.
            Me.InvokeAsync("ProfitAnularFacturaProveedor2K8", New Object() {DatosFactura, DatosConfiguracion}, Me.ProfitAnularFacturaProveedor2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitAnularFacturaProveedor2K8OperationCompleted(ByVal arg As Object)
            ' A subscriber is needed to observe the string result or the error of an asynchronous
            ' call.
            If (Not (Me.ProfitAnularFacturaProveedor2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitAnularFacturaProveedor2K8Completed(Me, New ProfitAnularFacturaProveedor2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes NumDoc and IdSucursal and returns a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/UpdateFacturaAnuladaProveedorIntegradoProfit", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateFacturaAnuladaProveedorIntegradoProfit(ByVal NumDoc As String, ByVal IdSucursal As String) As String
            ' Two strings are sent in the order NumDoc, IdSucursal, the same order used by the
            ' other calls that take these two values.
            Dim results() As Object = Me.Invoke("UpdateFacturaAnuladaProveedorIntegradoProfit", New Object() {NumDoc, IdSucursal})
            ' The reply string is returned as received.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UpdateFacturaAnuladaProveedorIntegradoProfitAsync(ByVal NumDoc As String, ByVal IdSucursal As String)
            ' Supplies Nothing as user state and otherwise forwards both arguments unchanged.
            Me.UpdateFacturaAnuladaProveedorIntegradoProfitAsync(NumDoc, IdSucursal, Nothing)
        End Sub
        
        Public Overloads Sub UpdateFacturaAnuladaProveedorIntegradoProfitAsync(ByVal NumDoc As String, ByVal IdSucursal As String, ByVal userState As Object)
            If (Me.UpdateFacturaAnuladaProveedorIntegradoProfitOperationCompleted Is Nothing) Then
                Me.UpdateFacturaAnuladaProveedorIntegradoProfitOperationCompleted = AddressOf Me.OnUpdateFacturaAnuladaProveedorIntegradoProfitOperationCompleted
            End If
            ' Both strings and the shared callback are passed to InvokeAsync, which returns before
            ' the service answers.
            Me.InvokeAsync("UpdateFacturaAnuladaProveedorIntegradoProfit", New Object() {NumDoc, IdSucursal}, Me.UpdateFacturaAnuladaProveedorIntegradoProfitOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateFacturaAnuladaProveedorIntegradoProfitOperationCompleted(ByVal arg As Object)
            ' When no subscriber is attached, the completion is discarded, including any error.
            If (Not (Me.UpdateFacturaAnuladaProveedorIntegradoProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed arguments carry the same result array, error, cancellation flag and
                ' user state that the framework supplied.
                RaiseEvent UpdateFacturaAnuladaProveedorIntegradoProfitCompleted(Me, New UpdateFacturaAnuladaProveedorIntegradoProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
