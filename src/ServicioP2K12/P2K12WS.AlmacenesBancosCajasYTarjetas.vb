' Exposes a SOAP web service as a client, where each remote operation is a blocking method plus an
' event-based asynchronous pair, all built on the Invoke and InvokeAsync machinery of
' SoapHttpClientProtocol. A blocking call serializes its arguments into a document-literal,
' wrapped request, waits for the HTTP reply and casts the first result element to the declared
' return type. An asynchronous call creates and caches one completion delegate per operation, then
' passes it to InvokeAsync together with a caller-chosen state object. When the call ends, the
' matching On...OperationCompleted method turns the base InvokeCompletedEventArgs into an
' operation-specific args object and raises that operation's Completed event. Fetch operations
' mostly take no arguments and return a DataSet, and synchronize operations send a DataSet and
' return a String.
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
        ''' Runs when an asynchronous ProfitGetAlmacenes2K12 call finishes. It is reached only
        ''' through the delegate stored in ProfitGetAlmacenes2K12OperationCompleted and handed to
        ''' InvokeAsync, so it must keep the single Object parameter that a SendOrPostCallback
        ''' requires.
        ''' </summary>
        Private Sub OnProfitGetAlmacenes2K12OperationCompleted(ByVal arg As Object)
            ' ProfitGetAlmacenes2K12CompletedEvent is the hidden delegate field that Visual Basic
            ' creates for the ProfitGetAlmacenes2K12Completed event. Checking it first skips
            ' building the typed args when nobody has subscribed, in which case the finished
            ' call's result and any error are dropped without notice.
            If (Not (Me.ProfitGetAlmacenes2K12CompletedEvent) Is Nothing) Then
                ' InvokeAsync calls back with an InvokeCompletedEventArgs, so this direct cast
                ' matches what the base class supplies. Results is the raw object array decoded
                ' from the reply and is not meaningful when Error is set or Cancelled is true.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies all four values into the typed args, so subscribers see the same error,
                ' cancellation flag and userState that the caller passed to InvokeAsync. The
                ' userState is how a handler tells apart several overlapping calls of one
                ' operation.
                RaiseEvent ProfitGetAlmacenes2K12Completed(Me, New ProfitGetAlmacenes2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The attribute fixes the SOAPAction header and both XML namespaces. With Literal use and
        ''' Wrapped style, Datos travels as a child element named after the parameter, inside an
        ''' element named after the operation. Renaming the parameter or editing these namespaces
        ''' therefore changes the message the server must accept.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.servicios-erp.example/ProfitSincronizarAlmacen2K12", RequestNamespace:="http://www.servicios-erp.example/", ResponseNamespace:="http://www.servicios-erp.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarAlmacen2K12(ByVal Datos As System.Data.DataSet) As String
            ' Invoke looks up a method of this class by the given name to read its SOAP attribute,
            ' so the string must match the Visual Basic method name exactly. It blocks the calling
            ' thread until the reply arrives, and it reports a server fault or a transport failure
            ' by throwing an exception rather than by returning a value.
            Dim results() As Object = Me.Invoke("ProfitSincronizarAlmacen2K12", New Object() {Datos})
            ' Index 0 of the results array is the operation's return value. Further entries would
            ' carry ByRef or out parameters, and this method declares none.
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Convenience overload that forwards Nothing as the userState, so Completed handlers
        ''' receive Nothing as UserState and cannot use it to tell this call from other stateless
        ''' ones.
        ''' </summary>
        Public Overloads Sub ProfitSincronizarAlmacen2K12Async(ByVal Datos As System.Data.DataSet)
            Me.ProfitSincronizarAlmacen2K12Async(Datos, Nothing)
        End Sub

        Public Overloads Sub ProfitSincronizarAlmacen2K12Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            ' The delegate is built on the first asynchronous call made on this client instance
            ' and reused for every later call of the same operation, so the handler is wrapped
            ' only once.
            If (Me.ProfitSincronizarAlmacen2K12OperationCompleted Is Nothing) Then
                Me.ProfitSincronizarAlmacen2K12OperationCompleted = AddressOf Me.OnProfitSincronizarAlmacen2K12OperationCompleted
            End If
            ' InvokeAsync returns at once while the request runs in the background. The callback
            ' is posted through the synchronization context captured here, so a call started on a
            ' UI thread completes on that same thread. Passing the same userState to CancelAsync
            ' ends the call with Cancelled set.
            Me.InvokeAsync("ProfitSincronizarAlmacen2K12", New Object() {Datos}, Me.ProfitSincronizarAlmacen2K12OperationCompleted, userState)
        End Sub

        Private Sub OnProfitSincronizarAlmacen2K12OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitSincronizarAlmacen2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' For this operation the typed args carry the String reply of the synchronize
                ' call. A server exception arrives in Error instead of being thrown on the
                ' handler's thread.
                RaiseEvent ProfitSincronizarAlmacen2K12Completed(Me, New ProfitSincronizarAlmacen2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The binding settings match the other operations; only the SOAPAction and the wrapper
        ''' element name differ. Because there are no parameters, the request wrapper element is
        ''' sent empty.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.servicios-erp.example/ProfitGetBancos2K12", RequestNamespace:="http://www.servicios-erp.example/", ResponseNamespace:="http://www.servicios-erp.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetBancos2K12() As System.Data.DataSet
            ' New Object(-1) {} declares an upper bound of -1, which is a zero-length array. Its
            ' length must equal the number of parameters of the method named in the first
            ' argument, here 0.
            Dim results() As Object = Me.Invoke("ProfitGetBancos2K12", New Object(-1) {})
            ' The DataSet is rebuilt on the client from the XML in the reply, and CType only
            ' checks that results(0) is a DataSet or Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub ProfitGetBancos2K12Async()
            ' Nothing becomes the userState, so the ProfitGetBancos2K12Completed handler sees
            ' Nothing as UserState.
            Me.ProfitGetBancos2K12Async(Nothing)
        End Sub

        Public Overloads Sub ProfitGetBancos2K12Async(ByVal userState As Object)
            If (Me.ProfitGetBancos2K12OperationCompleted Is Nothing) Then
                Me.ProfitGetBancos2K12OperationCompleted = AddressOf Me.OnProfitGetBancos2K12OperationCompleted
            End If
            ' Uses the same zero-length argument array as the blocking call. Both members must
            ' stay consistent with the single signature that Invoke and InvokeAsync resolve by
            ' name.
            Me.InvokeAsync("ProfitGetBancos2K12", New Object(-1) {}, Me.ProfitGetBancos2K12OperationCompleted, userState)
        End Sub

        Private Sub OnProfitGetBancos2K12OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitGetBancos2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args wrap the DataSet that the blocking ProfitGetBancos2K12 would have
                ' returned.
                RaiseEvent ProfitGetBancos2K12Completed(Me, New ProfitGetBancos2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.servicios-erp.example/ProfitSincronizarBancos2K12", RequestNamespace:="http://www.servicios-erp.example/", ResponseNamespace:="http://www.servicios-erp.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarBancos2K12(ByVal Datos As System.Data.DataSet) As String
            ' The DataSet is serialized into the request as XML exactly as given. This client does
            ' no validation, so row checks and conflict handling are left entirely to the service.
            Dim results() As Object = Me.Invoke("ProfitSincronizarBancos2K12", New Object() {Datos})
            ' The String is passed through unchanged; what it contains is decided by the server.
            Return CType(results(0),String)
        End Function

        Public Overloads Sub ProfitSincronizarBancos2K12Async(ByVal Datos As System.Data.DataSet)
            Me.ProfitSincronizarBancos2K12Async(Datos, Nothing)
        End Sub

        Public Overloads Sub ProfitSincronizarBancos2K12Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            If (Me.ProfitSincronizarBancos2K12OperationCompleted Is Nothing) Then
                Me.ProfitSincronizarBancos2K12OperationCompleted = AddressOf Me.OnProfitSincronizarBancos2K12OperationCompleted
            End If
            ' Each call gets its own background request. Two overlapping synchronize calls for
            ' banks are therefore not ordered relative to each other, and their completions may
            ' arrive in either order.
            Me.InvokeAsync("ProfitSincronizarBancos2K12", New Object() {Datos}, Me.ProfitSincronizarBancos2K12OperationCompleted, userState)
        End Sub

        Private Sub OnProfitSincronizarBancos2K12OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitSincronizarBancos2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers must check Error and Cancelled before using the result, because
                ' Results may hold nothing useful in those cases.
                RaiseEvent ProfitSincronizarBancos2K12Completed(Me, New ProfitSincronizarBancos2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.servicios-erp.example/ProfitGetCajas2K12", RequestNamespace:="http://www.servicios-erp.example/", ResponseNamespace:="http://www.servicios-erp.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetCajas2K12() As System.Data.DataSet
            ' Like the other fetch operations, this call blocks the thread and returns only after
            ' the whole DataSet has been received and deserialized.
            Dim results() As Object = Me.Invoke("ProfitGetCajas2K12", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub ProfitGetCajas2K12Async()
            Me.ProfitGetCajas2K12Async(Nothing)
        End Sub

        Public Overloads Sub ProfitGetCajas2K12Async(ByVal userState As Object)
            If (Me.ProfitGetCajas2K12OperationCompleted Is Nothing) Then
                Me.ProfitGetCajas2K12OperationCompleted = AddressOf Me.OnProfitGetCajas2K12OperationCompleted
            End If
            ' The ProfitGetCajas2K12OperationCompleted field persists on the instance, so
            ' disposing or replacing the client is the only way to drop the cached delegate.
            Me.InvokeAsync("ProfitGetCajas2K12", New Object(-1) {}, Me.ProfitGetCajas2K12OperationCompleted, userState)
        End Sub

        Private Sub OnProfitGetCajas2K12OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitGetCajas2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitGetCajas2K12Completed(Me, New ProfitGetCajas2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.servicios-erp.example/ProfitSincronizarCajas2K12", RequestNamespace:="http://www.servicios-erp.example/", ResponseNamespace:="http://www.servicios-erp.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarCajas2K12(ByVal Datos As System.Data.DataSet) As String
            ' Sends the cash-register DataSet. A server-side failure surfaces here as a thrown
            ' exception, whereas the asynchronous form reports it through Error.
            Dim results() As Object = Me.Invoke("ProfitSincronizarCajas2K12", New Object() {Datos})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub ProfitSincronizarCajas2K12Async(ByVal Datos As System.Data.DataSet)
            Me.ProfitSincronizarCajas2K12Async(Datos, Nothing)
        End Sub

        Public Overloads Sub ProfitSincronizarCajas2K12Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            If (Me.ProfitSincronizarCajas2K12OperationCompleted Is Nothing) Then
                Me.ProfitSincronizarCajas2K12OperationCompleted = AddressOf Me.OnProfitSincronizarCajas2K12OperationCompleted
            End If
            ' The userState given here is returned unchanged in the completion args. If the same
            ' non-Nothing state is used for two calls that overlap, the base class cannot keep
            ' them apart and rejects the second.
            Me.InvokeAsync("ProfitSincronizarCajas2K12", New Object() {Datos}, Me.ProfitSincronizarCajas2K12OperationCompleted, userState)
        End Sub

        Private Sub OnProfitSincronizarCajas2K12OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitSincronizarCajas2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitSincronizarCajas2K12Completed(Me, New ProfitSincronizarCajas2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.servicios-erp.example/ProfitGetTarjetas2K12", RequestNamespace:="http://www.servicios-erp.example/", ResponseNamespace:="http://www.servicios-erp.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetTarjetas2K12() As System.Data.DataSet
            ' Returns the card list with no filter. For a single card, ProfitGetDatosTarjeta2K12
            ' takes a code instead.
            Dim results() As Object = Me.Invoke("ProfitGetTarjetas2K12", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub ProfitGetTarjetas2K12Async()
            Me.ProfitGetTarjetas2K12Async(Nothing)
        End Sub

        Public Overloads Sub ProfitGetTarjetas2K12Async(ByVal userState As Object)
            If (Me.ProfitGetTarjetas2K12OperationCompleted Is Nothing) Then
                Me.ProfitGetTarjetas2K12OperationCompleted = AddressOf Me.OnProfitGetTarjetas2K12OperationCompleted
            End If
            Me.InvokeAsync("ProfitGetTarjetas2K12", New Object(-1) {}, Me.ProfitGetTarjetas2K12OperationCompleted, userState)
        End Sub

        Private Sub OnProfitGetTarjetas2K12OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitGetTarjetas2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitGetTarjetas2K12Completed(Me, New ProfitGetTarjetas2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.servicios-erp.example/ProfitSincronizarTarjetas2K12", RequestNamespace:="http://www.servicios-erp.example/", ResponseNamespace:="http://www.servicios-erp.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarTarjetas2K12(ByVal Datos As System.Data.DataSet) As String
            ' Follows the synchronize pattern: a DataSet goes out and a String comes back.
            Dim results() As Object = Me.Invoke("ProfitSincronizarTarjetas2K12", New Object() {Datos})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub ProfitSincronizarTarjetas2K12Async(ByVal Datos As System.Data.DataSet)
            Me.ProfitSincronizarTarjetas2K12Async(Datos, Nothing)
        End Sub

        Public Overloads Sub ProfitSincronizarTarjetas2K12Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            If (Me.ProfitSincronizarTarjetas2K12OperationCompleted Is Nothing) Then
                Me.ProfitSincronizarTarjetas2K12OperationCompleted = AddressOf Me.OnProfitSincronizarTarjetas2K12OperationCompleted
            End If
            ' This operation's completion is routed to
            ' OnProfitSincronizarTarjetas2K12OperationCompleted through the delegate cached just
            ' above.
            Me.InvokeAsync("ProfitSincronizarTarjetas2K12", New Object() {Datos}, Me.ProfitSincronizarTarjetas2K12OperationCompleted, userState)
        End Sub

        Private Sub OnProfitSincronizarTarjetas2K12OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitSincronizarTarjetas2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitSincronizarTarjetas2K12Completed(Me, New ProfitSincronizarTarjetas2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The single String parameter becomes a CodTarjeta element inside the wrapper, so its name
        ''' is part of the wire contract.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.servicios-erp.example/ProfitGetDatosTarjeta2K12", RequestNamespace:="http://www.servicios-erp.example/", ResponseNamespace:="http://www.servicios-erp.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetDatosTarjeta2K12(ByVal CodTarjeta As String) As System.Data.DataSet
            ' CodTarjeta is passed through unchanged, with no trimming or empty check on the
            ' client. For example, an empty string is still sent as an empty element and
            ' interpreted by the server.
            Dim results() As Object = Me.Invoke("ProfitGetDatosTarjeta2K12", New Object() {CodTarjeta})
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub ProfitGetDatosTarjeta2K12Async(ByVal CodTarjeta As String)
            Me.ProfitGetDatosTarjeta2K12Async(CodTarjeta, Nothing)
        End Sub

        Public Overloads Sub ProfitGetDatosTarjeta2K12Async(ByVal CodTarjeta As String, ByVal userState As Object)
            If (Me.ProfitGetDatosTarjeta2K12OperationCompleted Is Nothing) Then
                Me.ProfitGetDatosTarjeta2K12OperationCompleted = AddressOf Me.OnProfitGetDatosTarjeta2K12OperationCompleted
            End If
            ' The card code and the userState travel separately: the code goes into the request,
            ' and the userState stays on the client to tag the completion.
            Me.InvokeAsync("ProfitGetDatosTarjeta2K12", New Object() {CodTarjeta}, Me.ProfitGetDatosTarjeta2K12OperationCompleted, userState)
        End Sub

        Private Sub OnProfitGetDatosTarjeta2K12OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitGetDatosTarjeta2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args expose the DataSet for the requested code, so a handler that
                ' needs to know which card it belongs to must keep that code in userState.
                RaiseEvent ProfitGetDatosTarjeta2K12Completed(Me, New ProfitGetDatosTarjeta2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.servicios-erp.example/ProfitGetCuentasBancos2K12", RequestNamespace:="http://www.servicios-erp.example/", ResponseNamespace:="http://www.servicios-erp.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetCuentasBancos2K12() As System.Data.DataSet
            ' Takes no arguments and therefore returns whatever set of bank accounts the server
            ' chooses.
            Dim results() As Object = Me.Invoke("ProfitGetCuentasBancos2K12", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub ProfitGetCuentasBancos2K12Async()
            Me.ProfitGetCuentasBancos2K12Async(Nothing)
        End Sub

        Public Overloads Sub ProfitGetCuentasBancos2K12Async(ByVal userState As Object)
            If (Me.ProfitGetCuentasBancos2K12OperationCompleted Is Nothing) Then
                Me.ProfitGetCuentasBancos2K12OperationCompleted = AddressOf Me.OnProfitGetCuentasBancos2K12OperationCompleted
            End If
            Me.InvokeAsync("ProfitGetCuentasBancos2K12", New Object(-1) {}, Me.ProfitGetCuentasBancos2K12OperationCompleted, userState)
        End Sub

        Private Sub OnProfitGetCuentasBancos2K12OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitGetCuentasBancos2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitGetCuentasBancos2K12Completed(Me, New ProfitGetCuentasBancos2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.servicios-erp.example/ProfitSincronizarCuentasBancos2K12", RequestNamespace:="http://www.servicios-erp.example/", ResponseNamespace:="http://www.servicios-erp.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarCuentasBancos2K12(ByVal Datos As System.Data.DataSet) As String
            ' Sends bank-account rows. Each synchronize operation is independent, and the client
            ' imposes no order among them.
            Dim results() As Object = Me.Invoke("ProfitSincronizarCuentasBancos2K12", New Object() {Datos})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub ProfitSincronizarCuentasBancos2K12Async(ByVal Datos As System.Data.DataSet)
            Me.ProfitSincronizarCuentasBancos2K12Async(Datos, Nothing)
        End Sub

        Public Overloads Sub ProfitSincronizarCuentasBancos2K12Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            If (Me.ProfitSincronizarCuentasBancos2K12OperationCompleted Is Nothing) Then
                Me.ProfitSincronizarCuentasBancos2K12OperationCompleted = AddressOf Me.OnProfitSincronizarCuentasBancos2K12OperationCompleted
            End If
            ' If no one subscribes to ProfitSincronizarCuentasBancos2K12Completed, the returned
            ' String and any error from this asynchronous call are lost.
            Me.InvokeAsync("ProfitSincronizarCuentasBancos2K12", New Object() {Datos}, Me.ProfitSincronizarCuentasBancos2K12OperationCompleted, userState)
        End Sub

        Private Sub OnProfitSincronizarCuentasBancos2K12OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitSincronizarCuentasBancos2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitSincronizarCuentasBancos2K12Completed(Me, New ProfitSincronizarCuentasBancos2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.servicios-erp.example/ProfitGetMonedas2K12", RequestNamespace:="http://www.servicios-erp.example/", ResponseNamespace:="http://www.servicios-erp.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetMonedas2K12() As System.Data.DataSet
            ' The currency DataSet arrives through the same binding as the other fetch operations.
            Dim results() As Object = Me.Invoke("ProfitGetMonedas2K12", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub ProfitGetMonedas2K12Async()
            Me.ProfitGetMonedas2K12Async(Nothing)
        End Sub

        Public Overloads Sub ProfitGetMonedas2K12Async(ByVal userState As Object)
            If (Me.ProfitGetMonedas2K12OperationCompleted Is Nothing) Then
                Me.ProfitGetMonedas2K12OperationCompleted = AddressOf Me.OnProfitGetMonedas2K12OperationCompleted
            End If
            Me.InvokeAsync("ProfitGetMonedas2K12", New Object(-1) {}, Me.ProfitGetMonedas2K12OperationCompleted, userState)
        End Sub

        Private Sub OnProfitGetMonedas2K12OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitGetMonedas2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitGetMonedas2K12Completed(Me, New ProfitGetMonedas2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.servicios-erp.example/ProfitSincronizarMonedas2K12", RequestNamespace:="http://www.servicios-erp.example/", ResponseNamespace:="http://www.servicios-erp.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarMonedas2K12(ByVal Datos As System.Data.DataSet) As String
            ' The call blocks the thread until the server answers the currency synchronization.
            Dim results() As Object = Me.Invoke("ProfitSincronizarMonedas2K12", New Object() {Datos})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub ProfitSincronizarMonedas2K12Async(ByVal Datos As System.Data.DataSet)
            Me.ProfitSincronizarMonedas2K12Async(Datos, Nothing)
        End Sub

        Public Overloads Sub ProfitSincronizarMonedas2K12Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            If (Me.ProfitSincronizarMonedas2K12OperationCompleted Is Nothing) Then
                Me.ProfitSincronizarMonedas2K12OperationCompleted = AddressOf Me.OnProfitSincronizarMonedas2K12OperationCompleted
            End If
            ' Because the cached delegate is reused, starting many of these calls creates no extra
            ' delegates, only extra background requests.
            Me.InvokeAsync("ProfitSincronizarMonedas2K12", New Object() {Datos}, Me.ProfitSincronizarMonedas2K12OperationCompleted, userState)
        End Sub

        Private Sub OnProfitSincronizarMonedas2K12OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitSincronizarMonedas2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitSincronizarMonedas2K12Completed(Me, New ProfitSincronizarMonedas2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.servicios-erp.example/ProfitGetVendedores2K12", RequestNamespace:="http://www.servicios-erp.example/", ResponseNamespace:="http://www.servicios-erp.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetVendedores2K12() As System.Data.DataSet
            ' Returns the salespeople DataSet. Its paired synchronize call is named in the
            ' singular, ProfitSincronizarVendedor2K12, and the SOAPAction strings must keep that
            ' exact spelling.
            Dim results() As Object = Me.Invoke("ProfitGetVendedores2K12", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub ProfitGetVendedores2K12Async()
            Me.ProfitGetVendedores2K12Async(Nothing)
        End Sub

        Public Overloads Sub ProfitGetVendedores2K12Async(ByVal userState As Object)
            If (Me.ProfitGetVendedores2K12OperationCompleted Is Nothing) Then
                Me.ProfitGetVendedores2K12OperationCompleted = AddressOf Me.OnProfitGetVendedores2K12OperationCompleted
            End If
            Me.InvokeAsync("ProfitGetVendedores2K12", New Object(-1) {}, Me.ProfitGetVendedores2K12OperationCompleted, userState)
        End Sub

        Private Sub OnProfitGetVendedores2K12OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitGetVendedores2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitGetVendedores2K12Completed(Me, New ProfitGetVendedores2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.servicios-erp.example/ProfitSincronizarVendedor2K12", RequestNamespace:="http://www.servicios-erp.example/", ResponseNamespace:="http://www.servicios-erp.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarVendedor2K12(ByVal Datos As System.Data.DataSet) As String
            ' The name string here is the singular form. It has to match both this method's name
            ' and the operation name the server expects under the attribute.
            Dim results() As Object = Me.Invoke("ProfitSincronizarVendedor2K12", New Object() {Datos})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub ProfitSincronizarVendedor2K12Async(ByVal Datos As System.Data.DataSet)
            Me.ProfitSincronizarVendedor2K12Async(Datos, Nothing)
        End Sub

        Public Overloads Sub ProfitSincronizarVendedor2K12Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            If (Me.ProfitSincronizarVendedor2K12OperationCompleted Is Nothing) Then
                Me.ProfitSincronizarVendedor2K12OperationCompleted = AddressOf Me.OnProfitSincronizarVendedor2K12OperationCompleted
            End If
            ' Completion is posted through the same synchronization context rule as the other
            ' asynchronous calls.
            Me.InvokeAsync("ProfitSincronizarVendedor2K12", New Object() {Datos}, Me.ProfitSincronizarVendedor2K12OperationCompleted, userState)
        End Sub

        Private Sub OnProfitSincronizarVendedor2K12OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitSincronizarVendedor2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitSincronizarVendedor2K12Completed(Me, New ProfitSincronizarVendedor2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Unlike the other fetch operations, this one declares a String return type instead of a
        ''' DataSet. Callers receive whatever text the server produces and must parse it themselves.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.servicios-erp.example/ProfitGetArticulosAll2K12", RequestNamespace:="http://www.servicios-erp.example/", ResponseNamespace:="http://www.servicios-erp.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetArticulosAll2K12() As String
            Dim results() As Object = Me.Invoke("ProfitGetArticulosAll2K12", New Object(-1) {})
            ' The cast is to String, so a reply that deserializes to another type would fail at
            ' this CType.
            Return CType(results(0),String)
        End Function

        Public Overloads Sub ProfitGetArticulosAll2K12Async()
            Me.ProfitGetArticulosAll2K12Async(Nothing)
        End Sub

        Public Overloads Sub ProfitGetArticulosAll2K12Async(ByVal userState As Object)
            If (Me.ProfitGetArticulosAll2K12OperationCompleted Is Nothing) Then
                Me.ProfitGetArticulosAll2K12OperationCompleted = AddressOf Me.OnProfitGetArticulosAll2K12OperationCompleted
            End If
            ' Takes no arguments, so the zero-length array matches. The result reaches handlers as
            ' the String carried in ProfitGetArticulosAll2K12CompletedEventArgs.
            Me.InvokeAsync("ProfitGetArticulosAll2K12", New Object(-1) {}, Me.ProfitGetArticulosAll2K12OperationCompleted, userState)
        End Sub

        Private Sub OnProfitGetArticulosAll2K12OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitGetArticulosAll2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' This is the last handler in this class, and like the others it raises its event
                ' only when that event's backing field holds at least one handler.
                RaiseEvent ProfitGetArticulosAll2K12Completed(Me, New ProfitGetArticulosAll2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

    End Class

End Namespace
