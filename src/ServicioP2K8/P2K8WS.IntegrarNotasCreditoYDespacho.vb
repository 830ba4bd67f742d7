' Calls a remote SOAP service about collections (cobros), credit notes and invoice dispatch
' records, and offers each operation in three forms: a blocking function that returns the decoded
' reply, a short asynchronous overload, and a long asynchronous overload that also takes caller
' state. The short overload passes Nothing as the state to the long one. The long one stores a
' callback delegate in a per-operation field the first time it runs, then hands the arguments to
' InvokeAsync. When the reply arrives, that callback wraps the outcome in an event-args object for
' that operation and raises the matching Completed event, but only if a handler is attached. Each
' argument array must list its values in the method's parameter order, because that order becomes
' the SOAP body.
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
        ''' Completion callback for the asynchronous UpdateCobroEnviadoASAPConsolidadoProfitFiscal
        ''' call. It takes the outcome as a plain Object because the callback delegate passed to
        ''' InvokeAsync has a single Object parameter.
        ''' </summary>
        Private Overloads Sub OnUpdateCobroEnviadoASAPConsolidadoProfitFiscalOperationCompleted(ByVal arg As Object)
            ' UpdateCobroEnviadoASAPConsolidadoProfitFiscalCompletedEvent is the backing field
            ' Visual Basic creates for the event of that name without the suffix. It is Nothing
            ' while no handler is subscribed, so a completion with no listener is dropped,
            ' together with any error it carries.
            If (Not (Me.UpdateCobroEnviadoASAPConsolidadoProfitFiscalCompletedEvent) Is Nothing) Then
                ' InvokeAsync delivers an InvokeCompletedEventArgs here. The cast exposes its
                ' Results, Error, Cancelled and UserState members.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' All four values are passed on unchanged. A failed call therefore still raises
                ' the event, with the fault in Error, and the caller's state object comes back
                ' exactly as it was given to the Async overload.
                RaiseEvent UpdateCobroEnviadoASAPConsolidadoProfitFiscalCompleted(Me, New UpdateCobroEnviadoASAPConsolidadoProfitFiscalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SOAP action and the request and response namespaces must match the service's
        ''' contract. With Literal use and Wrapped style, the arguments travel as child elements of
        ''' a wrapper element named after the operation, so renaming a parameter changes the element
        ''' name the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateLogErrorIntegradorCobro", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateLogErrorIntegradorCobro(ByVal NCobro As String, ByVal LogErrorIntegrador As String) As String
            ' Invoke blocks until the reply arrives. It finds the operation's metadata by the name
            ' given here, which must equal this function's own name. NCobro and LogErrorIntegrador
            ' are sent in that order. A SOAP fault or transport failure surfaces as an exception,
            ' not as a return value.
            Dim results() As Object = Me.Invoke("UpdateLogErrorIntegradorCobro", New Object() {NCobro, LogErrorIntegrador})
            ' Element 0 of the results array holds the operation's return value. The string is
            ' handed back as received, with no checking or parsing here.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as user state. Callers using it cannot tell
        ''' several pending completions of this operation apart through UserState.
        ''' </summary>
        Public Overloads Sub UpdateLogErrorIntegradorCobroAsync(ByVal NCobro As String, ByVal LogErrorIntegrador As String)
            Me.UpdateLogErrorIntegradorCobroAsync(NCobro, LogErrorIntegrador, Nothing)
        End Sub
        
        Public Overloads Sub UpdateLogErrorIntegradorCobroAsync(ByVal NCobro As String, ByVal LogErrorIntegrador As String, ByVal userState As Object)
            ' The callback delegate is created on the first asynchronous call and cached in this
            ' field. Later calls reuse the same delegate instead of allocating a new one each
            ' time.
            If (Me.UpdateLogErrorIntegradorCobroOperationCompleted Is Nothing) Then
                Me.UpdateLogErrorIntegradorCobroOperationCompleted = AddressOf Me.OnUpdateLogErrorIntegradorCobroOperationCompleted
            End If
            ' Returns at once. The outcome arrives later through
            ' OnUpdateLogErrorIntegradorCobroOperationCompleted. userState comes back unchanged in
            ' the event args, which is how a caller with several calls in flight matches replies
            ' to requests.
            Me.InvokeAsync("UpdateLogErrorIntegradorCobro", New Object() {NCobro, LogErrorIntegrador}, Me.UpdateLogErrorIntegradorCobroOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the library's completion object into the typed
        ''' UpdateLogErrorIntegradorCobroCompletedEventArgs, so subscribers read the string result
        ''' without casting.
        ''' </summary>
        Private Overloads Sub OnUpdateLogErrorIntegradorCobroOperationCompleted(ByVal arg As Object)
            ' Same guard as every completion callback in this class: with no subscriber, the
            ' result and any error are discarded.
            If (Not (Me.UpdateLogErrorIntegradorCobroCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateLogErrorIntegradorCobroCompleted(Me, New UpdateLogErrorIntegradorCobroCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Five DataSets go out in one request. Their order must stay DatosCobro, DatosFactura,
        ''' DatosRecibos, DatosCliente, DatosConfiguracion, because the server reads the wrapped
        ''' elements in that order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitIntegrarCobro2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitIntegrarCobro2K8(ByVal DatosCobro As System.Data.DataSet, ByVal DatosFactura As System.Data.DataSet, ByVal DatosRecibos As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet) As String
            ' Each DataSet is serialized whole into the request body, so the request grows with
            ' the rows in all five sets, and the call blocks for the entire upload and the
            ' server's processing.
            Dim results() As Object = Me.Invoke("ProfitIntegrarCobro2K8", New Object() {DatosCobro, DatosFactura, DatosRecibos, DatosCliente, DatosConfiguracion})
            ' The returned string is the service's reply to the integration request. This method
            ' neither parses it nor turns it into success or failure.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Short overload, so the completion event's UserState will be Nothing.
        ''' </summary>
        Public Overloads Sub ProfitIntegrarCobro2K8Async(ByVal DatosCobro As System.Data.DataSet, ByVal DatosFactura As System.Data.DataSet, ByVal DatosRecibos As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet)
            Me.ProfitIntegrarCobro2K8Async(DatosCobro, DatosFactura, DatosRecibos, DatosCliente, DatosConfiguracion, Nothing)
        End Sub
        
        Public Overloads Sub ProfitIntegrarCobro2K8Async(ByVal DatosCobro As System.Data.DataSet, ByVal DatosFactura As System.Data.DataSet, ByVal DatosRecibos As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet, ByVal userState As Object)
            ' First asynchronous use creates the delegate that routes the reply to
            ' OnProfitIntegrarCobro2K8OperationCompleted, and later calls reuse it.
            If (Me.ProfitIntegrarCobro2K8OperationCompleted Is Nothing) Then
                Me.ProfitIntegrarCobro2K8OperationCompleted = AddressOf Me.OnProfitIntegrarCobro2K8OperationCompleted
            End If
            ' The argument order here must match the blocking form above. A mismatch would
            ' silently send, for example, customer data in the invoice element.
            Me.InvokeAsync("ProfitIntegrarCobro2K8", New Object() {DatosCobro, DatosFactura, DatosRecibos, DatosCliente, DatosConfiguracion}, Me.ProfitIntegrarCobro2K8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ProfitIntegrarCobro2K8Completed only when a handler exists, wrapping the results
        ''' array, error, cancel flag and state into the operation's own event-args type.
        ''' </summary>
        Private Overloads Sub OnProfitIntegrarCobro2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitIntegrarCobro2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitIntegrarCobro2K8Completed(Me, New ProfitIntegrarCobro2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Operation with no parameters. The request body is an empty wrapper element, and the
        ''' reply is deserialized into a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetNCHDRConsolidadoProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNCHDRConsolidadoProfit() As System.Data.DataSet
            ' New Object(-1) {} declares an array with upper bound -1, that is, zero elements,
            ' which matches an operation that takes no arguments.
            Dim results() As Object = Me.Invoke("GetNCHDRConsolidadoProfit", New Object(-1) {})
            ' The DataSet is rebuilt from the reply's XML. If element 0 is Nothing, CType yields
            ' Nothing, so callers should check before reading Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetNCHDRConsolidadoProfitAsync()
            ' Forwards with Nothing as state. The reply reaches subscribers of
            ' GetNCHDRConsolidadoProfitCompleted.
            Me.GetNCHDRConsolidadoProfitAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetNCHDRConsolidadoProfitAsync(ByVal userState As Object)
            If (Me.GetNCHDRConsolidadoProfitOperationCompleted Is Nothing) Then
                Me.GetNCHDRConsolidadoProfitOperationCompleted = AddressOf Me.OnGetNCHDRConsolidadoProfitOperationCompleted
            End If
            ' Same zero-length argument array as in the blocking form. The delegate cached just
            ' above receives the result.
            Me.InvokeAsync("GetNCHDRConsolidadoProfit", New Object(-1) {}, Me.GetNCHDRConsolidadoProfitOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the DataSet reply in GetNCHDRConsolidadoProfitCompletedEventArgs. Nothing happens
        ''' if no handler is attached.
        ''' </summary>
        Private Overloads Sub OnGetNCHDRConsolidadoProfitOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetNCHDRConsolidadoProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNCHDRConsolidadoProfitCompleted(Me, New GetNCHDRConsolidadoProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Separate operation from GetNCHDRConsolidadoProfit, with its own action name, so the
        ''' server handles the two independently even though both take no arguments and return a
        ''' DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetNCHDRConsolidadoProfitFiscal", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNCHDRConsolidadoProfitFiscal() As System.Data.DataSet
            ' Invoke looks up this function by the name GetNCHDRConsolidadoProfitFiscal. Renaming
            ' the method without updating this string would break the lookup.
            Dim results() As Object = Me.Invoke("GetNCHDRConsolidadoProfitFiscal", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetNCHDRConsolidadoProfitFiscalAsync()
            Me.GetNCHDRConsolidadoProfitFiscalAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetNCHDRConsolidadoProfitFiscalAsync(ByVal userState As Object)
            ' Has its own cached delegate and event, separate from the non-fiscal variant, so
            ' handlers attached to one never see replies from the other.
            If (Me.GetNCHDRConsolidadoProfitFiscalOperationCompleted Is Nothing) Then
                Me.GetNCHDRConsolidadoProfitFiscalOperationCompleted = AddressOf Me.OnGetNCHDRConsolidadoProfitFiscalOperationCompleted
            End If
            Me.InvokeAsync("GetNCHDRConsolidadoProfitFiscal", New Object(-1) {}, Me.GetNCHDRConsolidadoProfitFiscalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for the fiscal variant, raising
        ''' GetNCHDRConsolidadoProfitFiscalCompleted with the deserialized DataSet.
        ''' </summary>
        Private Overloads Sub OnGetNCHDRConsolidadoProfitFiscalOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetNCHDRConsolidadoProfitFiscalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNCHDRConsolidadoProfitFiscalCompleted(Me, New GetNCHDRConsolidadoProfitFiscalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' NDocumento, CodCaja and CodApertura are sent together as strings to select the credit
        ''' note data. All three are positional, so they must not be reordered.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTablasNCreditoByCodigoConsolidadoProfit2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasNCreditoByCodigoConsolidadoProfit2K8(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' The three strings are placed in the argument array in parameter order. For example,
            ' ("100", "02", "7") becomes NDocumento=100, CodCaja=02 and CodApertura=7 in the
            ' request.
            Dim results() As Object = Me.Invoke("GetTablasNCreditoByCodigoConsolidadoProfit2K8", New Object() {NDocumento, CodCaja, CodApertura})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetTablasNCreditoByCodigoConsolidadoProfit2K8Async(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String)
            ' Short overload with Nothing as state.
            Me.GetTablasNCreditoByCodigoConsolidadoProfit2K8Async(NDocumento, CodCaja, CodApertura, Nothing)
        End Sub
        
        Public Overloads Sub GetTablasNCreditoByCodigoConsolidadoProfit2K8Async(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.GetTablasNCreditoByCodigoConsolidadoProfit2K8OperationCompleted Is Nothing) Then
                Me.GetTablasNCreditoByCodigoConsolidadoProfit2K8OperationCompleted = AddressOf Me.OnGetTablasNCreditoByCodigoConsolidadoProfit2K8OperationCompleted
            End If
            ' Starts the request and returns. The DataSet arrives in
            ' GetTablasNCreditoByCodigoConsolidadoProfit2K8Completed.
            Me.InvokeAsync("GetTablasNCreditoByCodigoConsolidadoProfit2K8", New Object() {NDocumento, CodCaja, CodApertura}, Me.GetTablasNCreditoByCodigoConsolidadoProfit2K8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Event-args wrapping is the same as for the other DataSet operations. Only the event and
        ''' args type differ.
        ''' </summary>
        Private Overloads Sub OnGetTablasNCreditoByCodigoConsolidadoProfit2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTablasNCreditoByCodigoConsolidadoProfit2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTablasNCreditoByCodigoConsolidadoProfit2K8Completed(Me, New GetTablasNCreditoByCodigoConsolidadoProfit2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends four identifying strings: NumNota, CodCaja, CodApertura, and NumDocERP, the number
        ''' to record for the credit note. The string reply is returned unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateNCEnviadoASAPConsolidadoProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateNCEnviadoASAPConsolidadoProfit(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String) As String
            ' Argument order NumNota, CodCaja, CodApertura, NumDocERP matches the parameter list.
            ' Swapping two strings would still compile, because all four have the same type.
            Dim results() As Object = Me.Invoke("UpdateNCEnviadoASAPConsolidadoProfit", New Object() {NumNota, CodCaja, CodApertura, NumDocERP})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UpdateNCEnviadoASAPConsolidadoProfitAsync(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String)
            Me.UpdateNCEnviadoASAPConsolidadoProfitAsync(NumNota, CodCaja, CodApertura, NumDocERP, Nothing)
        End Sub
        
        Public Overloads Sub UpdateNCEnviadoASAPConsolidadoProfitAsync(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String, ByVal userState As Object)
            ' Cached delegate for this operation's completion, created on first use.
            If (Me.UpdateNCEnviadoASAPConsolidadoProfitOperationCompleted Is Nothing) Then
                Me.UpdateNCEnviadoASAPConsolidadoProfitOperationCompleted = AddressOf Me.OnUpdateNCEnviadoASAPConsolidadoProfitOperationCompleted
            End If
            ' The four strings travel in the same order as in the synchronous form.
            Me.InvokeAsync("UpdateNCEnviadoASAPConsolidadoProfit", New Object() {NumNota, CodCaja, CodApertura, NumDocERP}, Me.UpdateNCEnviadoASAPConsolidadoProfitOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises UpdateNCEnviadoASAPConsolidadoProfitCompleted when a handler exists.
        ''' </summary>
        Private Overloads Sub OnUpdateNCEnviadoASAPConsolidadoProfitOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateNCEnviadoASAPConsolidadoProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateNCEnviadoASAPConsolidadoProfitCompleted(Me, New UpdateNCEnviadoASAPConsolidadoProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fiscal counterpart of UpdateNCEnviadoASAPConsolidadoProfit, with the same four string
        ''' parameters but a different operation name, so the server treats it as a separate action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateNCEnviadoASAPConsolidadoProfitFiscal", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateNCEnviadoASAPConsolidadoProfitFiscal(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String) As String
            ' Same positional order as the non-fiscal update. Only the operation name passed to
            ' Invoke differs.
            Dim results() As Object = Me.Invoke("UpdateNCEnviadoASAPConsolidadoProfitFiscal", New Object() {NumNota, CodCaja, CodApertura, NumDocERP})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UpdateNCEnviadoASAPConsolidadoProfitFiscalAsync(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String)
            Me.UpdateNCEnviadoASAPConsolidadoProfitFiscalAsync(NumNota, CodCaja, CodApertura, NumDocERP, Nothing)
        End Sub
        
        Public Overloads Sub UpdateNCEnviadoASAPConsolidadoProfitFiscalAsync(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String, ByVal userState As Object)
            ' Separate cached delegate, so completions of this fiscal update never reach the
            ' non-fiscal handlers.
            If (Me.UpdateNCEnviadoASAPConsolidadoProfitFiscalOperationCompleted Is Nothing) Then
                Me.UpdateNCEnviadoASAPConsolidadoProfitFiscalOperationCompleted = AddressOf Me.OnUpdateNCEnviadoASAPConsolidadoProfitFiscalOperationCompleted
            End If
            ' The state object is returned unchanged in the Completed event.
            Me.InvokeAsync("UpdateNCEnviadoASAPConsolidadoProfitFiscal", New Object() {NumNota, CodCaja, CodApertura, NumDocERP}, Me.UpdateNCEnviadoASAPConsolidadoProfitFiscalOperationCompleted, userState)
        End Sub
        
        Private Overloads Sub OnUpdateNCEnviadoASAPConsolidadoProfitFiscalOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateNCEnviadoASAPConsolidadoProfitFiscalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateNCEnviadoASAPConsolidadoProfitFiscalCompleted(Me, New UpdateNCEnviadoASAPConsolidadoProfitFiscalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends NumNota, CodCaja and CodApertura to identify the credit note, plus
        ''' LogErrorIntegrador as free text to store for it. Returns the service's string reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateLogErrorIntegradorNC", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateLogErrorIntegradorNC(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal LogErrorIntegrador As String) As String
            ' The log text goes last in the array, matching its place in the parameter list.
            Dim results() As Object = Me.Invoke("UpdateLogErrorIntegradorNC", New Object() {NumNota, CodCaja, CodApertura, LogErrorIntegrador})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UpdateLogErrorIntegradorNCAsync(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal LogErrorIntegrador As String)
            Me.UpdateLogErrorIntegradorNCAsync(NumNota, CodCaja, CodApertura, LogErrorIntegrador, Nothing)
        End Sub
        
        Public Overloads Sub UpdateLogErrorIntegradorNCAsync(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal LogErrorIntegrador As String, ByVal userState As Object)
            ' Delegate created on first use and reused on every later call.
            If (Me.UpdateLogErrorIntegradorNCOperationCompleted Is Nothing) Then
                Me.UpdateLogErrorIntegradorNCOperationCompleted = AddressOf Me.OnUpdateLogErrorIntegradorNCOperationCompleted
            End If
            ' Returns immediately. UpdateLogErrorIntegradorNCCompleted reports the outcome.
            Me.InvokeAsync("UpdateLogErrorIntegradorNC", New Object() {NumNota, CodCaja, CodApertura, LogErrorIntegrador}, Me.UpdateLogErrorIntegradorNCOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for the credit note log update. With no subscriber, an error in the
        ''' call goes unobserved.
        ''' </summary>
        Private Overloads Sub OnUpdateLogErrorIntegradorNCOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateLogErrorIntegradorNCCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateLogErrorIntegradorNCCompleted(Me, New UpdateLogErrorIntegradorNCCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Four DataSets in one request, in the order DatosFactura, DatosCliente, DatosNotaCredito,
        ''' DatosConfiguracion. This order differs from ProfitIntegrarCobro2K8, so the two
        ''' signatures should not be mixed up.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitIntegrarNotaCredito2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitIntegrarNotaCredito2K8(ByVal DatosFactura As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal DatosNotaCredito As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet) As String
            ' All four DataSets are serialized in full, and the call blocks until the server has
            ' processed them and replied.
            Dim results() As Object = Me.Invoke("ProfitIntegrarNotaCredito2K8", New Object() {DatosFactura, DatosCliente, DatosNotaCredito, DatosConfiguracion})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ProfitIntegrarNotaCredito2K8Async(ByVal DatosFactura As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal DatosNotaCredito As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet)
            Me.ProfitIntegrarNotaCredito2K8Async(DatosFactura, DatosCliente, DatosNotaCredito, DatosConfiguracion, Nothing)
        End Sub
        
        ''' <summary>
        ''' The long overload caches its callback on first use, then starts the request with the
        ''' four DataSets in declared order.
        ''' </summary>
        Public Overloads Sub ProfitIntegrarNotaCredito2K8Async(ByVal DatosFactura As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal DatosNotaCredito As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet, ByVal userState As Object)
            If (Me.ProfitIntegrarNotaCredito2K8OperationCompleted Is Nothing) Then
                Me.ProfitIntegrarNotaCredito2K8OperationCompleted = AddressOf Me.OnProfitIntegrarNotaCredito2K8OperationCompleted
            End If
            ' The argument order must match the blocking form, or the service receives data sets
            ' in the wrong elements.
            Me.InvokeAsync("ProfitIntegrarNotaCredito2K8", New Object() {DatosFactura, DatosCliente, DatosNotaCredito, DatosConfiguracion}, Me.ProfitIntegrarNotaCredito2K8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ProfitIntegrarNotaCredito2K8Completed with the string reply, the error, the
        ''' cancel flag and the state.
        ''' </summary>
        Private Overloads Sub OnProfitIntegrarNotaCredito2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitIntegrarNotaCredito2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitIntegrarNotaCredito2K8Completed(Me, New ProfitIntegrarNotaCredito2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Operation with no arguments that returns a DataSet. Its rows are what callers then use
        ''' in the dispatch calls below.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetFacturasPorEnviarDespachoERP", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFacturasPorEnviarDespachoERP() As System.Data.DataSet
            ' Empty argument array, as with the other operations that take no parameters.
            Dim results() As Object = Me.Invoke("GetFacturasPorEnviarDespachoERP", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetFacturasPorEnviarDespachoERPAsync()
            Me.GetFacturasPorEnviarDespachoERPAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetFacturasPorEnviarDespachoERPAsync(ByVal userState As Object)
            ' Cached delegate for this operation, filled on the first asynchronous call.
            If (Me.GetFacturasPorEnviarDespachoERPOperationCompleted Is Nothing) Then
                Me.GetFacturasPorEnviarDespachoERPOperationCompleted = AddressOf Me.OnGetFacturasPorEnviarDespachoERPOperationCompleted
            End If
            Me.InvokeAsync("GetFacturasPorEnviarDespachoERP", New Object(-1) {}, Me.GetFacturasPorEnviarDespachoERPOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the DataSet reply in GetFacturasPorEnviarDespachoERPCompletedEventArgs for any
        ''' attached handler.
        ''' </summary>
        Private Overloads Sub OnGetFacturasPorEnviarDespachoERPOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFacturasPorEnviarDespachoERPCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFacturasPorEnviarDespachoERPCompleted(Me, New GetFacturasPorEnviarDespachoERPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The only operation in this class with a numeric parameter. FactNum is an Integer, so it
        ''' is limited to the Int32 range and is sent as an XML integer, not as a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetDatosFacturaProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDatosFacturaProfit(ByVal FactNum As Integer) As System.Data.DataSet
            ' FactNum is boxed into the Object array. For example, FactNum = 1500 is sent as the
            ' element text 1500.
            Dim results() As Object = Me.Invoke("GetDatosFacturaProfit", New Object() {FactNum})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetDatosFacturaProfitAsync(ByVal FactNum As Integer)
            ' Forwards with Nothing as state.
            Me.GetDatosFacturaProfitAsync(FactNum, Nothing)
        End Sub
        
        Public Overloads Sub GetDatosFacturaProfitAsync(ByVal FactNum As Integer, ByVal userState As Object)
            If (Me.GetDatosFacturaProfitOperationCompleted Is Nothing) Then
                Me.GetDatosFacturaProfitOperationCompleted = AddressOf Me.OnGetDatosFacturaProfitOperationCompleted
            End If
            ' Same boxing of FactNum as in the blocking call. The DataSet arrives through
            ' GetDatosFacturaProfitCompleted.
            Me.InvokeAsync("GetDatosFacturaProfit", New Object() {FactNum}, Me.GetDatosFacturaProfitOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the invoice DataSet in GetDatosFacturaProfitCompletedEventArgs when a handler is
        ''' subscribed.
        ''' </summary>
        Private Overloads Sub OnGetDatosFacturaProfitOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDatosFacturaProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDatosFacturaProfitCompleted(Me, New GetDatosFacturaProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Four positional strings: NumFactura, CodCaja, CodApertura and IDSucursal. Unlike
        ''' GetDatosFacturaProfit, the invoice number here is a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetFacturaSerialConsolidado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFacturaSerialConsolidado(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal IDSucursal As String) As System.Data.DataSet
            ' Argument order follows the parameter list. IDSucursal is last.
            Dim results() As Object = Me.Invoke("GetFacturaSerialConsolidado", New Object() {NumFactura, CodCaja, CodApertura, IDSucursal})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetFacturaSerialConsolidadoAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal IDSucursal As String)
            Me.GetFacturaSerialConsolidadoAsync(NumFactura, CodCaja, CodApertura, IDSucursal, Nothing)
        End Sub
        
        Public Overloads Sub GetFacturaSerialConsolidadoAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal IDSucursal As String, ByVal userState As Object)
            ' Delegate cached on first use, routing the reply to
            ' OnGetFacturaSerialConsolidadoOperationCompleted.
            If (Me.GetFacturaSerialConsolidadoOperationCompleted Is Nothing) Then
                Me.GetFacturaSerialConsolidadoOperationCompleted = AddressOf Me.OnGetFacturaSerialConsolidadoOperationCompleted
            End If
            Me.InvokeAsync("GetFacturaSerialConsolidado", New Object() {NumFactura, CodCaja, CodApertura, IDSucursal}, Me.GetFacturaSerialConsolidadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetFacturaSerialConsolidadoCompleted with the DataSet when a handler exists.
        ''' </summary>
        Private Overloads Sub OnGetFacturaSerialConsolidadoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFacturaSerialConsolidadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFacturaSerialConsolidadoCompleted(Me, New GetFacturaSerialConsolidadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends NumFactura, CodCaja and CodApertura to identify the invoice, plus NumDespachoERP,
        ''' the dispatch number to record. Returns the service's string reply unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateFacturaDespachoEnviadoProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateFacturaDespachoEnviadoProfit(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDespachoERP As String) As String
            ' The dispatch number goes last. All four arguments are strings, so a reordering would
            ' go unnoticed until the server rejects or misfiles it.
            Dim results() As Object = Me.Invoke("UpdateFacturaDespachoEnviadoProfit", New Object() {NumFactura, CodCaja, CodApertura, NumDespachoERP})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UpdateFacturaDespachoEnviadoProfitAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDespachoERP As String)
            ' Forwards the four strings with Nothing as state. The outcome is reported through the
            ' Completed event for UpdateFacturaDespachoEnviadoProfit.
            Me.UpdateFacturaDespachoEnviadoProfitAsync(NumFactura, CodCaja, CodApertura, NumDespachoERP, Nothing)
        End Sub
        
    End Class
    
End Namespace
