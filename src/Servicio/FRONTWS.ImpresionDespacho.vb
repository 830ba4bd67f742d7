' Sends SOAP requests to a remote web service and hands back the reply as a DataSet, a String or a
' Boolean, depending on the operation. Each operation has a blocking function that calls Invoke
' and casts the first reply element, plus Async overloads that call InvokeAsync; most operations
' also have a private callback that turns the base class completion into a typed Completed event.
' Every function carries the AutorizationTokenValue SOAP header, so that member, together with the
' proxy's Url and Timeout, is shared state read by all calls. The callback delegate of each
' operation is created on the first async call and then kept on the instance.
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
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateCierreCajaRequerido", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateCierreCajaRequerido(ByVal CodApertura As String) As String
            ' Invoke looks up this proxy method by the name in the string to read its SOAP
            ' attributes, so the string must match the method name exactly. Each call sends the
            ' current value of the AutorizationTokenValue member as a SOAP header, so set it
            ' before calling. The call blocks the calling thread until the reply arrives or the
            ' timeout expires, and on the Windows Forms UI thread the window stops repainting
            ' meanwhile. A server fault is thrown as SoapException and a transport failure as
            ' WebException.
            Dim results() As Object = Me.Invoke("UpdateCierreCajaRequerido", New Object() {CodApertura})
            ' A wrapped response carries one return element, so only results(0) is read. CType of
            ' Nothing to String gives Nothing, so callers must handle Nothing as well as text.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateCierreCajaRequeridoAsync(ByVal CodApertura As String)
            ' With Nothing as userState, the completion event cannot tell this call apart from any
            ' other pending call that was started the same way.
            Me.UpdateCierreCajaRequeridoAsync(CodApertura, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateCierreCajaRequeridoAsync(ByVal CodApertura As String, ByVal userState As Object)
            ' The callback delegate is created on first async use and then reused for every later
            ' call on this proxy instance.
            If (Me.UpdateCierreCajaRequeridoOperationCompleted Is Nothing) Then
                ' AddressOf binds the delegate to this proxy instance, so the completion runs the
                ' callback of the same object that started the call and raises that object's
                ' event.
                Me.UpdateCierreCajaRequeridoOperationCompleted = AddressOf Me.OnUpdateCierreCajaRequeridoOperationCompleted
            End If
            ' Returns at once. The completion is posted to the synchronization context captured
            ' here, so a call started on the UI thread reports back on the UI thread.
            Me.InvokeAsync("UpdateCierreCajaRequerido", New Object() {CodApertura}, Me.UpdateCierreCajaRequeridoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the InvokeCompletedEventArgs built by the base class. It arrives typed as
        ''' Object because it fits the SendOrPostCallback signature that InvokeAsync takes, and it
        ''' is repackaged as this operation's own event args.
        ''' </summary>
        Private Sub OnUpdateCierreCajaRequeridoOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the result and any error of the async call are dropped
            ' without a trace.
            If (Not (Me.UpdateCierreCajaRequeridoCompletedEvent) Is Nothing) Then
                ' The cast holds for every value InvokeAsync passes in. Calling this method
                ' directly with any other argument type would throw InvalidCastException here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState are passed through unchanged. Results holds a
                ' usable return value only when Error is Nothing and Cancelled is False.
                RaiseEvent UpdateCierreCajaRequeridoCompleted(Me, New UpdateCierreCajaRequeridoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetDespachoReimpresion", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDespachoReimpresion(ByVal CodCaja As String) As System.Data.DataSet
            ' Wrapped literal style sends each argument as an element named after its parameter.
            ' Renaming CodCaja here changes what goes on the wire, and the service would no longer
            ' see the value.
            Dim results() As Object = Me.Invoke("GetDespachoReimpresion", New Object() {CodCaja})
            ' A null reply becomes Nothing, not an empty DataSet, so check for Nothing before
            ' reading Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetDespachoReimpresionAsync(ByVal CodCaja As String)
            ' Forwards to the two-argument overload, which does the delegate setup. Use that
            ' overload directly when the caller needs to match the completion to a particular
            ' request, or cancel it with CancelAsync.
            Me.GetDespachoReimpresionAsync(CodCaja, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetDespachoReimpresionAsync(ByVal CodCaja As String, ByVal userState As Object)
            ' The delegate field is empty only before the first async GetDespachoReimpresion call
            ' on this instance. After that the same delegate is handed to every InvokeAsync call
            ' for this operation.
            If (Me.GetDespachoReimpresionOperationCompleted Is Nothing) Then
                ' Points at this instance's own callback, which keeps the raised event tied to the
                ' proxy object the caller subscribed on.
                Me.GetDespachoReimpresionOperationCompleted = AddressOf Me.OnGetDespachoReimpresionOperationCompleted
            End If
            ' The string must equal the name of the synchronous GetDespachoReimpresion method,
            ' whose attributes supply the SOAP action, the namespaces and the header. The
            ' one-element array follows that method's parameter list.
            Me.InvokeAsync("GetDespachoReimpresion", New Object() {CodCaja}, Me.GetDespachoReimpresionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once for each finished GetDespachoReimpresion async request, whether it succeeded,
        ''' failed or was cancelled.
        ''' </summary>
        Private Sub OnGetDespachoReimpresionOperationCompleted(ByVal arg As Object)
            ' The Event-suffixed field is the delegate list that Visual Basic keeps for the event.
            ' It is Nothing while no handler is attached, so no event args are built for a call
            ' nobody is watching.
            If (Not (Me.GetDespachoReimpresionCompletedEvent) Is Nothing) Then
                ' Converts arg back to the base class args type so that its Results, Error,
                ' Cancelled and UserState can be read.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event is raised with Me as sender, so one handler attached to several
                ' proxies can tell which proxy finished.
                RaiseEvent GetDespachoReimpresionCompleted(Me, New GetDespachoReimpresionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetFacturaLineSeleccionReimpresionOrdenDespacho", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFacturaLineSeleccionReimpresionOrdenDespacho(ByVal NDocumento As String, ByVal Caja As String, ByVal CodApertura As String, ByVal TipoDoc As String) As System.Data.DataSet
            ' The array order and the parameter names must match the service operation. Caja here
            ' is named differently from CodCaja in the other calls, and that name is what the
            ' service reads, so it cannot be renamed on this side alone.
            Dim results() As Object = Me.Invoke("GetFacturaLineSeleccionReimpresionOrdenDespacho", New Object() {NDocumento, Caja, CodApertura, TipoDoc})
            ' If the service returns no DataSet, this returns Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetFacturaLineSeleccionReimpresionOrdenDespachoAsync(ByVal NDocumento As String, ByVal Caja As String, ByVal CodApertura As String, ByVal TipoDoc As String)
            ' Forwards the four strings in the same order with Nothing as userState. The order on
            ' this line must stay in step with the five-parameter overload, because all four have
            ' the same type and a swap would still compile.
            Me.GetFacturaLineSeleccionReimpresionOrdenDespachoAsync(NDocumento, Caja, CodApertura, TipoDoc, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetFacturaLineSeleccionReimpresionOrdenDespachoAsync(ByVal NDocumento As String, ByVal Caja As String, ByVal CodApertura As String, ByVal TipoDoc As String, ByVal userState As Object)
            ' This is the same one-time setup as in the other operations. The If runs on every
            ' call, but only the first call finds the field empty.
            If (Me.GetFacturaLineSeleccionReimpresionOrdenDespachoOperationCompleted Is Nothing) Then
                ' The delegate is stored so that repeated async calls reuse it instead of creating
                ' a new one each time.
                Me.GetFacturaLineSeleccionReimpresionOrdenDespachoOperationCompleted = AddressOf Me.OnGetFacturaLineSeleccionReimpresionOrdenDespachoOperationCompleted
            End If
            ' Values are matched to the parameters of the synchronous method by position.
            ' Reordering NDocumento, Caja, CodApertura and TipoDoc in this array would send each
            ' value under another element name.
            Me.InvokeAsync("GetFacturaLineSeleccionReimpresionOrdenDespacho", New Object() {NDocumento, Caja, CodApertura, TipoDoc}, Me.GetFacturaLineSeleccionReimpresionOrdenDespachoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion entry for the four-argument request. It does nothing when no handler is
        ''' attached, as the next check shows.
        ''' </summary>
        Private Sub OnGetFacturaLineSeleccionReimpresionOrdenDespachoOperationCompleted(ByVal arg As Object)
            ' A handler that is attached only after the completion has been posted never sees it.
            ' Attach the handler before starting the call to be sure of getting the result.
            If (Not (Me.GetFacturaLineSeleccionReimpresionOrdenDespachoCompletedEvent) Is Nothing) Then
                ' arg always comes from InvokeAsync for this operation, so its runtime type is
                ' fixed and the cast succeeds.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is passed on. Taking element 0 out of it is not done
                ' here.
                RaiseEvent GetFacturaLineSeleccionReimpresionOrdenDespachoCompleted(Me, New GetFacturaLineSeleccionReimpresionOrdenDespachoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTablasFacturasByCodigoImpresionDespacho", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasFacturasByCodigoImpresionDespacho(ByVal NDocumento As String, ByVal CodCaja As String) As System.Data.DataSet
            ' Two string arguments are sent, NDocumento then CodCaja. The SOAP action in the
            ' attribute above, not the argument types, decides which service operation runs.
            Dim results() As Object = Me.Invoke("GetTablasFacturasByCodigoImpresionDespacho", New Object() {NDocumento, CodCaja})
            ' The reply element was deserialized as a DataSet for this method's declared return
            ' type, so the cast only converts the reference. It gives Nothing when the reply holds
            ' no DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetTablasFacturasByCodigoImpresionDespachoAsync(ByVal NDocumento As String, ByVal CodCaja As String)
            ' Delegates to the three-argument overload with Nothing as userState. All of the work,
            ' including the delegate setup, happens there.
            Me.GetTablasFacturasByCodigoImpresionDespachoAsync(NDocumento, CodCaja, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetTablasFacturasByCodigoImpresionDespachoAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal userState As Object)
            ' The delegate is created only once. Every later call skips the assignment and reuses
            ' the stored delegate.
            If (Me.GetTablasFacturasByCodigoImpresionDespachoOperationCompleted Is Nothing) Then
                ' Binds to the Facturas callback. Pointing this line at another operation's
                ' callback would route these completions to the wrong event.
                Me.GetTablasFacturasByCodigoImpresionDespachoOperationCompleted = AddressOf Me.OnGetTablasFacturasByCodigoImpresionDespachoOperationCompleted
            End If
            ' Returns before any reply arrives. The same proxy can start more async calls in the
            ' meantime, and each call is reported through its own completion.
            Me.InvokeAsync("GetTablasFacturasByCodigoImpresionDespacho", New Object() {NDocumento, CodCaja}, Me.GetTablasFacturasByCodigoImpresionDespachoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This is the only path from the base class completion to the public event of this
        ''' operation.
        ''' </summary>
        Private Sub OnGetTablasFacturasByCodigoImpresionDespachoOperationCompleted(ByVal arg As Object)
            ' When this test is false, the completion is dropped, and so are any DataSet and Error
            ' it carried.
            If (Not (Me.GetTablasFacturasByCodigoImpresionDespachoCompletedEvent) Is Nothing) Then
                ' Casts arg so that its four completion properties can be passed to the typed
                ' args.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' For async calls, Error holds the SoapException or WebException of the request.
                ' That exception is not thrown on any thread, so a handler that ignores Error
                ' never learns of the failure.
                RaiseEvent GetTablasFacturasByCodigoImpresionDespachoCompleted(Me, New GetTablasFacturasByCodigoImpresionDespachoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateFacturaImpreso", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateFacturaImpreso(ByVal NumFactura As String, ByVal CodCaja As String) As String
            ' NumFactura and CodCaja travel as two elements in this order. The reply's single
            ' String element becomes results(0).
            Dim results() As Object = Me.Invoke("UpdateFacturaImpreso", New Object() {NumFactura, CodCaja})
            ' results(0) was deserialized according to this method's String return type, so the
            ' cast only converts the reference and does not fail for a well-formed reply.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateFacturaImpresoAsync(ByVal NumFactura As String, ByVal CodCaja As String)
            ' Passes both strings unchanged, with Nothing as userState, to the overload that sets
            ' up the callback.
            Me.UpdateFacturaImpresoAsync(NumFactura, CodCaja, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateFacturaImpresoAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal userState As Object)
            ' The delegate is built on the first async UpdateFacturaImpreso call and is kept for
            ' the life of this proxy instance.
            If (Me.UpdateFacturaImpresoOperationCompleted Is Nothing) Then
                ' Binds the completion to the UpdateFacturaImpreso callback of this same object.
                Me.UpdateFacturaImpresoOperationCompleted = AddressOf Me.OnUpdateFacturaImpresoOperationCompleted
            End If
            ' The request carries the same two values as the synchronous UpdateFacturaImpreso
            ' call. It uses that method's SOAP attributes, which are found through the method name
            ' string.
            Me.InvokeAsync("UpdateFacturaImpreso", New Object() {NumFactura, CodCaja}, Me.UpdateFacturaImpresoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for UpdateFacturaImpreso. It runs whether or not the request
        ''' succeeded.
        ''' </summary>
        Private Sub OnUpdateFacturaImpresoOperationCompleted(ByVal arg As Object)
            ' Skips building the event args when no UpdateFacturaImpresoCompleted handler is
            ' attached.
            If (Not (Me.UpdateFacturaImpresoCompletedEvent) Is Nothing) Then
                ' arg is the base class args object created for this request by InvokeAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState comes back exactly as it was passed to UpdateFacturaImpresoAsync, so
                ' the handler can use it to tell which request this reply belongs to.
                RaiseEvent UpdateFacturaImpresoCompleted(Me, New UpdateFacturaImpresoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateReimprimirDespacho", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateReimprimirDespacho(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal Ubicacion As String, ByVal TipoDoc As String) As String
            ' All five arguments are strings. Swapping two of them still compiles and only shows
            ' up as wrong data on the service side.
            Dim results() As Object = Me.Invoke("UpdateReimprimirDespacho", New Object() {NumFactura, CodCaja, CodApertura, Ubicacion, TipoDoc})
            ' The meaning of the returned text is decided by the service; this proxy passes it
            ' through unchanged.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateReimprimirDespachoAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal Ubicacion As String, ByVal TipoDoc As String)
            ' Forwards all five strings in their declared order, with Nothing as userState.
            Me.UpdateReimprimirDespachoAsync(NumFactura, CodCaja, CodApertura, Ubicacion, TipoDoc, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateReimprimirDespachoAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal Ubicacion As String, ByVal TipoDoc As String, ByVal userState As Object)
            ' The first async call on this instance creates the delegate, and later calls skip the
            ' assignment.
            If (Me.UpdateReimprimirDespachoOperationCompleted Is Nothing) Then
                ' Stores a delegate to this instance's UpdateReimprimirDespacho callback.
                Me.UpdateReimprimirDespachoOperationCompleted = AddressOf Me.OnUpdateReimprimirDespachoOperationCompleted
            End If
            ' The array order NumFactura, CodCaja, CodApertura, Ubicacion, TipoDoc must match the
            ' parameter order of UpdateReimprimirDespacho, because values are assigned to
            ' parameters by position.
            Me.InvokeAsync("UpdateReimprimirDespacho", New Object() {NumFactura, CodCaja, CodApertura, Ubicacion, TipoDoc}, Me.UpdateReimprimirDespachoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Reports the end of an UpdateReimprimirDespachoAsync request to any subscribers.
        ''' </summary>
        Private Sub OnUpdateReimprimirDespachoOperationCompleted(ByVal arg As Object)
            ' The test is made on each completion, so handlers can be attached or removed between
            ' calls and the current set is the one used.
            If (Not (Me.UpdateReimprimirDespachoCompletedEvent) Is Nothing) Then
                ' The cast gives access to the base class completion data for this request.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled becomes True when CancelAsync is called with this call's userState
                ' before the reply is processed, and then no return value is available.
                RaiseEvent UpdateReimprimirDespachoCompleted(Me, New UpdateReimprimirDespachoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTablasNCByCodigoImpresionDespacho", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasNCByCodigoImpresionDespacho(ByVal NDocumento As String, ByVal CodCaja As String) As System.Data.DataSet
            ' Takes the same argument types as GetTablasFacturasByCodigoImpresionDespacho. Passing
            ' a number meant for the other operation is not caught here.
            Dim results() As Object = Me.Invoke("GetTablasNCByCodigoImpresionDespacho", New Object() {NDocumento, CodCaja})
            ' The tables and columns of the returned DataSet come from the schema embedded in the
            ' reply. Code that reads them depends on the table names chosen by the service, not on
            ' anything declared here.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetTablasNCByCodigoImpresionDespachoAsync(ByVal NDocumento As String, ByVal CodCaja As String)
            ' Forwards to the overload that takes userState, passing Nothing.
            Me.GetTablasNCByCodigoImpresionDespachoAsync(NDocumento, CodCaja, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetTablasNCByCodigoImpresionDespachoAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal userState As Object)
            ' The field is empty only before this instance's first
            ' GetTablasNCByCodigoImpresionDespachoAsync call.
            If (Me.GetTablasNCByCodigoImpresionDespachoOperationCompleted Is Nothing) Then
                ' Points at the NC callback. Pairing it with the Facturas callback instead would
                ' raise the wrong event for these replies.
                Me.GetTablasNCByCodigoImpresionDespachoOperationCompleted = AddressOf Me.OnGetTablasNCByCodigoImpresionDespachoOperationCompleted
            End If
            ' Looks up the attributes of GetTablasNCByCodigoImpresionDespacho through the name
            ' string. The SOAP action therefore differs from the Facturas variant even though the
            ' arguments are the same.
            Me.InvokeAsync("GetTablasNCByCodigoImpresionDespacho", New Object() {NDocumento, CodCaja}, Me.GetTablasNCByCodigoImpresionDespachoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion entry for the NC table request, run on the captured synchronization context.
        ''' </summary>
        Private Sub OnGetTablasNCByCodigoImpresionDespachoOperationCompleted(ByVal arg As Object)
            ' Nothing is raised, and nothing is built, when no handler is attached.
            If (Not (Me.GetTablasNCByCodigoImpresionDespachoCompletedEvent) Is Nothing) Then
                ' Casts arg to read the completion data passed on next.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The sender is this proxy, and the four values are copied unchanged from the base
                ' class args.
                RaiseEvent GetTablasNCByCodigoImpresionDespachoCompleted(Me, New GetTablasNCByCodigoImpresionDespachoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateNCImpreso", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateNCImpreso(ByVal NumFactura As String, ByVal CodCaja As String) As String
            ' The parameter keeps the name NumFactura, as in UpdateFacturaImpreso. That name is
            ' the wire element, so changing it to match the NC naming would break the request.
            Dim results() As Object = Me.Invoke("UpdateNCImpreso", New Object() {NumFactura, CodCaja})
            ' The cast gives the String read from the reply, or Nothing if the element was absent
            ' or nil.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateNCImpresoAsync(ByVal NumFactura As String, ByVal CodCaja As String)
            ' Forwards both strings with Nothing as userState.
            Me.UpdateNCImpresoAsync(NumFactura, CodCaja, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateNCImpresoAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal userState As Object)
            ' Lazy setup of the delegate, in the same way as for every other async operation on
            ' this proxy.
            If (Me.UpdateNCImpresoOperationCompleted Is Nothing) Then
                ' Binds the completion to the UpdateNCImpreso callback of this object.
                Me.UpdateNCImpresoOperationCompleted = AddressOf Me.OnUpdateNCImpresoOperationCompleted
            End If
            ' Sends NumFactura and CodCaja in that order under the UpdateNCImpreso SOAP action.
            Me.InvokeAsync("UpdateNCImpreso", New Object() {NumFactura, CodCaja}, Me.UpdateNCImpresoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns a finished UpdateNCImpreso request into the typed UpdateNCImpresoCompleted event.
        ''' </summary>
        Private Sub OnUpdateNCImpresoOperationCompleted(ByVal arg As Object)
            ' When no handler is attached, the result of this request is discarded.
            If (Not (Me.UpdateNCImpresoCompletedEvent) Is Nothing) Then
                ' arg was created by InvokeAsync for this request, so the cast matches.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState is passed back unchanged so that the handler can pair the reply with
                ' the request that produced it.
                RaiseEvent UpdateNCImpresoCompleted(Me, New UpdateNCImpresoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/VerificarTodasLineasImpresasFacturaLINE", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function VerificarTodasLineasImpresasFacturaLINE(ByVal NumFactura As String) As System.Data.DataSet
            ' Every call is its own request. Nothing here holds state between this check and a
            ' later UpdateFacturaLineImpresoDespacho, so the lines can change between the two
            ' calls.
            Dim results() As Object = Me.Invoke("VerificarTodasLineasImpresasFacturaLINE", New Object() {NumFactura})
            ' This proxy applies no test of its own to the returned DataSet. What the check finds
            ' is read only from its content.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub VerificarTodasLineasImpresasFacturaLINEAsync(ByVal NumFactura As String)
            ' Forwards NumFactura with Nothing as userState.
            Me.VerificarTodasLineasImpresasFacturaLINEAsync(NumFactura, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub VerificarTodasLineasImpresasFacturaLINEAsync(ByVal NumFactura As String, ByVal userState As Object)
            ' The delegate field is filled on the first async verification call and kept
            ' afterwards.
            If (Me.VerificarTodasLineasImpresasFacturaLINEOperationCompleted Is Nothing) Then
                ' Binds the completion to this object's verification callback.
                Me.VerificarTodasLineasImpresasFacturaLINEOperationCompleted = AddressOf Me.OnVerificarTodasLineasImpresasFacturaLINEOperationCompleted
            End If
            ' Sends the single NumFactura element under the
            ' VerificarTodasLineasImpresasFacturaLINE action.
            Me.InvokeAsync("VerificarTodasLineasImpresasFacturaLINE", New Object() {NumFactura}, Me.VerificarTodasLineasImpresasFacturaLINEOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion entry for the invoice-line verification request.
        ''' </summary>
        Private Sub OnVerificarTodasLineasImpresasFacturaLINEOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the DataSet of this check is not delivered anywhere.
            If (Not (Me.VerificarTodasLineasImpresasFacturaLINECompletedEvent) Is Nothing) Then
                ' Casts arg to the base class args type for this request.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raised args carry the whole Results array, together with Error, Cancelled
                ' and UserState.
                RaiseEvent VerificarTodasLineasImpresasFacturaLINECompleted(Me, New VerificarTodasLineasImpresasFacturaLINECompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateFacturaLineImpresoDespacho", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateFacturaLineImpresoDespacho(ByVal NumFactura As String, ByVal Ubicacion As String) As String
            ' Ubicacion is sent as a separate element beside NumFactura. Both must be supplied in
            ' this order.
            Dim results() As Object = Me.Invoke("UpdateFacturaLineImpresoDespacho", New Object() {NumFactura, Ubicacion})
            ' Returns the String from the reply, or Nothing when the reply has no value.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateFacturaLineImpresoDespachoAsync(ByVal NumFactura As String, ByVal Ubicacion As String)
            ' Forwards both strings in order with Nothing as userState.
            Me.UpdateFacturaLineImpresoDespachoAsync(NumFactura, Ubicacion, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateFacturaLineImpresoDespachoAsync(ByVal NumFactura As String, ByVal Ubicacion As String, ByVal userState As Object)
            ' Created once per instance. Later UpdateFacturaLineImpresoDespachoAsync calls reuse
            ' the stored delegate.
            If (Me.UpdateFacturaLineImpresoDespachoOperationCompleted Is Nothing) Then
                ' Stores a delegate to the matching callback on this instance.
                Me.UpdateFacturaLineImpresoDespachoOperationCompleted = AddressOf Me.OnUpdateFacturaLineImpresoDespachoOperationCompleted
            End If
            ' NumFactura and Ubicacion are sent in this order, matching the parameter order of the
            ' synchronous method.
            Me.InvokeAsync("UpdateFacturaLineImpresoDespacho", New Object() {NumFactura, Ubicacion}, Me.UpdateFacturaLineImpresoDespachoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Reports the end of an UpdateFacturaLineImpresoDespacho request.
        ''' </summary>
        Private Sub OnUpdateFacturaLineImpresoDespachoOperationCompleted(ByVal arg As Object)
            ' Builds no args when no handler is attached.
            If (Not (Me.UpdateFacturaLineImpresoDespachoCompletedEvent) Is Nothing) Then
                ' The cast is needed because the callback receives its argument as Object.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error holds any SoapException or WebException from this request. Nothing is
                ' thrown on this thread.
                RaiseEvent UpdateFacturaLineImpresoDespachoCompleted(Me, New UpdateFacturaLineImpresoDespachoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/VerificarTodasLineasImpresasNCLINE", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function VerificarTodasLineasImpresasNCLINE(ByVal NumNota As String) As System.Data.DataSet
            ' Same separation as the invoice variant: this check and UpdateNCLineImpresoDespacho
            ' are two independent requests.
            Dim results() As Object = Me.Invoke("VerificarTodasLineasImpresasNCLINE", New Object() {NumNota})
            ' Returns the DataSet from the reply, or Nothing when the reply holds none, and does
            ' not inspect its content.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub VerificarTodasLineasImpresasNCLINEAsync(ByVal NumNota As String)
            ' Forwards NumNota with Nothing as userState.
            Me.VerificarTodasLineasImpresasNCLINEAsync(NumNota, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub VerificarTodasLineasImpresasNCLINEAsync(ByVal NumNota As String, ByVal userState As Object)
            ' Lazy delegate creation, done only on the first async NC verification call.
            If (Me.VerificarTodasLineasImpresasNCLINEOperationCompleted Is Nothing) Then
                ' Binds the completion to the NC-line verification callback of this object.
                Me.VerificarTodasLineasImpresasNCLINEOperationCompleted = AddressOf Me.OnVerificarTodasLineasImpresasNCLINEOperationCompleted
            End If
            ' Sends NumNota as the single element, under the VerificarTodasLineasImpresasNCLINE
            ' action.
            Me.InvokeAsync("VerificarTodasLineasImpresasNCLINE", New Object() {NumNota}, Me.VerificarTodasLineasImpresasNCLINEOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion entry for the NC-line verification request.
        ''' </summary>
        Private Sub OnVerificarTodasLineasImpresasNCLINEOperationCompleted(ByVal arg As Object)
            ' A request whose completion finds no handler leaves no record of its result.
            If (Not (Me.VerificarTodasLineasImpresasNCLINECompletedEvent) Is Nothing) Then
                ' Casts the Object argument to the base class args.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The sender is Me, and the completion data is copied unchanged into the typed
                ' args.
                RaiseEvent VerificarTodasLineasImpresasNCLINECompleted(Me, New VerificarTodasLineasImpresasNCLINECompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateNCLineImpresoDespacho", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateNCLineImpresoDespacho(ByVal NumNota As String, ByVal Ubicacion As String) As String
            ' The parameter here is NumNota, while UpdateNCImpreso uses NumFactura. Each name has
            ' to match its own operation on the service.
            Dim results() As Object = Me.Invoke("UpdateNCLineImpresoDespacho", New Object() {NumNota, Ubicacion})
            ' Returns the reply's String, or Nothing when the reply has no value.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateNCLineImpresoDespachoAsync(ByVal NumNota As String, ByVal Ubicacion As String)
            ' Forwards both strings with Nothing as userState.
            Me.UpdateNCLineImpresoDespachoAsync(NumNota, Ubicacion, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateNCLineImpresoDespachoAsync(ByVal NumNota As String, ByVal Ubicacion As String, ByVal userState As Object)
            ' The field is empty only before the first async UpdateNCLineImpresoDespacho call on
            ' this instance.
            If (Me.UpdateNCLineImpresoDespachoOperationCompleted Is Nothing) Then
                ' Binds the completion to this instance's callback.
                Me.UpdateNCLineImpresoDespachoOperationCompleted = AddressOf Me.OnUpdateNCLineImpresoDespachoOperationCompleted
            End If
            ' NumNota and Ubicacion are sent in this order under the UpdateNCLineImpresoDespacho
            ' action.
            Me.InvokeAsync("UpdateNCLineImpresoDespacho", New Object() {NumNota, Ubicacion}, Me.UpdateNCLineImpresoDespachoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the base class completion into the UpdateNCLineImpresoDespachoCompleted event.
        ''' </summary>
        Private Sub OnUpdateNCLineImpresoDespachoOperationCompleted(ByVal arg As Object)
            ' The event is raised only when at least one handler is attached.
            If (Not (Me.UpdateNCLineImpresoDespachoCompletedEvent) Is Nothing) Then
                ' Cast from Object, which is needed by the SendOrPostCallback signature.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled and Error are passed on so the handler can decide whether any result
                ' is usable.
                RaiseEvent UpdateNCLineImpresoDespachoCompleted(Me, New UpdateNCLineImpresoDespachoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetRutaImpresionDespachoByUbicacion", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRutaImpresionDespachoByUbicacion(ByVal Ubicacion As String) As System.Data.DataSet
            ' The single Ubicacion string is the whole request body for this operation.
            Dim results() As Object = Me.Invoke("GetRutaImpresionDespachoByUbicacion", New Object() {Ubicacion})
            ' A null reply becomes Nothing, so check the result before reading its tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetRutaImpresionDespachoByUbicacionAsync(ByVal Ubicacion As String)
            ' Forwards Ubicacion with Nothing as userState.
            Me.GetRutaImpresionDespachoByUbicacionAsync(Ubicacion, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetRutaImpresionDespachoByUbicacionAsync(ByVal Ubicacion As String, ByVal userState As Object)
            ' The delegate is created on the first async call and then reused.
            If (Me.GetRutaImpresionDespachoByUbicacionOperationCompleted Is Nothing) Then
                ' Binds the completion to the route-lookup callback on this object.
                Me.GetRutaImpresionDespachoByUbicacionOperationCompleted = AddressOf Me.OnGetRutaImpresionDespachoByUbicacionOperationCompleted
            End If
            ' Sends Ubicacion under the GetRutaImpresionDespachoByUbicacion action, and the call
            ' returns before the reply arrives.
            Me.InvokeAsync("GetRutaImpresionDespachoByUbicacion", New Object() {Ubicacion}, Me.GetRutaImpresionDespachoByUbicacionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion entry for the route lookup by Ubicacion.
        ''' </summary>
        Private Sub OnGetRutaImpresionDespachoByUbicacionOperationCompleted(ByVal arg As Object)
            ' Skips all work when no handler is attached.
            If (Not (Me.GetRutaImpresionDespachoByUbicacionCompletedEvent) Is Nothing) Then
                ' arg was built by InvokeAsync for this request.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet stays inside Results until the typed args take it out.
                RaiseEvent GetRutaImpresionDespachoByUbicacionCompleted(Me, New GetRutaImpresionDespachoByUbicacionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetArticuloServicio", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArticuloServicio(ByVal Codigo As String) As Boolean
            ' Codigo is the only element sent. The reply's Boolean is read from its XML boolean
            ' text.
            Dim results() As Object = Me.Invoke("GetArticuloServicio", New Object() {Codigo})
            ' The return is declared Boolean. If results(0) were Nothing, CType would give False,
            ' and the item would read as not a service.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetArticuloServicioAsync(ByVal Codigo As String)
            ' Forwards Codigo with Nothing as userState to the overload below.
            Me.GetArticuloServicioAsync(Codigo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetArticuloServicioAsync(ByVal Codigo As String, ByVal userState As Object)
            ' Follows the same lazy setup of the delegate as the other operations.
            If (Me.GetArticuloServicioOperationCompleted Is Nothing) Then
                ' Binds the completion to OnGetArticuloServicioOperationCompleted on this
                ' instance.
                Me.GetArticuloServicioOperationCompleted = AddressOf Me.OnGetArticuloServicioOperationCompleted
            End If
            ' Several calls may be pending at once on the same proxy. Only a distinct userState
            ' lets the completion handler tell them apart.
            Me.InvokeAsync("GetArticuloServicio", New Object() {Codigo}, Me.GetArticuloServicioOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
