' Client-side SOAP calls to a remote service that returns invoice, advance and warehouse data as
' DataSets and records dispatch numbers, sent flags and integration error logs. Each remote
' operation has the same shape: a blocking function that calls Invoke and casts the first result,
' a pair of Async overloads that start the same call through InvokeAsync, and a private handler
' that turns the library's InvokeCompletedEventArgs into an operation-specific Completed event.
' Each Async overload lazily stores its completion callback in a per-operation field, so the proxy
' instance creates one delegate per operation and reuses it. The name string given to Invoke and
' InvokeAsync must match the proxy method's own name, because the base class finds that method's
' SOAP attributes by name to build the request.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ServicioP2K12
    
    Partial Public Class P2K12WS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion handler for the asynchronous UpdateNCEnviadoASAPConsolidadoProfitFiscal call.
        ''' The test reads the event's implicit backing field, so when nobody has subscribed, the
        ''' cast and the new event args are skipped and the outcome of the call is simply dropped.
        ''' </summary>
        Private Sub OnUpdateNCEnviadoASAPConsolidadoProfitFiscalOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateNCEnviadoASAPConsolidadoProfitFiscalCompletedEvent) Is Nothing) Then
                ' arg is the state object that the base class passes back from InvokeAsync. Its
                ' Results, Error, Cancelled and UserState are copied unchanged into the typed
                ' args, so a failed call still raises the event, with Error set, instead of
                ' throwing here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateNCEnviadoASAPConsolidadoProfitFiscalCompleted(Me, New UpdateNCEnviadoASAPConsolidadoProfitFiscalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SOAPAction and the two namespaces must match the service contract. With the Wrapped
        ''' parameter style, the parameter names below become XML element names inside a request
        ''' element named after the operation, so renaming NumNota or any other parameter changes
        ''' what the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateLogErrorIntegradorNC", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function UpdateLogErrorIntegradorNC(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal LogErrorIntegrador As String) As String
            ' Invoke serializes the four strings in this order, posts the request and blocks the
            ' calling thread until the response arrives. A SOAP fault or transport failure
            ' surfaces as an exception from this call, not as a return value.
            Dim results() As Object = Me.Invoke("UpdateLogErrorIntegradorNC", New Object() {NumNota, CodCaja, CodApertura, LogErrorIntegrador})
            ' The operation's return value is at index 0 of the results array. CType to String
            ' lets a Nothing result through as Nothing, so callers must expect that as well as any
            ' text the service sends back.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload that forwards with a Nothing userState, so the Completed event
        ''' reports Nothing as its UserState.
        ''' </summary>
        Public Overloads Sub UpdateLogErrorIntegradorNCAsync(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal LogErrorIntegrador As String)
            Me.UpdateLogErrorIntegradorNCAsync(NumNota, CodCaja, CodApertura, LogErrorIntegrador, Nothing)
        End Sub
        
        Public Overloads Sub UpdateLogErrorIntegradorNCAsync(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal LogErrorIntegrador As String, ByVal userState As Object)
            ' The callback field starts as Nothing and is filled on the first asynchronous call.
            ' Later calls on the same proxy reuse that delegate, which points back to
            ' OnUpdateLogErrorIntegradorNCOperationCompleted.
            If (Me.UpdateLogErrorIntegradorNCOperationCompleted Is Nothing) Then
                Me.UpdateLogErrorIntegradorNCOperationCompleted = AddressOf Me.OnUpdateLogErrorIntegradorNCOperationCompleted
            End If
            ' InvokeAsync returns immediately. When the exchange ends, the base class calls the
            ' stored callback through the synchronization context captured here, so in a UI
            ' application the Completed event fires on the thread that started the call. userState
            ' comes back unchanged in the event args.
            Me.InvokeAsync("UpdateLogErrorIntegradorNC", New Object() {NumNota, CodCaja, CodApertura, LogErrorIntegrador}, Me.UpdateLogErrorIntegradorNCOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateLogErrorIntegradorNCOperationCompleted(ByVal arg As Object)
            ' With no subscribers, the response is discarded and the caller has no way to learn
            ' the result or an error from an asynchronous call.
            If (Not (Me.UpdateLogErrorIntegradorNCCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Results array is handed over whole. Reading index 0 and checking Error or
                ' Cancelled is left to UpdateLogErrorIntegradorNCCompletedEventArgs and to the
                ' subscriber.
                RaiseEvent UpdateLogErrorIntegradorNCCompleted(Me, New UpdateLogErrorIntegradorNCCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding settings as the other operations. Here the four DataSet parameter names
        ''' become element names in the wrapped request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitIntegrarNotaCredito2K12", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ProfitIntegrarNotaCredito2K12(ByVal DatosFactura As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal DatosNotaCredito As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet) As String
            ' Each DataSet is serialized into the SOAP body in the order DatosFactura,
            ' DatosCliente, DatosNotaCredito, DatosConfiguracion. Swapping arguments of the same
            ' type still compiles but sends the wrong data to each element.
            Dim results() As Object = Me.Invoke("ProfitIntegrarNotaCredito2K12", New Object() {DatosFactura, DatosCliente, DatosNotaCredito, DatosConfiguracion})
            ' The string result is returned as is. Its content is defined by the service and is
            ' not inspected here.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ProfitIntegrarNotaCredito2K12Async(ByVal DatosFactura As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal DatosNotaCredito As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet)
            ' Forwards with a Nothing userState. Use the five-argument overload to tell concurrent
            ' note submissions apart in the Completed handler.
            Me.ProfitIntegrarNotaCredito2K12Async(DatosFactura, DatosCliente, DatosNotaCredito, DatosConfiguracion, Nothing)
        End Sub
        
        Public Overloads Sub ProfitIntegrarNotaCredito2K12Async(ByVal DatosFactura As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal DatosNotaCredito As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet, ByVal userState As Object)
            ' The callback is created once per proxy instance and reused for every later
            ' ProfitIntegrarNotaCredito2K12Async call.
            If (Me.ProfitIntegrarNotaCredito2K12OperationCompleted Is Nothing) Then
                Me.ProfitIntegrarNotaCredito2K12OperationCompleted = AddressOf Me.OnProfitIntegrarNotaCredito2K12OperationCompleted
            End If
            ' The argument array order must match the synchronous version, because both resolve to
            ' the same operation metadata through the method name string.
            Me.InvokeAsync("ProfitIntegrarNotaCredito2K12", New Object() {DatosFactura, DatosCliente, DatosNotaCredito, DatosConfiguracion}, Me.ProfitIntegrarNotaCredito2K12OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitIntegrarNotaCredito2K12OperationCompleted(ByVal arg As Object)
            ' Raising the event only when a handler is attached avoids building event args that no
            ' one would read.
            If (Not (Me.ProfitIntegrarNotaCredito2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are passed through without being examined, so the subscriber
                ' must check them before it uses the results.
                RaiseEvent ProfitIntegrarNotaCredito2K12Completed(Me, New ProfitIntegrarNotaCredito2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless operation: the wrapped request element carries no child elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetFacturasPorEnviarDespachoERP", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetFacturasPorEnviarDespachoERP() As System.Data.DataSet
            ' New Object(-1) {} is an array with upper bound -1, which means zero elements,
            ' matching an operation that takes no parameters.
            Dim results() As Object = Me.Invoke("GetFacturasPorEnviarDespachoERP", New Object(-1) {})
            ' A DataSet result is cast directly. A Nothing response yields Nothing, while a
            ' response of another type would throw InvalidCastException at this line.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetFacturasPorEnviarDespachoERPAsync()
            ' Starts the parameterless call with a Nothing userState.
            Me.GetFacturasPorEnviarDespachoERPAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetFacturasPorEnviarDespachoERPAsync(ByVal userState As Object)
            ' Lazy callback setup, the same as in the other Async overloads. Without it,
            ' InvokeAsync would get a Nothing callback and no Completed event could be raised.
            If (Me.GetFacturasPorEnviarDespachoERPOperationCompleted Is Nothing) Then
                Me.GetFacturasPorEnviarDespachoERPOperationCompleted = AddressOf Me.OnGetFacturasPorEnviarDespachoERPOperationCompleted
            End If
            ' The same empty argument array as the synchronous call is passed, so both paths send
            ' an identical request.
            Me.InvokeAsync("GetFacturasPorEnviarDespachoERP", New Object(-1) {}, Me.GetFacturasPorEnviarDespachoERPOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFacturasPorEnviarDespachoERPOperationCompleted(ByVal arg As Object)
            ' The handler runs only after InvokeAsync finishes, successfully or not. The check
            ' skips all work when GetFacturasPorEnviarDespachoERPCompleted has no listeners.
            If (Not (Me.GetFacturasPorEnviarDespachoERPCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet is still inside invokeArgs.Results at index 0. The event args take
                ' the whole array, not an already-cast DataSet.
                RaiseEvent GetFacturasPorEnviarDespachoERPCompleted(Me, New GetFacturasPorEnviarDespachoERPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetDatosFacturaProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetDatosFacturaProfit(ByVal FactNum As String) As System.Data.DataSet
            ' Single-parameter call: FactNum is sent as the only child element of the wrapped
            ' request.
            Dim results() As Object = Me.Invoke("GetDatosFacturaProfit", New Object() {FactNum})
            ' Returns Nothing if the service sends back an empty result element.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetDatosFacturaProfitAsync(ByVal FactNum As String)
            ' Forwards with a Nothing userState.
            Me.GetDatosFacturaProfitAsync(FactNum, Nothing)
        End Sub
        
        Public Overloads Sub GetDatosFacturaProfitAsync(ByVal FactNum As String, ByVal userState As Object)
            ' Creates the completion delegate on first use and keeps it for the life of the proxy.
            If (Me.GetDatosFacturaProfitOperationCompleted Is Nothing) Then
                Me.GetDatosFacturaProfitOperationCompleted = AddressOf Me.OnGetDatosFacturaProfitOperationCompleted
            End If
            ' The single FactNum value is wrapped in a one-element array, the same as in the
            ' synchronous call.
            Me.InvokeAsync("GetDatosFacturaProfit", New Object() {FactNum}, Me.GetDatosFacturaProfitOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDatosFacturaProfitOperationCompleted(ByVal arg As Object)
            ' Completion for GetDatosFacturaProfit. Nothing happens unless a subscriber exists.
            If (Not (Me.GetDatosFacturaProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are forwarded untouched to the typed
                ' args.
                RaiseEvent GetDatosFacturaProfitCompleted(Me, New GetDatosFacturaProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The four string parameters are sent by name, so their order in the array matters only
        ''' for matching the method signature, while their names define the XML.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetFacturaSerialConsolidado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetFacturaSerialConsolidado(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal IDSucursal As String) As System.Data.DataSet
            ' NumFactura, CodCaja, CodApertura and IDSucursal are all strings, so the compiler
            ' cannot catch misordered arguments. Keep this array in the same order as the
            ' parameter list.
            Dim results() As Object = Me.Invoke("GetFacturaSerialConsolidado", New Object() {NumFactura, CodCaja, CodApertura, IDSucursal})
            ' The returned DataSet may be Nothing. Callers should check it before they read its
            ' tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetFacturaSerialConsolidadoAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal IDSucursal As String)
            ' Forwards with a Nothing userState.
            Me.GetFacturaSerialConsolidadoAsync(NumFactura, CodCaja, CodApertura, IDSucursal, Nothing)
        End Sub
        
        Public Overloads Sub GetFacturaSerialConsolidadoAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal IDSucursal As String, ByVal userState As Object)
            ' One delegate per proxy instance, created on the first asynchronous request.
            If (Me.GetFacturaSerialConsolidadoOperationCompleted Is Nothing) Then
                Me.GetFacturaSerialConsolidadoOperationCompleted = AddressOf Me.OnGetFacturaSerialConsolidadoOperationCompleted
            End If
            ' Starts the request without blocking. The outcome arrives through
            ' OnGetFacturaSerialConsolidadoOperationCompleted.
            Me.InvokeAsync("GetFacturaSerialConsolidado", New Object() {NumFactura, CodCaja, CodApertura, IDSucursal}, Me.GetFacturaSerialConsolidadoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFacturaSerialConsolidadoOperationCompleted(ByVal arg As Object)
            ' Skips raising GetFacturaSerialConsolidadoCompleted when no handler is attached.
            If (Not (Me.GetFacturaSerialConsolidadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args receive the raw results array and the error state unchanged.
                RaiseEvent GetFacturaSerialConsolidadoCompleted(Me, New GetFacturaSerialConsolidadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding as the other write operations. NumDespachoERP is sent as a string element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateFacturaDespachoEnviadoProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function UpdateFacturaDespachoEnviadoProfit(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDespachoERP As String) As String
            ' Blocking call with four strings. The reply string is defined by the service and is
            ' not interpreted here.
            Dim results() As Object = Me.Invoke("UpdateFacturaDespachoEnviadoProfit", New Object() {NumFactura, CodCaja, CodApertura, NumDespachoERP})
            ' Returns the service reply at index 0, or Nothing if the reply element is empty.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UpdateFacturaDespachoEnviadoProfitAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDespachoERP As String)
            ' Forwards with a Nothing userState.
            Me.UpdateFacturaDespachoEnviadoProfitAsync(NumFactura, CodCaja, CodApertura, NumDespachoERP, Nothing)
        End Sub
        
        Public Overloads Sub UpdateFacturaDespachoEnviadoProfitAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDespachoERP As String, ByVal userState As Object)
            ' Lazy, reused completion delegate for this operation.
            If (Me.UpdateFacturaDespachoEnviadoProfitOperationCompleted Is Nothing) Then
                Me.UpdateFacturaDespachoEnviadoProfitOperationCompleted = AddressOf Me.OnUpdateFacturaDespachoEnviadoProfitOperationCompleted
            End If
            ' The argument order mirrors the synchronous UpdateFacturaDespachoEnviadoProfit, so
            ' both paths send the same request.
            Me.InvokeAsync("UpdateFacturaDespachoEnviadoProfit", New Object() {NumFactura, CodCaja, CodApertura, NumDespachoERP}, Me.UpdateFacturaDespachoEnviadoProfitOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateFacturaDespachoEnviadoProfitOperationCompleted(ByVal arg As Object)
            ' No subscribers means the asynchronous reply is ignored.
            If (Not (Me.UpdateFacturaDespachoEnviadoProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the base-class results into
                ' UpdateFacturaDespachoEnviadoProfitCompletedEventArgs without examining Error or
                ' Cancelled.
                RaiseEvent UpdateFacturaDespachoEnviadoProfitCompleted(Me, New UpdateFacturaDespachoEnviadoProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Three DataSet parameters. Their names become element names in the wrapped request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitIntegrarNotaDespacho2K12", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ProfitIntegrarNotaDespacho2K12(ByVal DatosFacturaProfit As System.Data.DataSet, ByVal DatosFacturaNORVALOR As System.Data.DataSet, ByVal DatosSeriales As System.Data.DataSet) As String
            ' The DataSets are sent in the order DatosFacturaProfit, DatosFacturaNORVALOR,
            ' DatosSeriales. All three share one type, so only this order distinguishes them in
            ' the code.
            Dim results() As Object = Me.Invoke("ProfitIntegrarNotaDespacho2K12", New Object() {DatosFacturaProfit, DatosFacturaNORVALOR, DatosSeriales})
            ' Returns the string reply at index 0 of the results.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ProfitIntegrarNotaDespacho2K12Async(ByVal DatosFacturaProfit As System.Data.DataSet, ByVal DatosFacturaNORVALOR As System.Data.DataSet, ByVal DatosSeriales As System.Data.DataSet)
            ' Forwards with a Nothing userState.
            Me.ProfitIntegrarNotaDespacho2K12Async(DatosFacturaProfit, DatosFacturaNORVALOR, DatosSeriales, Nothing)
        End Sub
        
        Public Overloads Sub ProfitIntegrarNotaDespacho2K12Async(ByVal DatosFacturaProfit As System.Data.DataSet, ByVal DatosFacturaNORVALOR As System.Data.DataSet, ByVal DatosSeriales As System.Data.DataSet, ByVal userState As Object)
            ' Creates the completion callback on first use and keeps it for later calls.
            If (Me.ProfitIntegrarNotaDespacho2K12OperationCompleted Is Nothing) Then
                Me.ProfitIntegrarNotaDespacho2K12OperationCompleted = AddressOf Me.OnProfitIntegrarNotaDespacho2K12OperationCompleted
            End If
            ' Non-blocking form of the same three-DataSet call.
            Me.InvokeAsync("ProfitIntegrarNotaDespacho2K12", New Object() {DatosFacturaProfit, DatosFacturaNORVALOR, DatosSeriales}, Me.ProfitIntegrarNotaDespacho2K12OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitIntegrarNotaDespacho2K12OperationCompleted(ByVal arg As Object)
            ' Completion for ProfitIntegrarNotaDespacho2K12. The event is raised only when someone
            ' listens.
            If (Not (Me.ProfitIntegrarNotaDespacho2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled pass through unchanged for the subscriber to inspect.
                RaiseEvent ProfitIntegrarNotaDespacho2K12Completed(Me, New ProfitIntegrarNotaDespacho2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A second parameterless read operation, with the same binding settings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetAnticiposHDRConsolidado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetAnticiposHDRConsolidado() As System.Data.DataSet
            ' Zero-element argument array (upper bound -1), because the operation takes no inputs.
            Dim results() As Object = Me.Invoke("GetAnticiposHDRConsolidado", New Object(-1) {})
            ' Returns the DataSet at index 0, or Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetAnticiposHDRConsolidadoAsync()
            ' Forwards with a Nothing userState.
            Me.GetAnticiposHDRConsolidadoAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetAnticiposHDRConsolidadoAsync(ByVal userState As Object)
            ' Lazy creation of the reused completion delegate.
            If (Me.GetAnticiposHDRConsolidadoOperationCompleted Is Nothing) Then
                Me.GetAnticiposHDRConsolidadoOperationCompleted = AddressOf Me.OnGetAnticiposHDRConsolidadoOperationCompleted
            End If
            ' Sends the same empty argument array asynchronously.
            Me.InvokeAsync("GetAnticiposHDRConsolidado", New Object(-1) {}, Me.GetAnticiposHDRConsolidadoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAnticiposHDRConsolidadoOperationCompleted(ByVal arg As Object)
            ' Completion for GetAnticiposHDRConsolidado. Nothing is raised without subscribers.
            If (Not (Me.GetAnticiposHDRConsolidadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the raw results and error state to the typed event args.
                RaiseEvent GetAnticiposHDRConsolidadoCompleted(Me, New GetAnticiposHDRConsolidadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' NumDocERP is the only Integer parameter sent by any operation here. It is written as an
        ''' integer element, so the declared type must stay in step with the service contract.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateAnticipoEnviadoProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function UpdateAnticipoEnviadoProfit(ByVal NroDoc As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As Integer) As String
            ' The Integer is boxed into the Object array next to the three strings. Invoke
            ' serializes each value by its runtime type.
            Dim results() As Object = Me.Invoke("UpdateAnticipoEnviadoProfit", New Object() {NroDoc, CodCaja, CodApertura, NumDocERP})
            ' Returns the reply string, or Nothing.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UpdateAnticipoEnviadoProfitAsync(ByVal NroDoc As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As Integer)
            ' Forwards with a Nothing userState.
            Me.UpdateAnticipoEnviadoProfitAsync(NroDoc, CodCaja, CodApertura, NumDocERP, Nothing)
        End Sub
        
        Public Overloads Sub UpdateAnticipoEnviadoProfitAsync(ByVal NroDoc As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As Integer, ByVal userState As Object)
            ' Creates the completion callback on the first asynchronous call.
            If (Me.UpdateAnticipoEnviadoProfitOperationCompleted Is Nothing) Then
                Me.UpdateAnticipoEnviadoProfitOperationCompleted = AddressOf Me.OnUpdateAnticipoEnviadoProfitOperationCompleted
            End If
            ' Non-blocking form. The argument order matches the synchronous
            ' UpdateAnticipoEnviadoProfit.
            Me.InvokeAsync("UpdateAnticipoEnviadoProfit", New Object() {NroDoc, CodCaja, CodApertura, NumDocERP}, Me.UpdateAnticipoEnviadoProfitOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateAnticipoEnviadoProfitOperationCompleted(ByVal arg As Object)
            ' No listeners means the reply is dropped.
            If (Not (Me.UpdateAnticipoEnviadoProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Packs the base-class results into UpdateAnticipoEnviadoProfitCompletedEventArgs
                ' unchanged.
                RaiseEvent UpdateAnticipoEnviadoProfitCompleted(Me, New UpdateAnticipoEnviadoProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Three string parameters sent by name in a wrapped request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetAnticiposSelectRowConsolidado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetAnticiposSelectRowConsolidado(ByVal NroDoc As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' NroDoc, CodCaja and CodApertura are sent in this order. Swapped strings would
            ' compile and still reach the service.
            Dim results() As Object = Me.Invoke("GetAnticiposSelectRowConsolidado", New Object() {NroDoc, CodCaja, CodApertura})
            ' The DataSet at index 0 may be Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetAnticiposSelectRowConsolidadoAsync(ByVal NroDoc As String, ByVal CodCaja As String, ByVal CodApertura As String)
            ' Forwards with a Nothing userState.
            Me.GetAnticiposSelectRowConsolidadoAsync(NroDoc, CodCaja, CodApertura, Nothing)
        End Sub
        
        Public Overloads Sub GetAnticiposSelectRowConsolidadoAsync(ByVal NroDoc As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            ' Lazy, reused completion delegate.
            If (Me.GetAnticiposSelectRowConsolidadoOperationCompleted Is Nothing) Then
                Me.GetAnticiposSelectRowConsolidadoOperationCompleted = AddressOf Me.OnGetAnticiposSelectRowConsolidadoOperationCompleted
            End If
            ' Starts the three-string request without blocking.
            Me.InvokeAsync("GetAnticiposSelectRowConsolidado", New Object() {NroDoc, CodCaja, CodApertura}, Me.GetAnticiposSelectRowConsolidadoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAnticiposSelectRowConsolidadoOperationCompleted(ByVal arg As Object)
            ' Completion for GetAnticiposSelectRowConsolidado. The event is raised only when
            ' someone subscribed.
            If (Not (Me.GetAnticiposSelectRowConsolidadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes Results, Error, Cancelled and UserState straight through.
                RaiseEvent GetAnticiposSelectRowConsolidadoCompleted(Me, New GetAnticiposSelectRowConsolidadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same parameter shape as UpdateLogErrorIntegradorNC, but the first element is named
        ''' NroDoc rather than NumNota, so the two calls are not interchangeable on the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateLogErrorIntegradorAnticipo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function UpdateLogErrorIntegradorAnticipo(ByVal NroDoc As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal LogErrorIntegrador As String) As String
            ' Four strings are sent in declaration order, and the call blocks until the reply.
            Dim results() As Object = Me.Invoke("UpdateLogErrorIntegradorAnticipo", New Object() {NroDoc, CodCaja, CodApertura, LogErrorIntegrador})
            ' Returns the reply string, or Nothing.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UpdateLogErrorIntegradorAnticipoAsync(ByVal NroDoc As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal LogErrorIntegrador As String)
            ' Forwards with a Nothing userState.
            Me.UpdateLogErrorIntegradorAnticipoAsync(NroDoc, CodCaja, CodApertura, LogErrorIntegrador, Nothing)
        End Sub
        
        Public Overloads Sub UpdateLogErrorIntegradorAnticipoAsync(ByVal NroDoc As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal LogErrorIntegrador As String, ByVal userState As Object)
            ' Creates the completion callback once and reuses it.
            If (Me.UpdateLogErrorIntegradorAnticipoOperationCompleted Is Nothing) Then
                Me.UpdateLogErrorIntegradorAnticipoOperationCompleted = AddressOf Me.OnUpdateLogErrorIntegradorAnticipoOperationCompleted
            End If
            ' Asynchronous form of the same four-string request.
            Me.InvokeAsync("UpdateLogErrorIntegradorAnticipo", New Object() {NroDoc, CodCaja, CodApertura, LogErrorIntegrador}, Me.UpdateLogErrorIntegradorAnticipoOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateLogErrorIntegradorAnticipoOperationCompleted(ByVal arg As Object)
            ' Skips all work when UpdateLogErrorIntegradorAnticipoCompleted has no handlers.
            If (Not (Me.UpdateLogErrorIntegradorAnticipoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args receive the raw base-class results unchanged.
                RaiseEvent UpdateLogErrorIntegradorAnticipoCompleted(Me, New UpdateLogErrorIntegradorAnticipoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Mixes DataSet and String parameters. Each name becomes an element of the wrapped
        ''' request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitIntegrarAdelanto2K12", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ProfitIntegrarAdelanto2K12(ByVal Datos As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal Tipo As String, ByVal DatosConfiguracion As System.Data.DataSet) As String
            ' The argument order Datos, DatosCliente, Tipo, DatosConfiguracion must match the
            ' parameter list, and Tipo is the only string among the three DataSets.
            Dim results() As Object = Me.Invoke("ProfitIntegrarAdelanto2K12", New Object() {Datos, DatosCliente, Tipo, DatosConfiguracion})
            ' Returns the reply string from index 0.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ProfitIntegrarAdelanto2K12Async(ByVal Datos As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal Tipo As String, ByVal DatosConfiguracion As System.Data.DataSet)
            ' Forwards with a Nothing userState.
            Me.ProfitIntegrarAdelanto2K12Async(Datos, DatosCliente, Tipo, DatosConfiguracion, Nothing)
        End Sub
        
        Public Overloads Sub ProfitIntegrarAdelanto2K12Async(ByVal Datos As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal Tipo As String, ByVal DatosConfiguracion As System.Data.DataSet, ByVal userState As Object)
            ' Lazy creation of the reused completion delegate.
            If (Me.ProfitIntegrarAdelanto2K12OperationCompleted Is Nothing) Then
                Me.ProfitIntegrarAdelanto2K12OperationCompleted = AddressOf Me.OnProfitIntegrarAdelanto2K12OperationCompleted
            End If
            ' Non-blocking form of the same mixed-type request.
            Me.InvokeAsync("ProfitIntegrarAdelanto2K12", New Object() {Datos, DatosCliente, Tipo, DatosConfiguracion}, Me.ProfitIntegrarAdelanto2K12OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitIntegrarAdelanto2K12OperationCompleted(ByVal arg As Object)
            ' Completion for ProfitIntegrarAdelanto2K12. The event is raised only for subscribers.
            If (Not (Me.ProfitIntegrarAdelanto2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are forwarded for the subscriber to check before it reads
                ' results.
                RaiseEvent ProfitIntegrarAdelanto2K12Completed(Me, New ProfitIntegrarAdelanto2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-string read: CodigoSucursal is the only element of the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetAlmacenes2K12", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ProfitGetAlmacenes2K12(ByVal CodigoSucursal As String) As System.Data.DataSet
            ' Sends CodigoSucursal as a one-element argument array and blocks for the reply.
            Dim results() As Object = Me.Invoke("ProfitGetAlmacenes2K12", New Object() {CodigoSucursal})
            ' Returns the DataSet at index 0, or Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ProfitGetAlmacenes2K12Async(ByVal CodigoSucursal As String)
            ' Forwards with a Nothing userState.
            Me.ProfitGetAlmacenes2K12Async(CodigoSucursal, Nothing)
        End Sub
        
        Public Overloads Sub ProfitGetAlmacenes2K12Async(ByVal CodigoSucursal As String, ByVal userState As Object)
            ' Stores the completion callback on first use. It points to
            ' OnProfitGetAlmacenes2K12OperationCompleted, which raises the matching Completed
            ' event.
            If (Me.ProfitGetAlmacenes2K12OperationCompleted Is Nothing) Then
                Me.ProfitGetAlmacenes2K12OperationCompleted = AddressOf Me.OnProfitGetAlmacenes2K12OperationCompleted
            End If
            ' Starts the request asynchronously. The stored callback runs when the base class
            ' finishes the call, and userState is handed back with the result.
            Me.InvokeAsync("ProfitGetAlmacenes2K12", New Object() {CodigoSucursal}, Me.ProfitGetAlmacenes2K12OperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
