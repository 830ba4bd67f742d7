' Wraps remote SOAP operations as methods on a client proxy, and most operations come in three
' forms. A blocking function calls Invoke and casts the first result. An async overload without
' state passes Nothing as the user state. A full async overload creates its callback delegate once
' and calls InvokeAsync. When a call finishes, the private completion handler takes the
' InvokeCompletedEventArgs and raises the operation's Completed event, but only if a handler is
' attached. Every operation shown sends the AutorizationTokenValue member as a SOAP header and
' uses document/literal wrapped messages, so the order of the object array and the parameter names
' define the request body.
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
        ''' Starts the call without blocking. The user state is carried untouched to the Completed
        ''' event so a handler can tell overlapping calls apart. A non-Nothing state must not match
        ''' the state of another call still pending on this instance, or the base class rejects the
        ''' call.
        ''' </summary>
        Public Overloads Sub GetNextNunSeqTraferenciaInternacionalSitefByCajaAsync(ByVal CodCaja As String, ByVal userState As Object)
            ' The callback delegate is built on the first asynchronous call and kept in the field,
            ' so later calls reuse it instead of allocating a new one.
            If (Me.GetNextNunSeqTraferenciaInternacionalSitefByCajaOperationCompleted Is Nothing) Then
                Me.GetNextNunSeqTraferenciaInternacionalSitefByCajaOperationCompleted = AddressOf Me.OnGetNextNunSeqTraferenciaInternacionalSitefByCajaOperationCompleted
            End If
            ' The only argument, CodCaja, goes into the object array. The answer does not come
            ' back here; it arrives later through the completion handler below.
            Me.InvokeAsync("GetNextNunSeqTraferenciaInternacionalSitefByCaja", New Object() {CodCaja}, Me.GetNextNunSeqTraferenciaInternacionalSitefByCajaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The base class calls this when the asynchronous call ends, whether it succeeded, failed
        ''' or was cancelled. arg carries the InvokeCompletedEventArgs for that call.
        ''' </summary>
        Private Sub OnGetNextNunSeqTraferenciaInternacionalSitefByCajaOperationCompleted(ByVal arg As Object)
            ' The event's hidden backing field is Nothing while no handler is attached. In that
            ' case the result, including any error, is discarded without notice.
            If (Not (Me.GetNextNunSeqTraferenciaInternacionalSitefByCajaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are handed unchanged to the operation's
                ' own event args type, and this proxy is the sender.
                RaiseEvent GetNextNunSeqTraferenciaInternacionalSitefByCajaCompleted(Me, New GetNextNunSeqTraferenciaInternacionalSitefByCajaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The header named here is read from the proxy's AutorizationTokenValue member when the
        ''' request is built, so that member has to be set before calling. The SOAP action and both
        ''' namespaces decide the action and element names written to the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateNunSeqTraferenciaIntSitefByCaja", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateNunSeqTraferenciaIntSitefByCaja(ByVal CodCaja As String, ByVal NunSequencia As Integer) As String
            ' Invoke blocks until the response arrives and throws on a SOAP fault or transport
            ' failure. Argument order must match the parameter list. For example, CodCaja "A1" and
            ' NunSequencia 7 are sent as {"A1", 7}, and each value lands under the element with
            ' the matching name.
            Dim results() As Object = Me.Invoke("UpdateNunSeqTraferenciaIntSitefByCaja", New Object() {CodCaja, NunSequencia})
            ' results(0) holds the operation's return value. Because Option Strict is Off, this
            ' conversion happens at run time, and a Nothing result stays Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state, so several calls made through this overload cannot be
        ''' told apart in the Completed handler.
        ''' </summary>
        Public Overloads Sub UpdateNunSeqTraferenciaIntSitefByCajaAsync(ByVal CodCaja As String, ByVal NunSequencia As Integer)
            Me.UpdateNunSeqTraferenciaIntSitefByCajaAsync(CodCaja, NunSequencia, Nothing)
        End Sub
        
        Public Overloads Sub UpdateNunSeqTraferenciaIntSitefByCajaAsync(ByVal CodCaja As String, ByVal NunSequencia As Integer, ByVal userState As Object)
            ' This uses the same lazy creation as the other operations, but with its own field, so
            ' each operation's callback is independent of the others.
            If (Me.UpdateNunSeqTraferenciaIntSitefByCajaOperationCompleted Is Nothing) Then
                Me.UpdateNunSeqTraferenciaIntSitefByCajaOperationCompleted = AddressOf Me.OnUpdateNunSeqTraferenciaIntSitefByCajaOperationCompleted
            End If
            ' NunSequencia is boxed into the array next to CodCaja in declared order. The
            ' handler's UserState is whatever was passed here.
            Me.InvokeAsync("UpdateNunSeqTraferenciaIntSitefByCaja", New Object() {CodCaja, NunSequencia}, Me.UpdateNunSeqTraferenciaIntSitefByCajaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Success, failure and cancellation all arrive here. Only the Error and Cancelled values
        ''' in the event args separate them, and nothing is thrown on this path.
        ''' </summary>
        Private Sub OnUpdateNunSeqTraferenciaIntSitefByCajaOperationCompleted(ByVal arg As Object)
            ' Attaching a handler to UpdateNunSeqTraferenciaIntSitefByCajaCompleted after the call
            ' started is still in time, because this check runs only at completion.
            If (Not (Me.UpdateNunSeqTraferenciaIntSitefByCajaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateNunSeqTraferenciaIntSitefByCajaCompleted(Me, New UpdateNunSeqTraferenciaIntSitefByCajaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This uses the same header and wrapped-literal binding as the other operations. The
        ''' request wrapper contains one child element, Caso.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetCorreoNotificacion", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCorreoNotificacion(ByVal Caso As String) As System.Data.DataSet
            ' This is a synchronous round trip. Any fault from the service surfaces as an
            ' exception thrown here, not as an empty DataSet.
            Dim results() As Object = Me.Invoke("GetCorreoNotificacion", New Object() {Caso})
            ' The DataSet is rebuilt from the response XML. A Nothing response gives Nothing, so
            ' callers should check it before reading Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards to the two-argument overload with no user state.
        ''' </summary>
        Public Overloads Sub GetCorreoNotificacionAsync(ByVal Caso As String)
            Me.GetCorreoNotificacionAsync(Caso, Nothing)
        End Sub
        
        Public Overloads Sub GetCorreoNotificacionAsync(ByVal Caso As String, ByVal userState As Object)
            ' Creates this operation's completion delegate on first use and keeps it for every
            ' later asynchronous call on the same proxy.
            If (Me.GetCorreoNotificacionOperationCompleted Is Nothing) Then
                Me.GetCorreoNotificacionOperationCompleted = AddressOf Me.OnGetCorreoNotificacionOperationCompleted
            End If
            ' Caso is the only request value. The result is delivered as a DataSet through
            ' GetCorreoNotificacionCompleted, if anyone listens.
            Me.InvokeAsync("GetCorreoNotificacion", New Object() {Caso}, Me.GetCorreoNotificacionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCorreoNotificacionOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the DataSet and any error from this call are dropped.
            If (Not (Me.GetCorreoNotificacionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCorreoNotificacionCompleted(Me, New GetCorreoNotificacionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding as GetCorreoNotificacion: one Caso element in a wrapped literal body, with
        ''' the AutorizationTokenValue header attached.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetNumerosNotificacionSMS", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNumerosNotificacionSMS(ByVal Caso As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetNumerosNotificacionSMS", New Object() {Caso})
            ' The first result element is cast to DataSet. A type mismatch throws
            ' InvalidCastException here, while Nothing passes through as Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Calls the stateful overload with Nothing as the state.
        ''' </summary>
        Public Overloads Sub GetNumerosNotificacionSMSAsync(ByVal Caso As String)
            Me.GetNumerosNotificacionSMSAsync(Caso, Nothing)
        End Sub
        
        Public Overloads Sub GetNumerosNotificacionSMSAsync(ByVal Caso As String, ByVal userState As Object)
            If (Me.GetNumerosNotificacionSMSOperationCompleted Is Nothing) Then
                Me.GetNumerosNotificacionSMSOperationCompleted = AddressOf Me.OnGetNumerosNotificacionSMSOperationCompleted
            End If
            ' Queues the request and returns at once. Completion comes back through
            ' OnGetNumerosNotificacionSMSOperationCompleted.
            Me.InvokeAsync("GetNumerosNotificacionSMS", New Object() {Caso}, Me.GetNumerosNotificacionSMSOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetNumerosNotificacionSMSOperationCompleted(ByVal arg As Object)
            ' The event is raised only when a handler exists, so a result nobody listens for is
            ' not kept anywhere.
            If (Not (Me.GetNumerosNotificacionSMSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNumerosNotificacionSMSCompleted(Me, New GetNumerosNotificacionSMSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Login sends Pass as its only body element, along with the same header as every other
        ''' operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/Login", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Login(ByVal Pass As String) As System.Data.DataSet
            ' This call blocks the calling thread until the service answers or the request fails
            ' with an exception.
            Dim results() As Object = Me.Invoke("Login", New Object() {Pass})
            ' The login outcome is returned as a DataSet, not a flag. A Nothing response gives
            ' Nothing, which callers must handle before reading rows.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state to the full overload.
        ''' </summary>
        Public Overloads Sub LoginAsync(ByVal Pass As String)
            Me.LoginAsync(Pass, Nothing)
        End Sub
        
        ''' <summary>
        ''' Even without a user state, the base class tracks the pending call, and the completion
        ''' still reaches LoginCompleted.
        ''' </summary>
        Public Overloads Sub LoginAsync(ByVal Pass As String, ByVal userState As Object)
            ' Builds the delegate once, so repeated logins on the same proxy share one callback.
            If (Me.LoginOperationCompleted Is Nothing) Then
                Me.LoginOperationCompleted = AddressOf Me.OnLoginOperationCompleted
            End If
            Me.InvokeAsync("Login", New Object() {Pass}, Me.LoginOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called by the base class with the outcome of the pending Login call.
        ''' </summary>
        Private Sub OnLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.LoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler gets Error set if the call failed, and Cancelled set if it was
                ' cancelled through the base class.
                RaiseEvent LoginCompleted(Me, New LoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' DataUserLogin takes the same single Pass element as Login but uses its own SOAP action,
        ''' so the two requests differ only in action and wrapper name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/DataUserLogin", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DataUserLogin(ByVal Pass As String) As System.Data.DataSet
            ' This is a synchronous request. An exception means no DataSet was received.
            Dim results() As Object = Me.Invoke("DataUserLogin", New Object() {Pass})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards to the overload with a user state, passing Nothing.
        ''' </summary>
        Public Overloads Sub DataUserLoginAsync(ByVal Pass As String)
            Me.DataUserLoginAsync(Pass, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy delegate and InvokeAsync flow as Login, with separate callback and event
        ''' members.
        ''' </summary>
        Public Overloads Sub DataUserLoginAsync(ByVal Pass As String, ByVal userState As Object)
            If (Me.DataUserLoginOperationCompleted Is Nothing) Then
                Me.DataUserLoginOperationCompleted = AddressOf Me.OnDataUserLoginOperationCompleted
            End If
            Me.InvokeAsync("DataUserLogin", New Object() {Pass}, Me.DataUserLoginOperationCompleted, userState)
        End Sub
        
        Private Sub OnDataUserLoginOperationCompleted(ByVal arg As Object)
            ' If no DataUserLoginCompleted handler is attached, the response is ignored.
            If (Not (Me.DataUserLoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DataUserLoginCompleted(Me, New DataUserLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' HasAccessFRONT sends two elements in the order UserID, Window. Reordering the array
        ''' would send each value under the other element's name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/HasAccessFRONT", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HasAccessFRONT(ByVal UserID As String, ByVal Window As String) As Boolean
            ' For example, UserID "u1" and Window "W2" travel as {"u1", "W2"}. Invoke returns once
            ' the server has answered.
            Dim results() As Object = Me.Invoke("HasAccessFRONT", New Object() {UserID, Window})
            ' Under run-time conversion, a Nothing result converted to Boolean becomes False, so
            ' an empty answer reads as no access rather than as an error.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards both arguments plus a Nothing user state.
        ''' </summary>
        Public Overloads Sub HasAccessFRONTAsync(ByVal UserID As String, ByVal Window As String)
            Me.HasAccessFRONTAsync(UserID, Window, Nothing)
        End Sub
        
        Public Overloads Sub HasAccessFRONTAsync(ByVal UserID As String, ByVal Window As String, ByVal userState As Object)
            If (Me.HasAccessFRONTOperationCompleted Is Nothing) Then
                Me.HasAccessFRONTOperationCompleted = AddressOf Me.OnHasAccessFRONTOperationCompleted
            End If
            ' The two values keep the same order as in the synchronous call. The Boolean result is
            ' delivered later in the event args.
            Me.InvokeAsync("HasAccessFRONT", New Object() {UserID, Window}, Me.HasAccessFRONTOperationCompleted, userState)
        End Sub
        
        Private Sub OnHasAccessFRONTOperationCompleted(ByVal arg As Object)
            ' With no HasAccessFRONTCompleted handler, the access answer from the async call is
            ' never seen by the program.
            If (Not (Me.HasAccessFRONTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent HasAccessFRONTCompleted(Me, New HasAccessFRONTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation takes no parameters, so the wrapped request element has no children. Only
        ''' the header still goes out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetVendedorSapB1All", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVendedorSapB1All() As System.Data.DataSet
            ' New Object(-1) {} has upper bound -1, so its length is 0, which tells Invoke there
            ' are no parameters to serialize.
            Dim results() As Object = Me.Invoke("GetVendedorSapB1All", New Object(-1) {})
            ' The first result is the only return value. It is cast to DataSet, and Nothing stays
            ' Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards to the overload with a user state, passing Nothing.
        ''' </summary>
        Public Overloads Sub GetVendedorSapB1AllAsync()
            Me.GetVendedorSapB1AllAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetVendedorSapB1AllAsync(ByVal userState As Object)
            If (Me.GetVendedorSapB1AllOperationCompleted Is Nothing) Then
                Me.GetVendedorSapB1AllOperationCompleted = AddressOf Me.OnGetVendedorSapB1AllOperationCompleted
            End If
            ' An empty argument array is passed here as well, matching the parameterless
            ' synchronous call.
            Me.InvokeAsync("GetVendedorSapB1All", New Object(-1) {}, Me.GetVendedorSapB1AllOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetVendedorSapB1AllOperationCompleted(ByVal arg As Object)
            ' Raised only if some handler listens. Otherwise the DataSet from the async call is
            ' discarded.
            If (Not (Me.GetVendedorSapB1AllCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetVendedorSapB1AllCompleted(Me, New GetVendedorSapB1AllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes one CodigoVendedor element in the wrapped body.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetSapVendedoresById", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSapVendedoresById(ByVal CodigoVendedor As String) As System.Data.DataSet
            ' This is a blocking call. Faults and network errors are thrown to the caller.
            Dim results() As Object = Me.Invoke("GetSapVendedoresById", New Object() {CodigoVendedor})
            ' The returned DataSet is whatever the service serialized. An empty or Nothing result
            ' is passed through unchanged.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetSapVendedoresByIdAsync(ByVal CodigoVendedor As String)
            Me.GetSapVendedoresByIdAsync(CodigoVendedor, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily creates this operation's own callback and then queues the request with
        ''' CodigoVendedor as the only value.
        ''' </summary>
        Public Overloads Sub GetSapVendedoresByIdAsync(ByVal CodigoVendedor As String, ByVal userState As Object)
            If (Me.GetSapVendedoresByIdOperationCompleted Is Nothing) Then
                Me.GetSapVendedoresByIdOperationCompleted = AddressOf Me.OnGetSapVendedoresByIdOperationCompleted
            End If
            Me.InvokeAsync("GetSapVendedoresById", New Object() {CodigoVendedor}, Me.GetSapVendedoresByIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSapVendedoresByIdOperationCompleted(ByVal arg As Object)
            ' Checks for subscribers before building the event args, so no args object is created
            ' when nobody listens.
            If (Not (Me.GetSapVendedoresByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSapVendedoresByIdCompleted(Me, New GetSapVendedoresByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A parameterless operation: the wrapper is empty apart from the SOAP header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetVendedorActivosAll", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVendedorActivosAll() As System.Data.DataSet
            ' The zero-length array matches the empty parameter list of this function.
            Dim results() As Object = Me.Invoke("GetVendedorActivosAll", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards to the stateful overload with Nothing.
        ''' </summary>
        Public Overloads Sub GetVendedorActivosAllAsync()
            Me.GetVendedorActivosAllAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetVendedorActivosAllAsync(ByVal userState As Object)
            If (Me.GetVendedorActivosAllOperationCompleted Is Nothing) Then
                Me.GetVendedorActivosAllOperationCompleted = AddressOf Me.OnGetVendedorActivosAllOperationCompleted
            End If
            ' Completion is routed through OnGetVendedorActivosAllOperationCompleted, which was
            ' set up just above.
            Me.InvokeAsync("GetVendedorActivosAll", New Object(-1) {}, Me.GetVendedorActivosAllOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetVendedorActivosAllOperationCompleted(ByVal arg As Object)
            ' Without a GetVendedorActivosAllCompleted subscriber, the result and any error are
            ' lost.
            If (Not (Me.GetVendedorActivosAllCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetVendedorActivosAllCompleted(Me, New GetVendedorActivosAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Usuario is the single request element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetVendedorPorUsuario", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVendedorPorUsuario(ByVal Usuario As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetVendedorPorUsuario", New Object() {Usuario})
            ' Blocking call. results(0) is converted at run time to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetVendedorPorUsuarioAsync(ByVal Usuario As String)
            Me.GetVendedorPorUsuarioAsync(Usuario, Nothing)
        End Sub
        
        ''' <summary>
        ''' The user state must be unique among this proxy's pending calls when it is not Nothing,
        ''' because the base class keys outstanding operations on it.
        ''' </summary>
        Public Overloads Sub GetVendedorPorUsuarioAsync(ByVal Usuario As String, ByVal userState As Object)
            If (Me.GetVendedorPorUsuarioOperationCompleted Is Nothing) Then
                Me.GetVendedorPorUsuarioOperationCompleted = AddressOf Me.OnGetVendedorPorUsuarioOperationCompleted
            End If
            Me.InvokeAsync("GetVendedorPorUsuario", New Object() {Usuario}, Me.GetVendedorPorUsuarioOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetVendedorPorUsuarioOperationCompleted(ByVal arg As Object)
            ' The event args carry Usuario's result together with the state given at the call.
            If (Not (Me.GetVendedorPorUsuarioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetVendedorPorUsuarioCompleted(Me, New GetVendedorPorUsuarioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No parameters; the request carries only the header and an empty wrapper.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetRepartidoresActivosAll", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRepartidoresActivosAll() As System.Data.DataSet
            ' The upper bound -1 gives an empty array, so nothing is serialized inside the
            ' wrapper.
            Dim results() As Object = Me.Invoke("GetRepartidoresActivosAll", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetRepartidoresActivosAllAsync()
            Me.GetRepartidoresActivosAllAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-delegate pattern, with its own callback field for GetRepartidoresActivosAll.
        ''' </summary>
        Public Overloads Sub GetRepartidoresActivosAllAsync(ByVal userState As Object)
            If (Me.GetRepartidoresActivosAllOperationCompleted Is Nothing) Then
                Me.GetRepartidoresActivosAllOperationCompleted = AddressOf Me.OnGetRepartidoresActivosAllOperationCompleted
            End If
            Me.InvokeAsync("GetRepartidoresActivosAll", New Object(-1) {}, Me.GetRepartidoresActivosAllOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRepartidoresActivosAllOperationCompleted(ByVal arg As Object)
            ' Only raised when subscribed.
            If (Not (Me.GetRepartidoresActivosAllCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetRepartidoresActivosAllCompleted(Me, New GetRepartidoresActivosAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless operation using the same binding and header as the rest.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetCanalDeVentaActivosAll", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCanalDeVentaActivosAll() As System.Data.DataSet
            ' Synchronous request with no arguments. Exceptions propagate to the caller.
            Dim results() As Object = Me.Invoke("GetCanalDeVentaActivosAll", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetCanalDeVentaActivosAllAsync()
            Me.GetCanalDeVentaActivosAllAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the delegate on first use, then starts the call and returns immediately.
        ''' </summary>
        Public Overloads Sub GetCanalDeVentaActivosAllAsync(ByVal userState As Object)
            If (Me.GetCanalDeVentaActivosAllOperationCompleted Is Nothing) Then
                Me.GetCanalDeVentaActivosAllOperationCompleted = AddressOf Me.OnGetCanalDeVentaActivosAllOperationCompleted
            End If
            Me.InvokeAsync("GetCanalDeVentaActivosAll", New Object(-1) {}, Me.GetCanalDeVentaActivosAllOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCanalDeVentaActivosAllOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the DataSet from the finished call is not delivered anywhere.
            If (Not (Me.GetCanalDeVentaActivosAllCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCanalDeVentaActivosAllCompleted(Me, New GetCanalDeVentaActivosAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Another parameterless operation; only the SOAP action and wrapper name set it apart from
        ''' the other list queries.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetMedioDeEnvioActivosAll", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMedioDeEnvioActivosAll() As System.Data.DataSet
            ' The zero-length argument array keeps the request body empty.
            Dim results() As Object = Me.Invoke("GetMedioDeEnvioActivosAll", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetMedioDeEnvioActivosAllAsync()
            Me.GetMedioDeEnvioActivosAllAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Queues the call. The answer is delivered through GetMedioDeEnvioActivosAllCompleted.
        ''' </summary>
        Public Overloads Sub GetMedioDeEnvioActivosAllAsync(ByVal userState As Object)
            If (Me.GetMedioDeEnvioActivosAllOperationCompleted Is Nothing) Then
                Me.GetMedioDeEnvioActivosAllOperationCompleted = AddressOf Me.OnGetMedioDeEnvioActivosAllOperationCompleted
            End If
            Me.InvokeAsync("GetMedioDeEnvioActivosAll", New Object(-1) {}, Me.GetMedioDeEnvioActivosAllOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMedioDeEnvioActivosAllOperationCompleted(ByVal arg As Object)
            ' The result is forwarded only to attached handlers.
            If (Not (Me.GetMedioDeEnvioActivosAllCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMedioDeEnvioActivosAllCompleted(Me, New GetMedioDeEnvioActivosAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Two elements are sent in the order Codigo, CodListaPrecio.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetImagenArticulo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetImagenArticulo(ByVal Codigo As String, ByVal CodListaPrecio As String) As String
            ' For example, Codigo "X" with CodListaPrecio "2" is sent as {"X", "2"}. Swapping the
            ' two would put each value under the other element name.
            Dim results() As Object = Me.Invoke("GetImagenArticulo", New Object() {Codigo, CodListaPrecio})
            ' The result is returned as the String the service sent. Nothing here decodes or
            ' checks its content.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards both values with a Nothing user state.
        ''' </summary>
        Public Overloads Sub GetImagenArticuloAsync(ByVal Codigo As String, ByVal CodListaPrecio As String)
            Me.GetImagenArticuloAsync(Codigo, CodListaPrecio, Nothing)
        End Sub
        
        Public Overloads Sub GetImagenArticuloAsync(ByVal Codigo As String, ByVal CodListaPrecio As String, ByVal userState As Object)
            If (Me.GetImagenArticuloOperationCompleted Is Nothing) Then
                Me.GetImagenArticuloOperationCompleted = AddressOf Me.OnGetImagenArticuloOperationCompleted
            End If
            ' Keeps the same argument order as the synchronous call, so both paths send identical
            ' request bodies.
            Me.InvokeAsync("GetImagenArticulo", New Object() {Codigo, CodListaPrecio}, Me.GetImagenArticuloOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetImagenArticuloOperationCompleted(ByVal arg As Object)
            ' If no GetImagenArticuloCompleted handler exists, the returned string is discarded.
            If (Not (Me.GetImagenArticuloCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetImagenArticuloCompleted(Me, New GetImagenArticuloCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' FileName is the only request element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetImagen", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetImagen(ByVal FileName As String) As String
            ' Blocks until the service returns or throws.
            Dim results() As Object = Me.Invoke("GetImagen", New Object() {FileName})
            ' Returns the first result as a String. A Nothing response stays Nothing instead of
            ' becoming an empty string.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetImagenAsync(ByVal FileName As String)
            Me.GetImagenAsync(FileName, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily builds the completion delegate, then queues the request with FileName.
        ''' </summary>
        Public Overloads Sub GetImagenAsync(ByVal FileName As String, ByVal userState As Object)
            If (Me.GetImagenOperationCompleted Is Nothing) Then
                Me.GetImagenOperationCompleted = AddressOf Me.OnGetImagenOperationCompleted
            End If
            Me.InvokeAsync("GetImagen", New Object() {FileName}, Me.GetImagenOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetImagenOperationCompleted(ByVal arg As Object)
            ' The raised event carries the String result along with any error, the cancellation
            ' flag and the caller's state.
            If (Not (Me.GetImagenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetImagenCompleted(Me, New GetImagenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
