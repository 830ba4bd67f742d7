' Client-side calls to a SOAP web service, covering debit-note operations and, for the
' GrupoArticulo, SubGrupoArticulo, MarcaArticulo and DepartamentoArticulo record sets, a
' parameterless fetch that returns a DataSet, an operation taking a data DataSet plus a
' configuration DataSet, and an update taking one DataSet. Each operation has a blocking function
' that hands its arguments to the inherited Invoke and casts the first result, plus two Async
' overloads that pass the same arguments to InvokeAsync. The Async path creates one completion
' delegate per operation on first use, stores it in an instance field and reuses it. When a call
' ends, the matching private handler repackages the InvokeCompletedEventArgs into an
' operation-specific event. Nothing here links the fetch, send and update calls, so their order is
' left to the caller and the service.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ServicioP2K8

    Partial Public Class P2K8WS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Completion callback for asynchronous UpdateNotaDebitoEnviadoASAPConsolidadoProfit calls.
        ''' It runs once for each finished call, whether it succeeded, failed or was cancelled.
        ''' </summary>
        Private Sub OnUpdateNotaDebitoEnviadoASAPConsolidadoProfitOperationCompleted(ByVal arg As Object)
            ' Visual Basic keeps the event's handler list in a field named with the Event suffix,
            ' and that field is Nothing while no handler is attached. Checking it skips building
            ' event arguments that nobody would receive.
            If (Not (Me.UpdateNotaDebitoEnviadoASAPConsolidadoProfitCompletedEvent) Is Nothing) Then
                ' The parameter is typed as Object because it matches the callback delegate's
                ' signature. InvokeAsync always supplies an InvokeCompletedEventArgs, so the cast
                ' holds only while this method is wired up solely through InvokeAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' All four values are copied across unchanged. Me is passed as sender, so one
                ' handler attached to several proxy instances can tell them apart. The raw Results
                ' array is handed over whole, so the return value is unpacked in the args type,
                ' not here.
                RaiseEvent UpdateNotaDebitoEnviadoASAPConsolidadoProfitCompleted(Me, New UpdateNotaDebitoEnviadoASAPConsolidadoProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The attribute fixes the SOAPAction header and the namespaces of the request and response
        ''' wrapper elements. With Literal and Wrapped, the four strings travel as child elements of
        ''' one element named after the operation, so editing any of these values changes what the
        ''' service receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateLogErrorIntegradorNotaDebito", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function UpdateLogErrorIntegradorNotaDebito(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal LogErrorIntegrador As String) As String
            ' Invoke finds this method's SOAP metadata by the name string and blocks until the
            ' response arrives or the inherited Timeout elapses. Values are matched to declared
            ' parameters by position, so the array must keep the order NumNota, CodCaja,
            ' CodApertura, LogErrorIntegrador. A SOAP fault surfaces as an exception here, not as
            ' a return value.
            Dim results() As Object = Me.Invoke("UpdateLogErrorIntegradorNotaDebito", New Object() {NumNota, CodCaja, CodApertura, LogErrorIntegrador})
            ' The response holds a single return value, at index 0. A nil or absent return value
            ' becomes Nothing through CType, not an empty string, so callers comparing the text
            ' must allow for Nothing.
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Convenience overload for callers that start at most one such call at a time, or that do
        ''' not need to match completions to requests.
        ''' </summary>
        Public Overloads Sub UpdateLogErrorIntegradorNotaDebitoAsync(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal LogErrorIntegrador As String)
            ' Passing Nothing as userState leaves UserState empty in the completion event.
            ' Overlapping calls made through this overload therefore cannot be told apart by their
            ' event args.
            Me.UpdateLogErrorIntegradorNotaDebitoAsync(NumNota, CodCaja, CodApertura, LogErrorIntegrador, Nothing)
        End Sub

        ''' <summary>
        ''' Returns before the service answers. The result arrives only through the
        ''' UpdateLogErrorIntegradorNotaDebitoCompleted event, so a handler must be attached before
        ''' the call can finish.
        ''' </summary>
        Public Overloads Sub UpdateLogErrorIntegradorNotaDebitoAsync(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal LogErrorIntegrador As String, ByVal userState As Object)
            ' The delegate field starts as Nothing and is filled on the first asynchronous call.
            ' Every later call on the same instance reuses it instead of allocating a new
            ' delegate.
            If (Me.UpdateLogErrorIntegradorNotaDebitoOperationCompleted Is Nothing) Then
                Me.UpdateLogErrorIntegradorNotaDebitoOperationCompleted = AddressOf Me.OnUpdateLogErrorIntegradorNotaDebitoOperationCompleted
            End If
            ' InvokeAsync captures the caller's synchronization context when the call starts and
            ' posts the completion through it. A caller on a UI thread therefore receives the
            ' event back on that thread.
            Me.InvokeAsync("UpdateLogErrorIntegradorNotaDebito", New Object() {NumNota, CodCaja, CodApertura, LogErrorIntegrador}, Me.UpdateLogErrorIntegradorNotaDebitoOperationCompleted, userState)
        End Sub

        Private Sub OnUpdateLogErrorIntegradorNotaDebitoOperationCompleted(ByVal arg As Object)
            ' With no subscriber, a finished call, including one that failed, leaves no trace,
            ' because nothing else observes the outcome.
            If (Not (Me.UpdateLogErrorIntegradorNotaDebitoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled is true only when the call was stopped through the inherited
                ' CancelAsync with the same userState object. With the Nothing userState from the
                ' shorter overload, there is no distinct token to cancel by.
                RaiseEvent UpdateLogErrorIntegradorNotaDebitoCompleted(Me, New UpdateLogErrorIntegradorNotaDebitoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same binding rules as the other operations. Each of the three DataSets is serialized to
        ''' XML as its own child element of the request wrapper, so message size grows with the rows
        ''' they hold.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitIntegrarNotaDebito2k8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ProfitIntegrarNotaDebito2k8(ByVal DatosFactura As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet) As String
            ' The name string must match the function that carries the SoapDocumentMethod
            ' attribute, because both this call and the Async overloads use it to find the same
            ' metadata. Renaming only one side breaks the lookup. The order of the arguments must
            ' stay DatosFactura, DatosCliente, DatosConfiguracion.
            Dim results() As Object = Me.Invoke("ProfitIntegrarNotaDebito2k8", New Object() {DatosFactura, DatosCliente, DatosConfiguracion})
            ' The service's text answer is returned as received. This code never inspects it for
            ' success or failure, so any status check belongs to the caller.
            Return CType(results(0), String)
        End Function

        Public Overloads Sub ProfitIntegrarNotaDebito2k8Async(ByVal DatosFactura As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet)
            ' Forwards to the four-argument overload with no user state, so both overloads share
            ' one code path.
            Me.ProfitIntegrarNotaDebito2k8Async(DatosFactura, DatosCliente, DatosConfiguracion, Nothing)
        End Sub

        Public Overloads Sub ProfitIntegrarNotaDebito2k8Async(ByVal DatosFactura As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet, ByVal userState As Object)
            ' One delegate field exists per operation. This one serves only
            ' ProfitIntegrarNotaDebito2k8 completions, so completions from other operations never
            ' reach its handler.
            If (Me.ProfitIntegrarNotaDebito2k8OperationCompleted Is Nothing) Then
                Me.ProfitIntegrarNotaDebito2k8OperationCompleted = AddressOf Me.OnProfitIntegrarNotaDebito2k8OperationCompleted
            End If
            ' The three DataSets are passed by reference into the pending call. The shown code
            ' does not copy them, so changing them before the call completes can affect what is
            ' sent.
            Me.InvokeAsync("ProfitIntegrarNotaDebito2k8", New Object() {DatosFactura, DatosCliente, DatosConfiguracion}, Me.ProfitIntegrarNotaDebito2k8OperationCompleted, userState)
        End Sub

        Private Sub OnProfitIntegrarNotaDebito2k8OperationCompleted(ByVal arg As Object)
            ' This completion path behaves like the ones above: it raises no event without a
            ' subscriber.
            If (Not (Me.ProfitIntegrarNotaDebito2k8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' When the call failed, Error holds the exception and the result in Results is not
                ' meaningful. Handlers should check Error and Cancelled before using the value.
                RaiseEvent ProfitIntegrarNotaDebito2k8Completed(Me, New ProfitIntegrarNotaDebito2k8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' A Wrapped operation with no parameters still sends an empty wrapper element named after
        ''' the operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetGrupoArticuloPorIntegrarProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetGrupoArticuloPorIntegrarProfit() As System.Data.DataSet
            ' New Object(-1) {} declares an upper bound of -1, which in Visual Basic gives an
            ' array of length 0. This matches the operation's zero declared parameters.
            Dim results() As Object = Me.Invoke("GetGrupoArticuloPorIntegrarProfit", New Object(-1) {})
            ' The DataSet is rebuilt from the XML in the response. A nil return casts to Nothing,
            ' so callers should test for Nothing before reading Tables.
            Return CType(results(0), System.Data.DataSet)
        End Function

        Public Overloads Sub GetGrupoArticuloPorIntegrarProfitAsync()
            ' The parameterless overload forwards with Nothing, so its completion event carries no
            ' UserState.
            Me.GetGrupoArticuloPorIntegrarProfitAsync(Nothing)
        End Sub

        ''' <summary>
        ''' This operation has no arguments, so userState is the only value the caller can attach to
        ''' tell concurrent fetches apart.
        ''' </summary>
        Public Overloads Sub GetGrupoArticuloPorIntegrarProfitAsync(ByVal userState As Object)
            ' The check and the assignment are not locked. Even so, each delegate that could be
            ' stored points at the same handler method.
            If (Me.GetGrupoArticuloPorIntegrarProfitOperationCompleted Is Nothing) Then
                Me.GetGrupoArticuloPorIntegrarProfitOperationCompleted = AddressOf Me.OnGetGrupoArticuloPorIntegrarProfitOperationCompleted
            End If
            ' The same empty argument array shape as the blocking call is required, because
            ' InvokeAsync matches values to parameters in the same way.
            Me.InvokeAsync("GetGrupoArticuloPorIntegrarProfit", New Object(-1) {}, Me.GetGrupoArticuloPorIntegrarProfitOperationCompleted, userState)
        End Sub

        Private Sub OnGetGrupoArticuloPorIntegrarProfitOperationCompleted(ByVal arg As Object)
            ' Delivery goes through the captured context. A long-running handler attached here
            ' therefore delays other work queued on that context.
            If (Not (Me.GetGrupoArticuloPorIntegrarProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet result stays inside the event arguments until a handler reads it. If
                ' no handler reads it, it is dropped together with the args.
                RaiseEvent GetGrupoArticuloPorIntegrarProfitCompleted(Me, New GetGrupoArticuloPorIntegrarProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The binding matches the other two-DataSet operations. Only the SOAPAction name and the
        ''' operation name differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitIntegrarGrupoArticulo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ProfitIntegrarGrupoArticulo(ByVal Datos As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet) As String
            ' Datos comes first and DatosConfiguracion second. Swapping them in the array sends
            ' each DataSet under the other's element name.
            Dim results() As Object = Me.Invoke("ProfitIntegrarGrupoArticulo", New Object() {Datos, DatosConfiguracion})
            ' As with the other string-returning operations, Nothing is possible when the service
            ' returns nil.
            Return CType(results(0), String)
        End Function

        Public Overloads Sub ProfitIntegrarGrupoArticuloAsync(ByVal Datos As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet)
            Me.ProfitIntegrarGrupoArticuloAsync(Datos, DatosConfiguracion, Nothing)
        End Sub

        ''' <summary>
        ''' Each call passes its own two DataSets with its own userState. The shared completion
        ''' delegate separates calls only by that userState.
        ''' </summary>
        Public Overloads Sub ProfitIntegrarGrupoArticuloAsync(ByVal Datos As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet, ByVal userState As Object)
            If (Me.ProfitIntegrarGrupoArticuloOperationCompleted Is Nothing) Then
                Me.ProfitIntegrarGrupoArticuloOperationCompleted = AddressOf Me.OnProfitIntegrarGrupoArticuloOperationCompleted
            End If
            ' The argument array is built fresh for each call, so concurrent calls do not share
            ' it.
            Me.InvokeAsync("ProfitIntegrarGrupoArticulo", New Object() {Datos, DatosConfiguracion}, Me.ProfitIntegrarGrupoArticuloOperationCompleted, userState)
        End Sub

        Private Sub OnProfitIntegrarGrupoArticuloOperationCompleted(ByVal arg As Object)
            ' The event check happens on the thread that runs the posted callback. A handler
            ' attached after the call finished but before this check still receives the event.
            If (Not (Me.ProfitIntegrarGrupoArticuloCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitIntegrarGrupoArticuloCompleted(Me, New ProfitIntegrarGrupoArticuloCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' A single-parameter operation still uses the Wrapped style, so Datos is sent inside an
        ''' UpdateGrupoArticuloIntegrado wrapper element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateGrupoArticuloIntegrado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function UpdateGrupoArticuloIntegrado(ByVal Datos As System.Data.DataSet) As String
            ' Even one argument must be wrapped in a one-element Object array, because Invoke
            ' always takes parameters as an array.
            Dim results() As Object = Me.Invoke("UpdateGrupoArticuloIntegrado", New Object() {Datos})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' The one-argument Async overload forwards Nothing as userState, as the other short
        ''' overloads do.
        ''' </summary>
        Public Overloads Sub UpdateGrupoArticuloIntegradoAsync(ByVal Datos As System.Data.DataSet)
            Me.UpdateGrupoArticuloIntegradoAsync(Datos, Nothing)
        End Sub

        Public Overloads Sub UpdateGrupoArticuloIntegradoAsync(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            If (Me.UpdateGrupoArticuloIntegradoOperationCompleted Is Nothing) Then
                Me.UpdateGrupoArticuloIntegradoOperationCompleted = AddressOf Me.OnUpdateGrupoArticuloIntegradoOperationCompleted
            End If
            ' The operation name here must match the one used in the blocking
            ' UpdateGrupoArticuloIntegrado call, or the metadata lookup fails when the call
            ' starts.
            Me.InvokeAsync("UpdateGrupoArticuloIntegrado", New Object() {Datos}, Me.UpdateGrupoArticuloIntegradoOperationCompleted, userState)
        End Sub

        Private Sub OnUpdateGrupoArticuloIntegradoOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateGrupoArticuloIntegradoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The string result reaches handlers only through the event args, and only when
                ' Error is Nothing.
                RaiseEvent UpdateGrupoArticuloIntegradoCompleted(Me, New UpdateGrupoArticuloIntegradoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetSubGrupoArticuloPorIntegrarProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetSubGrupoArticuloPorIntegrarProfit() As System.Data.DataSet
            ' The call has the same zero-argument shape as the other fetch operations. Only the
            ' operation name decides which records the service returns.
            Dim results() As Object = Me.Invoke("GetSubGrupoArticuloPorIntegrarProfit", New Object(-1) {})
            ' A DataSet with no tables and a Nothing result are different outcomes, and callers
            ' may need to handle both.
            Return CType(results(0), System.Data.DataSet)
        End Function

        Public Overloads Sub GetSubGrupoArticuloPorIntegrarProfitAsync()
            Me.GetSubGrupoArticuloPorIntegrarProfitAsync(Nothing)
        End Sub

        Public Overloads Sub GetSubGrupoArticuloPorIntegrarProfitAsync(ByVal userState As Object)
            If (Me.GetSubGrupoArticuloPorIntegrarProfitOperationCompleted Is Nothing) Then
                Me.GetSubGrupoArticuloPorIntegrarProfitOperationCompleted = AddressOf Me.OnGetSubGrupoArticuloPorIntegrarProfitOperationCompleted
            End If
            ' The userState passed here is returned untouched in the completion event. It is the
            ' only link between this request and its answer.
            Me.InvokeAsync("GetSubGrupoArticuloPorIntegrarProfit", New Object(-1) {}, Me.GetSubGrupoArticuloPorIntegrarProfitOperationCompleted, userState)
        End Sub

        Private Sub OnGetSubGrupoArticuloPorIntegrarProfitOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSubGrupoArticuloPorIntegrarProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event is raised synchronously inside this handler, so an exception thrown by
                ' a subscriber propagates out of this callback.
                RaiseEvent GetSubGrupoArticuloPorIntegrarProfitCompleted(Me, New GetSubGrupoArticuloPorIntegrarProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitIntegrarSubGrupoArticulo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ProfitIntegrarSubGrupoArticulo(ByVal Datos As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet) As String
            ' The argument order must stay Datos, then DatosConfiguracion, to line up with the
            ' declared parameters.
            Dim results() As Object = Me.Invoke("ProfitIntegrarSubGrupoArticulo", New Object() {Datos, DatosConfiguracion})
            Return CType(results(0), String)
        End Function

        Public Overloads Sub ProfitIntegrarSubGrupoArticuloAsync(ByVal Datos As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet)
            Me.ProfitIntegrarSubGrupoArticuloAsync(Datos, DatosConfiguracion, Nothing)
        End Sub

        Public Overloads Sub ProfitIntegrarSubGrupoArticuloAsync(ByVal Datos As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet, ByVal userState As Object)
            If (Me.ProfitIntegrarSubGrupoArticuloOperationCompleted Is Nothing) Then
                Me.ProfitIntegrarSubGrupoArticuloOperationCompleted = AddressOf Me.OnProfitIntegrarSubGrupoArticuloOperationCompleted
            End If
            ' Like the other Async starts, this only queues the request. Errors from the service
            ' are reported later through Error, not thrown here.
            Me.InvokeAsync("ProfitIntegrarSubGrupoArticulo", New Object() {Datos, DatosConfiguracion}, Me.ProfitIntegrarSubGrupoArticuloOperationCompleted, userState)
        End Sub

        Private Sub OnProfitIntegrarSubGrupoArticuloOperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitIntegrarSubGrupoArticuloCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled and Error are forwarded separately, so handlers must check both before
                ' trusting the result.
                RaiseEvent ProfitIntegrarSubGrupoArticuloCompleted(Me, New ProfitIntegrarSubGrupoArticuloCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateSubGrupoArticuloIntegrado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function UpdateSubGrupoArticuloIntegrado(ByVal Datos As System.Data.DataSet) As String
            ' Invoke blocks the calling thread for the full round trip, which grows with the size
            ' of the serialized DataSet.
            Dim results() As Object = Me.Invoke("UpdateSubGrupoArticuloIntegrado", New Object() {Datos})
            Return CType(results(0), String)
        End Function

        Public Overloads Sub UpdateSubGrupoArticuloIntegradoAsync(ByVal Datos As System.Data.DataSet)
            Me.UpdateSubGrupoArticuloIntegradoAsync(Datos, Nothing)
        End Sub

        Public Overloads Sub UpdateSubGrupoArticuloIntegradoAsync(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            ' The delegate is created the first time an asynchronous
            ' UpdateSubGrupoArticuloIntegrado call runs on this instance and is kept afterwards.
            If (Me.UpdateSubGrupoArticuloIntegradoOperationCompleted Is Nothing) Then
                Me.UpdateSubGrupoArticuloIntegradoOperationCompleted = AddressOf Me.OnUpdateSubGrupoArticuloIntegradoOperationCompleted
            End If
            Me.InvokeAsync("UpdateSubGrupoArticuloIntegrado", New Object() {Datos}, Me.UpdateSubGrupoArticuloIntegradoOperationCompleted, userState)
        End Sub

        Private Sub OnUpdateSubGrupoArticuloIntegradoOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateSubGrupoArticuloIntegradoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' This handler runs only for calls started through
                ' UpdateSubGrupoArticuloIntegradoAsync, because only that method passes this
                ' delegate.
                RaiseEvent UpdateSubGrupoArticuloIntegradoCompleted(Me, New UpdateSubGrupoArticuloIntegradoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetMarcaArticuloPorIntegrarProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetMarcaArticuloPorIntegrarProfit() As System.Data.DataSet
            ' The fetch takes no input. Any selection of which records count as pending happens on
            ' the service side, not in this proxy.
            Dim results() As Object = Me.Invoke("GetMarcaArticuloPorIntegrarProfit", New Object(-1) {})
            ' The cast succeeds only when the response deserializes to a DataSet. Any other
            ' payload type would raise an InvalidCastException here.
            Return CType(results(0), System.Data.DataSet)
        End Function

        Public Overloads Sub GetMarcaArticuloPorIntegrarProfitAsync()
            Me.GetMarcaArticuloPorIntegrarProfitAsync(Nothing)
        End Sub

        Public Overloads Sub GetMarcaArticuloPorIntegrarProfitAsync(ByVal userState As Object)
            If (Me.GetMarcaArticuloPorIntegrarProfitOperationCompleted Is Nothing) Then
                Me.GetMarcaArticuloPorIntegrarProfitOperationCompleted = AddressOf Me.OnGetMarcaArticuloPorIntegrarProfitOperationCompleted
            End If
            ' The empty argument array is allocated on each call. Its length of 0 must stay in
            ' line with the operation taking no parameters.
            Me.InvokeAsync("GetMarcaArticuloPorIntegrarProfit", New Object(-1) {}, Me.GetMarcaArticuloPorIntegrarProfitOperationCompleted, userState)
        End Sub

        Private Sub OnGetMarcaArticuloPorIntegrarProfitOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetMarcaArticuloPorIntegrarProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMarcaArticuloPorIntegrarProfitCompleted(Me, New GetMarcaArticuloPorIntegrarProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitIntegrarMarcaArticulo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ProfitIntegrarMarcaArticulo(ByVal Datos As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet) As String
            ' Both DataSets are sent whole in one request. Nothing here splits large inputs across
            ' several calls.
            Dim results() As Object = Me.Invoke("ProfitIntegrarMarcaArticulo", New Object() {Datos, DatosConfiguracion})
            Return CType(results(0), String)
        End Function

        Public Overloads Sub ProfitIntegrarMarcaArticuloAsync(ByVal Datos As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet)
            Me.ProfitIntegrarMarcaArticuloAsync(Datos, DatosConfiguracion, Nothing)
        End Sub

        Public Overloads Sub ProfitIntegrarMarcaArticuloAsync(ByVal Datos As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet, ByVal userState As Object)
            If (Me.ProfitIntegrarMarcaArticuloOperationCompleted Is Nothing) Then
                Me.ProfitIntegrarMarcaArticuloOperationCompleted = AddressOf Me.OnProfitIntegrarMarcaArticuloOperationCompleted
            End If
            ' When several calls overlap, the order in which their completions arrive depends on
            ' the service's responses, not on the order in which they were started.
            Me.InvokeAsync("ProfitIntegrarMarcaArticulo", New Object() {Datos, DatosConfiguracion}, Me.ProfitIntegrarMarcaArticuloOperationCompleted, userState)
        End Sub

        Private Sub OnProfitIntegrarMarcaArticuloOperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitIntegrarMarcaArticuloCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitIntegrarMarcaArticuloCompleted(Me, New ProfitIntegrarMarcaArticuloCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateMarcaArticuloIntegrado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function UpdateMarcaArticuloIntegrado(ByVal Datos As System.Data.DataSet) As String
            ' A fault from the service is thrown from Invoke, so the Return line is never reached
            ' in that case.
            Dim results() As Object = Me.Invoke("UpdateMarcaArticuloIntegrado", New Object() {Datos})
            Return CType(results(0), String)
        End Function

        Public Overloads Sub UpdateMarcaArticuloIntegradoAsync(ByVal Datos As System.Data.DataSet)
            Me.UpdateMarcaArticuloIntegradoAsync(Datos, Nothing)
        End Sub

        Public Overloads Sub UpdateMarcaArticuloIntegradoAsync(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            If (Me.UpdateMarcaArticuloIntegradoOperationCompleted Is Nothing) Then
                Me.UpdateMarcaArticuloIntegradoOperationCompleted = AddressOf Me.OnUpdateMarcaArticuloIntegradoOperationCompleted
            End If
            ' The DataSet reference is passed straight through without a copy, so the caller
            ' should leave it unchanged until the completion event arrives.
            Me.InvokeAsync("UpdateMarcaArticuloIntegrado", New Object() {Datos}, Me.UpdateMarcaArticuloIntegradoOperationCompleted, userState)
        End Sub

        Private Sub OnUpdateMarcaArticuloIntegradoOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateMarcaArticuloIntegradoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateMarcaArticuloIntegradoCompleted(Me, New UpdateMarcaArticuloIntegradoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetDepartamentoArticuloPorIntegrarProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetDepartamentoArticuloPorIntegrarProfit() As System.Data.DataSet
            ' The call follows the same pattern as the other fetches and is bounded by the
            ' inherited Timeout and Url of this proxy instance.
            Dim results() As Object = Me.Invoke("GetDepartamentoArticuloPorIntegrarProfit", New Object(-1) {})
            Return CType(results(0), System.Data.DataSet)
        End Function

        Public Overloads Sub GetDepartamentoArticuloPorIntegrarProfitAsync()
            Me.GetDepartamentoArticuloPorIntegrarProfitAsync(Nothing)
        End Sub

        Public Overloads Sub GetDepartamentoArticuloPorIntegrarProfitAsync(ByVal userState As Object)
            If (Me.GetDepartamentoArticuloPorIntegrarProfitOperationCompleted Is Nothing) Then
                Me.GetDepartamentoArticuloPorIntegrarProfitOperationCompleted = AddressOf Me.OnGetDepartamentoArticuloPorIntegrarProfitOperationCompleted
            End If
            ' Starting this fetch never blocks. The DataSet becomes available only in
            ' GetDepartamentoArticuloPorIntegrarProfitCompleted.
            Me.InvokeAsync("GetDepartamentoArticuloPorIntegrarProfit", New Object(-1) {}, Me.GetDepartamentoArticuloPorIntegrarProfitOperationCompleted, userState)
        End Sub

        Private Sub OnGetDepartamentoArticuloPorIntegrarProfitOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDepartamentoArticuloPorIntegrarProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDepartamentoArticuloPorIntegrarProfitCompleted(Me, New GetDepartamentoArticuloPorIntegrarProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitIntegrarDepartamentoArticulo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ProfitIntegrarDepartamentoArticulo(ByVal Datos As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet) As String
            ' The arguments are matched by position to Datos and DatosConfiguracion. Adding a
            ' parameter requires changing the signature, this array and the Async overloads
            ' together.
            Dim results() As Object = Me.Invoke("ProfitIntegrarDepartamentoArticulo", New Object() {Datos, DatosConfiguracion})
            Return CType(results(0), String)
        End Function

        Public Overloads Sub ProfitIntegrarDepartamentoArticuloAsync(ByVal Datos As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet)
            Me.ProfitIntegrarDepartamentoArticuloAsync(Datos, DatosConfiguracion, Nothing)
        End Sub

        Public Overloads Sub ProfitIntegrarDepartamentoArticuloAsync(ByVal Datos As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet, ByVal userState As Object)
            If (Me.ProfitIntegrarDepartamentoArticuloOperationCompleted Is Nothing) Then
                Me.ProfitIntegrarDepartamentoArticuloOperationCompleted = AddressOf Me.OnProfitIntegrarDepartamentoArticuloOperationCompleted
            End If
            ' The Async overload must send the same two-element argument array as the blocking
            ' call, in the same order.
            Me.InvokeAsync("ProfitIntegrarDepartamentoArticulo", New Object() {Datos, DatosConfiguracion}, Me.ProfitIntegrarDepartamentoArticuloOperationCompleted, userState)
        End Sub

        Private Sub OnProfitIntegrarDepartamentoArticuloOperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitIntegrarDepartamentoArticuloCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Of the handlers in this proxy, this is the one raised for
                ' ProfitIntegrarDepartamentoArticulo completions. Subscribers read its string
                ' result only after confirming that Error is Nothing and Cancelled is false.
                RaiseEvent ProfitIntegrarDepartamentoArticuloCompleted(Me, New ProfitIntegrarDepartamentoArticuloCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

    End Class

End Namespace
