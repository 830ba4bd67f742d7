' Calls the operations of a SOAP web service over HTTP and offers most of them both as a blocking
' function and as an event-based asynchronous call. Each blocking function packs its arguments
' into an Object array in declaration order and hands it to the inherited Invoke. Invoke
' serializes the array into a document-literal wrapped request and returns the decoded response
' values; only the first value is cast to the declared return type. Each asynchronous Sub creates
' a per-operation callback delegate the first time it is needed, then passes that delegate and the
' caller's userState to InvokeAsync. The callback turns the generic completion data into an event
' specific to that operation. Option Strict Off allows the narrowing CType casts of the Object
' results to compile.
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
        ''' Starts GetFacturasPorEnviarProfit without blocking. userState comes back unchanged in
        ''' the completion args and identifies the pending call to CancelAsync, so two calls pending
        ''' at once with the same non-Nothing userState are rejected.
        ''' </summary>
        Public Overloads Sub GetFacturasPorEnviarProfitAsync(ByVal userState As Object)
            ' The delegate is built once per proxy instance and reused for every later call, so
            ' all completions of this operation go through the same handler.
            If (Me.GetFacturasPorEnviarProfitOperationCompleted Is Nothing) Then
                Me.GetFacturasPorEnviarProfitOperationCompleted = AddressOf Me.OnGetFacturasPorEnviarProfitOperationCompleted
            End If
            ' New Object(-1) {} is an array with upper bound -1, meaning zero elements, so the
            ' request carries no parameters. The name string must match the proxy web method that
            ' InvokeAsync looks up; a mismatch fails only at run time.
            Me.InvokeAsync("GetFacturasPorEnviarProfit", New Object(-1) {}, Me.GetFacturasPorEnviarProfitOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the framework's completion object as Object. Because InvokeAsync posts the
        ''' callback through the synchronization context captured when the call started, it runs on
        ''' that context, for example a UI thread.
        ''' </summary>
        Private Sub OnGetFacturasPorEnviarProfitOperationCompleted(ByVal arg As Object)
            ' GetFacturasPorEnviarProfitCompletedEvent is the delegate field Visual Basic
            ' generates behind the event. With no handler attached, the result, including any
            ' Error, is discarded silently.
            If (Not (Me.GetFacturasPorEnviarProfitCompletedEvent) Is Nothing) Then
                ' The cast succeeds because InvokeAsync always completes with an
                ' InvokeCompletedEventArgs; any other argument would throw InvalidCastException
                ' here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied in that order into the
                ' operation's own args type, which handlers read instead of the raw object array.
                RaiseEvent GetFacturasPorEnviarProfitCompleted(Me, New GetFacturasPorEnviarProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The first string becomes the SOAPAction header. With Literal use and Wrapped style, the
        ''' parameters are written as child elements of a wrapper element named after the method in
        ''' RequestNamespace, and the reply is read from the matching wrapper in ResponseNamespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.tiendaservicios.example/GetFacturasPorEnviarProfitFiscal", RequestNamespace:="http://www.tiendaservicios.example/", ResponseNamespace:="http://www.tiendaservicios.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFacturasPorEnviarProfitFiscal() As System.Data.DataSet
            ' The call blocks the thread until the reply arrives. A SOAP fault surfaces as
            ' SoapException, and exceeding the inherited Timeout surfaces as WebException. An
            ' empty parameter array sends an empty wrapper element.
            Dim results() As Object = Me.Invoke("GetFacturasPorEnviarProfitFiscal", New Object(-1) {})
            ' Only the first response value is used. A non-DataSet value makes the cast throw,
            ' while a missing value comes back as Nothing, so callers should test for Nothing
            ' before reading tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as userState. Calls started this way complete
        ''' with UserState Nothing and cannot be cancelled individually.
        ''' </summary>
        Public Overloads Sub GetFacturasPorEnviarProfitFiscalAsync()
            Me.GetFacturasPorEnviarProfitFiscalAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Same event-based pattern as the other asynchronous Subs, but completion raises
        ''' GetFacturasPorEnviarProfitFiscalCompleted.
        ''' </summary>
        Public Overloads Sub GetFacturasPorEnviarProfitFiscalAsync(ByVal userState As Object)
            ' The callback field starts as Nothing and is filled on first use, so the delegate is
            ' allocated only once per instance.
            If (Me.GetFacturasPorEnviarProfitFiscalOperationCompleted Is Nothing) Then
                Me.GetFacturasPorEnviarProfitFiscalOperationCompleted = AddressOf Me.OnGetFacturasPorEnviarProfitFiscalOperationCompleted
            End If
            ' Passing the blocking method's name makes InvokeAsync reuse the SOAP mapping declared
            ' by the attribute on GetFacturasPorEnviarProfitFiscal, so the two paths always send
            ' identical requests.
            Me.InvokeAsync("GetFacturasPorEnviarProfitFiscal", New Object(-1) {}, Me.GetFacturasPorEnviarProfitFiscalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Invoked by the framework when the Fiscal request finishes, successfully or not.
        ''' </summary>
        Private Sub OnGetFacturasPorEnviarProfitFiscalOperationCompleted(ByVal arg As Object)
            ' The check stops RaiseEvent from running when no subscriber exists; Visual Basic's
            ' RaiseEvent would otherwise do nothing, but the args allocation is skipped as well.
            If (Not (Me.GetFacturasPorEnviarProfitFiscalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error is non-Nothing when the call failed, and Cancelled is True after
                ' CancelAsync with this call's userState; handlers should check both before using
                ' Results.
                RaiseEvent GetFacturasPorEnviarProfitFiscalCompleted(Me, New GetFacturasPorEnviarProfitFiscalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' In wrapped style the parameter names NDocumento, CodCaja and CodApertura become the
        ''' request element names. Renaming a parameter therefore changes what the service receives,
        ''' even though Visual Basic callers compile unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.tiendaservicios.example/GetTablasFacturasByCodigoConsolidadoProfit2K8", RequestNamespace:="http://www.tiendaservicios.example/", ResponseNamespace:="http://www.tiendaservicios.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasFacturasByCodigoConsolidadoProfit2K8(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' The array is positional and must list arguments in the method's declaration order.
            ' For example, NDocumento "A", CodCaja "B" and CodApertura "C" are written as three
            ' elements in that order, and swapping entries sends values under the wrong element
            ' names.
            Dim results() As Object = Me.Invoke("GetTablasFacturasByCodigoConsolidadoProfit2K8", New Object() {NDocumento, CodCaja, CodApertura})
            ' The returned DataSet is deserialized from the response and is independent of the
            ' service, so changing it locally sends nothing back.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards to the four-argument overload with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetTablasFacturasByCodigoConsolidadoProfit2K8Async(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetTablasFacturasByCodigoConsolidadoProfit2K8Async(NDocumento, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' The three key strings are boxed into the array exactly as given; no trimming or
        ''' validation happens on the client.
        ''' </summary>
        Public Overloads Sub GetTablasFacturasByCodigoConsolidadoProfit2K8Async(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            ' Lazily binds OnGetTablasFacturasByCodigoConsolidadoProfit2K8OperationCompleted as
            ' the completion callback for this instance.
            If (Me.GetTablasFacturasByCodigoConsolidadoProfit2K8OperationCompleted Is Nothing) Then
                Me.GetTablasFacturasByCodigoConsolidadoProfit2K8OperationCompleted = AddressOf Me.OnGetTablasFacturasByCodigoConsolidadoProfit2K8OperationCompleted
            End If
            ' The same three-element array as the blocking call, so both paths produce the same
            ' wrapper element.
            Me.InvokeAsync("GetTablasFacturasByCodigoConsolidadoProfit2K8", New Object() {NDocumento, CodCaja, CodApertura}, Me.GetTablasFacturasByCodigoConsolidadoProfit2K8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the by-key facturas query.
        ''' </summary>
        Private Sub OnGetTablasFacturasByCodigoConsolidadoProfit2K8OperationCompleted(ByVal arg As Object)
            ' Tests the generated backing field of
            ' GetTablasFacturasByCodigoConsolidadoProfit2K8Completed.
            If (Not (Me.GetTablasFacturasByCodigoConsolidadoProfit2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the decoded response values; a handler reading the DataSet takes
                ' its first element through the typed args.
                RaiseEvent GetTablasFacturasByCodigoConsolidadoProfit2K8Completed(Me, New GetTablasFacturasByCodigoConsolidadoProfit2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a String rather than a DataSet, so the reply is passed on as-is for the caller
        ''' to interpret.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.tiendaservicios.example/UpdateFacturaEnviadoASAPConsolidadoProfit", RequestNamespace:="http://www.tiendaservicios.example/", ResponseNamespace:="http://www.tiendaservicios.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateFacturaEnviadoASAPConsolidadoProfit(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String) As String
            ' Four positional values: NumFactura, CodCaja, CodApertura and NumDocERP, in
            ' declaration order.
            Dim results() As Object = Me.Invoke("UpdateFacturaEnviadoASAPConsolidadoProfit", New Object() {NumFactura, CodCaja, CodApertura, NumDocERP})
            ' Nothing here inspects the String. Any success or failure signal it may carry must be
            ' handled by the caller, while transport and SOAP failures still throw from Invoke.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState, so completion cannot be matched to a specific call
        ''' by its state.
        ''' </summary>
        Public Overloads Sub UpdateFacturaEnviadoASAPConsolidadoProfitAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String)
            Me.UpdateFacturaEnviadoASAPConsolidadoProfitAsync(NumFactura, CodCaja, CodApertura, NumDocERP, Nothing)
        End Sub
        
        ''' <summary>
        ''' The four strings and userState go to InvokeAsync; userState is not sent to the service
        ''' and only comes back in the completion args.
        ''' </summary>
        Public Overloads Sub UpdateFacturaEnviadoASAPConsolidadoProfitAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String, ByVal userState As Object)
            ' One delegate per instance, created on the first asynchronous update.
            If (Me.UpdateFacturaEnviadoASAPConsolidadoProfitOperationCompleted Is Nothing) Then
                Me.UpdateFacturaEnviadoASAPConsolidadoProfitOperationCompleted = AddressOf Me.OnUpdateFacturaEnviadoASAPConsolidadoProfitOperationCompleted
            End If
            ' The operation name must equal the blocking method's name for InvokeAsync to find its
            ' SOAP attribute.
            Me.InvokeAsync("UpdateFacturaEnviadoASAPConsolidadoProfit", New Object() {NumFactura, CodCaja, CodApertura, NumDocERP}, Me.UpdateFacturaEnviadoASAPConsolidadoProfitOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the non-Fiscal update.
        ''' </summary>
        Private Sub OnUpdateFacturaEnviadoASAPConsolidadoProfitOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateFacturaEnviadoASAPConsolidadoProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards Error and Cancelled unchanged, so a failed update is reported only
                ' through the event args and never thrown on this thread.
                RaiseEvent UpdateFacturaEnviadoASAPConsolidadoProfitCompleted(Me, New UpdateFacturaEnviadoASAPConsolidadoProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same parameter list as the non-Fiscal update but a separate SOAPAction and operation
        ''' name, so the service handles the two as different methods.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.tiendaservicios.example/UpdateFacturaEnviadoASAPConsolidadoProfitFiscal", RequestNamespace:="http://www.tiendaservicios.example/", ResponseNamespace:="http://www.tiendaservicios.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateFacturaEnviadoASAPConsolidadoProfitFiscal(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String) As String
            ' The argument order matches declaration order, as required by the positional mapping.
            Dim results() As Object = Me.Invoke("UpdateFacturaEnviadoASAPConsolidadoProfitFiscal", New Object() {NumFactura, CodCaja, CodApertura, NumDocERP})
            ' The cast of the first result to String returns Nothing if the reply element is
            ' absent.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload with Nothing as userState.
        ''' </summary>
        Public Overloads Sub UpdateFacturaEnviadoASAPConsolidadoProfitFiscalAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String)
            Me.UpdateFacturaEnviadoASAPConsolidadoProfitFiscalAsync(NumFactura, CodCaja, CodApertura, NumDocERP, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the Fiscal update asynchronously.
        ''' </summary>
        Public Overloads Sub UpdateFacturaEnviadoASAPConsolidadoProfitFiscalAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String, ByVal userState As Object)
            ' Creates the Fiscal completion delegate on first use only.
            If (Me.UpdateFacturaEnviadoASAPConsolidadoProfitFiscalOperationCompleted Is Nothing) Then
                Me.UpdateFacturaEnviadoASAPConsolidadoProfitFiscalOperationCompleted = AddressOf Me.OnUpdateFacturaEnviadoASAPConsolidadoProfitFiscalOperationCompleted
            End If
            ' Reuses the four-element layout of the blocking call.
            Me.InvokeAsync("UpdateFacturaEnviadoASAPConsolidadoProfitFiscal", New Object() {NumFactura, CodCaja, CodApertura, NumDocERP}, Me.UpdateFacturaEnviadoASAPConsolidadoProfitFiscalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises UpdateFacturaEnviadoASAPConsolidadoProfitFiscalCompleted when the call ends.
        ''' </summary>
        Private Sub OnUpdateFacturaEnviadoASAPConsolidadoProfitFiscalOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the String reply and any error are dropped.
            If (Not (Me.UpdateFacturaEnviadoASAPConsolidadoProfitFiscalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateFacturaEnviadoASAPConsolidadoProfitFiscalCompleted(Me, New UpdateFacturaEnviadoASAPConsolidadoProfitFiscalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends LogErrorIntegrador under the same three keys used by the update operations; the
        ''' text is serialized as an XML element, so characters such as &lt; are escaped
        ''' automatically.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.tiendaservicios.example/UpdateLogErrorIntegrador", RequestNamespace:="http://www.tiendaservicios.example/", ResponseNamespace:="http://www.tiendaservicios.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateLogErrorIntegrador(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal LogErrorIntegrador As String) As String
            ' Four positional values, with the log text last.
            Dim results() As Object = Me.Invoke("UpdateLogErrorIntegrador", New Object() {NumFactura, CodCaja, CodApertura, LogErrorIntegrador})
            ' Returns the first response value cast to String.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState.
        ''' </summary>
        Public Overloads Sub UpdateLogErrorIntegradorAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal LogErrorIntegrador As String)
            Me.UpdateLogErrorIntegradorAsync(NumFactura, CodCaja, CodApertura, LogErrorIntegrador, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking form of UpdateLogErrorIntegrador.
        ''' </summary>
        Public Overloads Sub UpdateLogErrorIntegradorAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal LogErrorIntegrador As String, ByVal userState As Object)
            ' The delegate field is assigned once and kept for the life of the proxy.
            If (Me.UpdateLogErrorIntegradorOperationCompleted Is Nothing) Then
                Me.UpdateLogErrorIntegradorOperationCompleted = AddressOf Me.OnUpdateLogErrorIntegradorOperationCompleted
            End If
            ' The log text travels in the same array position as in the blocking call.
            Me.InvokeAsync("UpdateLogErrorIntegrador", New Object() {NumFactura, CodCaja, CodApertura, LogErrorIntegrador}, Me.UpdateLogErrorIntegradorOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback for the log operation.
        ''' </summary>
        Private Sub OnUpdateLogErrorIntegradorOperationCompleted(ByVal arg As Object)
            ' Checks the event's backing field before raising it.
            If (Not (Me.UpdateLogErrorIntegradorCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState lets a handler pair this completion with the call that started it.
                RaiseEvent UpdateLogErrorIntegradorCompleted(Me, New UpdateLogErrorIntegradorCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Each DataSet argument is written by the XML serializer as an inline schema followed by a
        ''' diffgram, so table structure and row states travel with the data. Large DataSets
        ''' therefore produce large requests and count against the inherited Timeout.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.tiendaservicios.example/ProfitIntegrarFactura2K8", RequestNamespace:="http://www.tiendaservicios.example/", ResponseNamespace:="http://www.tiendaservicios.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitIntegrarFactura2K8(ByVal DatosFactura As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet) As String
            ' Three DataSets are sent in the order DatosFactura, DatosCliente, DatosConfiguracion;
            ' a Nothing DataSet is still passed positionally.
            Dim results() As Object = Me.Invoke("ProfitIntegrarFactura2K8", New Object() {DatosFactura, DatosCliente, DatosConfiguracion})
            ' The service's String reply is returned without interpretation.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards the three DataSets with Nothing as userState.
        ''' </summary>
        Public Overloads Sub ProfitIntegrarFactura2K8Async(ByVal DatosFactura As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet)
            Me.ProfitIntegrarFactura2K8Async(DatosFactura, DatosCliente, DatosConfiguracion, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous submission of the three DataSets. The caller should not modify them until
        ''' completion, because serialization happens after this Sub returns.
        ''' </summary>
        Public Overloads Sub ProfitIntegrarFactura2K8Async(ByVal DatosFactura As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet, ByVal userState As Object)
            ' Lazily binds the completion callback for this operation.
            If (Me.ProfitIntegrarFactura2K8OperationCompleted Is Nothing) Then
                Me.ProfitIntegrarFactura2K8OperationCompleted = AddressOf Me.OnProfitIntegrarFactura2K8OperationCompleted
            End If
            ' Same three-element layout as the blocking call.
            Me.InvokeAsync("ProfitIntegrarFactura2K8", New Object() {DatosFactura, DatosCliente, DatosConfiguracion}, Me.ProfitIntegrarFactura2K8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the three-DataSet submission.
        ''' </summary>
        Private Sub OnProfitIntegrarFactura2K8OperationCompleted(ByVal arg As Object)
            ' Skips raising the event when nobody has subscribed.
            If (Not (Me.ProfitIntegrarFactura2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the generic completion data in ProfitIntegrarFactura2K8CompletedEventArgs.
                RaiseEvent ProfitIntegrarFactura2K8Completed(Me, New ProfitIntegrarFactura2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless query returning a DataSet, mapped to its own SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.tiendaservicios.example/GetTablaCobrosHDRConsolidadoProfit", RequestNamespace:="http://www.tiendaservicios.example/", ResponseNamespace:="http://www.tiendaservicios.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablaCobrosHDRConsolidadoProfit() As System.Data.DataSet
            ' Sends an empty wrapper element, because the zero-length array carries no parameters.
            Dim results() As Object = Me.Invoke("GetTablaCobrosHDRConsolidadoProfit", New Object(-1) {})
            ' The cast throws if the first result is not a DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Uses Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetTablaCobrosHDRConsolidadoProfitAsync()
            Me.GetTablaCobrosHDRConsolidadoProfitAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the parameterless query without blocking.
        ''' </summary>
        Public Overloads Sub GetTablaCobrosHDRConsolidadoProfitAsync(ByVal userState As Object)
            ' The callback delegate is created once per instance.
            If (Me.GetTablaCobrosHDRConsolidadoProfitOperationCompleted Is Nothing) Then
                Me.GetTablaCobrosHDRConsolidadoProfitOperationCompleted = AddressOf Me.OnGetTablaCobrosHDRConsolidadoProfitOperationCompleted
            End If
            ' Passes an empty argument array to match the blocking signature.
            Me.InvokeAsync("GetTablaCobrosHDRConsolidadoProfit", New Object(-1) {}, Me.GetTablaCobrosHDRConsolidadoProfitOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the query.
        ''' </summary>
        Private Sub OnGetTablaCobrosHDRConsolidadoProfitOperationCompleted(ByVal arg As Object)
            ' No handler means no event and no visibility of errors.
            If (Not (Me.GetTablaCobrosHDRConsolidadoProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes Results, Error, Cancelled and UserState through unchanged.
                RaiseEvent GetTablaCobrosHDRConsolidadoProfitCompleted(Me, New GetTablaCobrosHDRConsolidadoProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fiscal counterpart of the parameterless query, with a separate SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.tiendaservicios.example/GetTablaCobrosHDRConsolidadoProfitFiscal", RequestNamespace:="http://www.tiendaservicios.example/", ResponseNamespace:="http://www.tiendaservicios.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablaCobrosHDRConsolidadoProfitFiscal() As System.Data.DataSet
            ' Zero parameters are sent.
            Dim results() As Object = Me.Invoke("GetTablaCobrosHDRConsolidadoProfitFiscal", New Object(-1) {})
            ' Returns the first response value as a DataSet, or Nothing if it is absent.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetTablaCobrosHDRConsolidadoProfitFiscalAsync()
            Me.GetTablaCobrosHDRConsolidadoProfitFiscalAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of the Fiscal query.
        ''' </summary>
        Public Overloads Sub GetTablaCobrosHDRConsolidadoProfitFiscalAsync(ByVal userState As Object)
            ' Assigns the delegate only when the field is still Nothing.
            If (Me.GetTablaCobrosHDRConsolidadoProfitFiscalOperationCompleted Is Nothing) Then
                Me.GetTablaCobrosHDRConsolidadoProfitFiscalOperationCompleted = AddressOf Me.OnGetTablaCobrosHDRConsolidadoProfitFiscalOperationCompleted
            End If
            ' The operation name string has to match the blocking method for the SOAP mapping to
            ' resolve.
            Me.InvokeAsync("GetTablaCobrosHDRConsolidadoProfitFiscal", New Object(-1) {}, Me.GetTablaCobrosHDRConsolidadoProfitFiscalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs on the captured synchronization context when the Fiscal query ends.
        ''' </summary>
        Private Sub OnGetTablaCobrosHDRConsolidadoProfitFiscalOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTablaCobrosHDRConsolidadoProfitFiscalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Builds GetTablaCobrosHDRConsolidadoProfitFiscalCompletedEventArgs from the raw
                ' completion data.
                RaiseEvent GetTablaCobrosHDRConsolidadoProfitFiscalCompleted(Me, New GetTablaCobrosHDRConsolidadoProfitFiscalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same three-key shape as the facturas lookup, and again the parameter names
        ''' become the request element names.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.tiendaservicios.example/GetTablaCobrosByCodigoConsolidadoProfit2K8", RequestNamespace:="http://www.tiendaservicios.example/", ResponseNamespace:="http://www.tiendaservicios.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablaCobrosByCodigoConsolidadoProfit2K8(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' For example, NDocumento, CodCaja and CodApertura are sent as the first, second and
            ' third elements.
            Dim results() As Object = Me.Invoke("GetTablaCobrosByCodigoConsolidadoProfit2K8", New Object() {NDocumento, CodCaja, CodApertura})
            ' Returns the decoded DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetTablaCobrosByCodigoConsolidadoProfit2K8Async(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetTablaCobrosByCodigoConsolidadoProfit2K8Async(NDocumento, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the by-key lookup asynchronously.
        ''' </summary>
        Public Overloads Sub GetTablaCobrosByCodigoConsolidadoProfit2K8Async(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            ' Delegate creation is deferred to the first asynchronous use.
            If (Me.GetTablaCobrosByCodigoConsolidadoProfit2K8OperationCompleted Is Nothing) Then
                Me.GetTablaCobrosByCodigoConsolidadoProfit2K8OperationCompleted = AddressOf Me.OnGetTablaCobrosByCodigoConsolidadoProfit2K8OperationCompleted
            End If
            ' The same three-element array as the blocking form.
            Me.InvokeAsync("GetTablaCobrosByCodigoConsolidadoProfit2K8", New Object() {NDocumento, CodCaja, CodApertura}, Me.GetTablaCobrosByCodigoConsolidadoProfit2K8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the by-key lookup.
        ''' </summary>
        Private Sub OnGetTablaCobrosByCodigoConsolidadoProfit2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTablaCobrosByCodigoConsolidadoProfit2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the typed args rather than InvokeCompletedEventArgs.
                RaiseEvent GetTablaCobrosByCodigoConsolidadoProfit2K8Completed(Me, New GetTablaCobrosByCodigoConsolidadoProfit2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The first key is named NroCobro rather than NDocumento, and that name is what appears in
        ''' the request element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.tiendaservicios.example/GetTablasReciboCobroByNroCobroConsolidado", RequestNamespace:="http://www.tiendaservicios.example/", ResponseNamespace:="http://www.tiendaservicios.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasReciboCobroByNroCobroConsolidado(ByVal NroCobro As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' Positional order: NroCobro, CodCaja, CodApertura.
            Dim results() As Object = Me.Invoke("GetTablasReciboCobroByNroCobroConsolidado", New Object() {NroCobro, CodCaja, CodApertura})
            ' The first response value is cast to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetTablasReciboCobroByNroCobroConsolidadoAsync(ByVal NroCobro As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetTablasReciboCobroByNroCobroConsolidadoAsync(NroCobro, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of the lookup.
        ''' </summary>
        Public Overloads Sub GetTablasReciboCobroByNroCobroConsolidadoAsync(ByVal NroCobro As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            ' Binds the callback once per instance.
            If (Me.GetTablasReciboCobroByNroCobroConsolidadoOperationCompleted Is Nothing) Then
                Me.GetTablasReciboCobroByNroCobroConsolidadoOperationCompleted = AddressOf Me.OnGetTablasReciboCobroByNroCobroConsolidadoOperationCompleted
            End If
            ' Mirrors the blocking call's argument array.
            Me.InvokeAsync("GetTablasReciboCobroByNroCobroConsolidado", New Object() {NroCobro, CodCaja, CodApertura}, Me.GetTablasReciboCobroByNroCobroConsolidadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the lookup.
        ''' </summary>
        Private Sub OnGetTablasReciboCobroByNroCobroConsolidadoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTablasReciboCobroByNroCobroConsolidadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies the four completion values into the operation-specific args.
                RaiseEvent GetTablasReciboCobroByNroCobroConsolidadoCompleted(Me, New GetTablasReciboCobroByNroCobroConsolidadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Update call keyed by NumCobro, CodCaja and CodApertura, with NumDocERP as the value
        ''' sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.tiendaservicios.example/UpdateCobroEnviadoASAPConsolidadoProfit", RequestNamespace:="http://www.tiendaservicios.example/", ResponseNamespace:="http://www.tiendaservicios.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateCobroEnviadoASAPConsolidadoProfit(ByVal NumCobro As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String) As String
            ' Four positional values in declaration order.
            Dim results() As Object = Me.Invoke("UpdateCobroEnviadoASAPConsolidadoProfit", New Object() {NumCobro, CodCaja, CodApertura, NumDocERP})
            ' Returns the String reply unchanged.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub UpdateCobroEnviadoASAPConsolidadoProfitAsync(ByVal NumCobro As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String)
            Me.UpdateCobroEnviadoASAPConsolidadoProfitAsync(NumCobro, CodCaja, CodApertura, NumDocERP, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking form of the update.
        ''' </summary>
        Public Overloads Sub UpdateCobroEnviadoASAPConsolidadoProfitAsync(ByVal NumCobro As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String, ByVal userState As Object)
            ' Lazily assigns the completion delegate.
            If (Me.UpdateCobroEnviadoASAPConsolidadoProfitOperationCompleted Is Nothing) Then
                Me.UpdateCobroEnviadoASAPConsolidadoProfitOperationCompleted = AddressOf Me.OnUpdateCobroEnviadoASAPConsolidadoProfitOperationCompleted
            End If
            ' Uses the same four-element array as the blocking call.
            Me.InvokeAsync("UpdateCobroEnviadoASAPConsolidadoProfit", New Object() {NumCobro, CodCaja, CodApertura, NumDocERP}, Me.UpdateCobroEnviadoASAPConsolidadoProfitOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the update.
        ''' </summary>
        Private Sub OnUpdateCobroEnviadoASAPConsolidadoProfitOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateCobroEnviadoASAPConsolidadoProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Errors arrive only through the event args and are not thrown here.
                RaiseEvent UpdateCobroEnviadoASAPConsolidadoProfitCompleted(Me, New UpdateCobroEnviadoASAPConsolidadoProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fiscal variant with the same four parameters but its own SOAPAction and operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.tiendaservicios.example/UpdateCobroEnviadoASAPConsolidadoProfitFiscal", RequestNamespace:="http://www.tiendaservicios.example/", ResponseNamespace:="http://www.tiendaservicios.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateCobroEnviadoASAPConsolidadoProfitFiscal(ByVal NumCobro As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String) As String
            ' Keeps the positional order NumCobro, CodCaja, CodApertura, NumDocERP.
            Dim results() As Object = Me.Invoke("UpdateCobroEnviadoASAPConsolidadoProfitFiscal", New Object() {NumCobro, CodCaja, CodApertura, NumDocERP})
            ' The first result is cast to String.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub UpdateCobroEnviadoASAPConsolidadoProfitFiscalAsync(ByVal NumCobro As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String)
            Me.UpdateCobroEnviadoASAPConsolidadoProfitFiscalAsync(NumCobro, CodCaja, CodApertura, NumDocERP, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the Fiscal update asynchronously. userState must be unique among this instance's
        ''' pending calls whenever it is not Nothing.
        ''' </summary>
        Public Overloads Sub UpdateCobroEnviadoASAPConsolidadoProfitFiscalAsync(ByVal NumCobro As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String, ByVal userState As Object)
            ' Creates the completion delegate the first time only.
            If (Me.UpdateCobroEnviadoASAPConsolidadoProfitFiscalOperationCompleted Is Nothing) Then
                Me.UpdateCobroEnviadoASAPConsolidadoProfitFiscalOperationCompleted = AddressOf Me.OnUpdateCobroEnviadoASAPConsolidadoProfitFiscalOperationCompleted
            End If
            ' Sends the same four-element array as the blocking method.
            Me.InvokeAsync("UpdateCobroEnviadoASAPConsolidadoProfitFiscal", New Object() {NumCobro, CodCaja, CodApertura, NumDocERP}, Me.UpdateCobroEnviadoASAPConsolidadoProfitFiscalOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
