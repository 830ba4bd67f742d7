' Passes requests to a remote SOAP web service and returns the replies as DataSets, strings,
' integers, booleans or dates. Each remote operation has three parts. A blocking function hands
' its arguments, in parameter order, to the inherited Invoke, which serializes them into a wrapped
' document-literal request and returns the response values in an object array. A pair of Async
' overloads start the same request through InvokeAsync, sharing one lazily created completion
' delegate per operation. A private handler then turns the finished call into that operation's
' Completed event. Every request also carries the AutorizationTokenValue member as a SOAP header,
' so that member must be set before any call.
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
        ''' The header attribute makes the proxy read AutorizationTokenValue at call time and write
        ''' it into the request header. The method attribute fixes the SOAPAction and both
        ''' namespaces. Because the style is Wrapped and Literal, each parameter travels as a child
        ''' element named exactly like the VB parameter, so renaming querySql or claveSeguridad
        ''' changes the message the service receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProcesarConsultaMasterSql", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProcesarConsultaMasterSql(ByVal querySql As String, ByVal claveSeguridad As String) As System.Data.DataSet
            ' Invoke looks up this method by the string name, so the literal must match the
            ' function name exactly. It blocks until the HTTP response arrives. On a server fault
            ' it throws a SoapException, and on a transport failure a WebException, instead of
            ' returning.
            Dim results() As Object = Me.Invoke("ProcesarConsultaMasterSql", New Object() {querySql, claveSeguridad})
            ' A wrapped response carries a single return value, so the DataSet is the first
            ' element of the array and any out values would follow it.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as the user state, which leaves the Completed
        ''' handler no way to tell overlapping calls apart.
        ''' </summary>
        Public Overloads Sub ProcesarConsultaMasterSqlAsync(ByVal querySql As String, ByVal claveSeguridad As String)
            Me.ProcesarConsultaMasterSqlAsync(querySql, claveSeguridad, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once, and the result arrives later through the
        ''' ProcesarConsultaMasterSqlCompleted event. A non-Nothing userState identifies this call
        ''' in the event arguments and for CancelAsync. The base class throws ArgumentException if
        ''' that state object already belongs to another pending call.
        ''' </summary>
        Public Overloads Sub ProcesarConsultaMasterSqlAsync(ByVal querySql As String, ByVal claveSeguridad As String, ByVal userState As Object)
            ' The completion delegate is built on the first asynchronous call and kept in a field,
            ' so every later call reuses the same callback.
            If (Me.ProcesarConsultaMasterSqlOperationCompleted Is Nothing) Then
                Me.ProcesarConsultaMasterSqlOperationCompleted = AddressOf Me.OnProcesarConsultaMasterSqlOperationCompleted
            End If
            ' InvokeAsync captures the caller's synchronization context here, so the handler below
            ' is posted back to that context (for example a UI thread) rather than running on the
            ' network thread.
            Me.InvokeAsync("ProcesarConsultaMasterSql", New Object() {querySql, claveSeguridad}, Me.ProcesarConsultaMasterSqlOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the InvokeCompletedEventArgs that the base class passes once the request ends,
        ''' whether it succeeded, failed or was cancelled.
        ''' </summary>
        Private Sub OnProcesarConsultaMasterSqlOperationCompleted(ByVal arg As Object)
            ' ProcesarConsultaMasterSqlCompletedEvent is the delegate field VB keeps for the
            ' event. When nothing has subscribed, the result and any error are dropped without
            ' notice, so a failed asynchronous call nobody listens to never surfaces.
            If (Not (Me.ProcesarConsultaMasterSqlCompletedEvent) Is Nothing) Then
                ' The cast is needed because the callback signature only offers Object.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw Results array is passed on, together with Error, Cancelled and
                ' UserState, so a handler can tell success, failure, cancellation and which call
                ' finished.
                RaiseEvent ProcesarConsultaMasterSqlCompleted(Me, New ProcesarConsultaMasterSqlCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same header and wrapping rules as the other operations, with a single parameter that is
        ''' sent as the element Caso.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetInfoAppPOS", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetInfoAppPOS(ByVal Caso As String) As System.Data.DataSet
            ' The one-element array must keep that exact count, because Invoke pairs the values
            ' with the method's parameters by position.
            Dim results() As Object = Me.Invoke("GetInfoAppPOS", New Object() {Caso})
            ' The DataSet arrives with its schema, so the caller gets typed tables without
            ' declaring them.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Starts the asynchronous request with no state object.
        ''' </summary>
        Public Overloads Sub GetInfoAppPOSAsync(ByVal Caso As String)
            Me.GetInfoAppPOSAsync(Caso, Nothing)
        End Sub
        
        ''' <summary>
        ''' The same Caso value and the same userState rules apply as in the blocking call.
        ''' </summary>
        Public Overloads Sub GetInfoAppPOSAsync(ByVal Caso As String, ByVal userState As Object)
            If (Me.GetInfoAppPOSOperationCompleted Is Nothing) Then
                Me.GetInfoAppPOSOperationCompleted = AddressOf Me.OnGetInfoAppPOSOperationCompleted
            End If
            ' The completion delegate stored just above is the one the base class invokes when the
            ' request ends.
            Me.InvokeAsync("GetInfoAppPOS", New Object() {Caso}, Me.GetInfoAppPOSOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds the typed arguments for GetInfoAppPOSCompleted.
        ''' </summary>
        Private Sub OnGetInfoAppPOSOperationCompleted(ByVal arg As Object)
            ' With no subscriber the handler does nothing, and the result of the call is lost.
            If (Not (Me.GetInfoAppPOSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error is passed through untouched, so exceptions from the asynchronous call
                ' reach the program only through this event.
                RaiseEvent GetInfoAppPOSCompleted(Me, New GetInfoAppPOSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SOAPAction and element names are fixed by this attribute and must match what the
        ''' service expects.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetInfoPlantillaWhsApp", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetInfoPlantillaWhsApp(ByVal Caso As String) As System.Data.DataSet
            ' The single string argument is sent as Caso, just as in GetInfoAppPOS, but to a
            ' different remote operation.
            Dim results() As Object = Me.Invoke("GetInfoPlantillaWhsApp", New Object() {Caso})
            ' The first slot of the response array is the returned DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passing Nothing as state permits several concurrent calls, but their completions cannot
        ''' be told apart.
        ''' </summary>
        Public Overloads Sub GetInfoPlantillaWhsAppAsync(ByVal Caso As String)
            Me.GetInfoPlantillaWhsAppAsync(Caso, Nothing)
        End Sub
        
        ''' <summary>
        ''' A reused non-Nothing userState while an earlier call is still pending is rejected by the
        ''' base class.
        ''' </summary>
        Public Overloads Sub GetInfoPlantillaWhsAppAsync(ByVal Caso As String, ByVal userState As Object)
            If (Me.GetInfoPlantillaWhsAppOperationCompleted Is Nothing) Then
                Me.GetInfoPlantillaWhsAppOperationCompleted = AddressOf Me.OnGetInfoPlantillaWhsAppOperationCompleted
            End If
            ' The operation name string must match the blocking function's name, since InvokeAsync
            ' resolves the method the same way Invoke does.
            Me.InvokeAsync("GetInfoPlantillaWhsApp", New Object() {Caso}, Me.GetInfoPlantillaWhsAppOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs on the context captured when the request started.
        ''' </summary>
        Private Sub OnGetInfoPlantillaWhsAppOperationCompleted(ByVal arg As Object)
            ' The result is only delivered when GetInfoPlantillaWhsAppCompleted has at least one
            ' handler.
            If (Not (Me.GetInfoPlantillaWhsAppCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The results array is handed over as received; the typed EventArgs decides how it
                ' is exposed.
                RaiseEvent GetInfoPlantillaWhsAppCompleted(Me, New GetInfoPlantillaWhsAppCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same SOAP header and wrapping as the other operations, for a call that takes no
        ''' arguments.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetFechaServidor", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFechaServidor() As Date
            ' New Object(-1) {} declares an array whose upper bound is -1, which means zero
            ' elements, matching an operation with no parameters.
            Dim results() As Object = Me.Invoke("GetFechaServidor", New Object(-1) {})
            ' The response value is deserialized as an xs:dateTime and unboxed to Date. Any
            ' time-zone handling comes from that deserialization and from the server, not from
            ' this code.
            Return CType(results(0),Date)
        End Function
        
        ''' <summary>
        ''' Parameterless convenience overload, with Nothing as state.
        ''' </summary>
        Public Overloads Sub GetFechaServidorAsync()
            Me.GetFechaServidorAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Only the state object can tell concurrent date requests apart in the Completed event.
        ''' </summary>
        Public Overloads Sub GetFechaServidorAsync(ByVal userState As Object)
            If (Me.GetFechaServidorOperationCompleted Is Nothing) Then
                Me.GetFechaServidorOperationCompleted = AddressOf Me.OnGetFechaServidorOperationCompleted
            End If
            ' The same empty argument array as the blocking call is sent.
            Me.InvokeAsync("GetFechaServidor", New Object(-1) {}, Me.GetFechaServidorOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the outcome in GetFechaServidorCompletedEventArgs for subscribers.
        ''' </summary>
        Private Sub OnGetFechaServidorOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the server date fetched asynchronously is discarded.
            If (Not (Me.GetFechaServidorCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFechaServidorCompleted(Me, New GetFechaServidorCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' CodCaja is sent as the only child element of the wrapped request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetValidarFacturasSinDespachar", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetValidarFacturasSinDespachar(ByVal CodCaja As String) As Integer
            ' A single string argument; the reply is a number.
            Dim results() As Object = Me.Invoke("GetValidarFacturasSinDespachar", New Object() {CodCaja})
            ' The boxed Integer in the first slot is unboxed. A response element that is not an
            ' integer would fail while the response is parsed, before this cast runs.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Starts the check asynchronously without a state object.
        ''' </summary>
        Public Overloads Sub GetValidarFacturasSinDespacharAsync(ByVal CodCaja As String)
            Me.GetValidarFacturasSinDespacharAsync(CodCaja, Nothing)
        End Sub
        
        ''' <summary>
        ''' The Integer result reaches subscribers only through the Completed event, never as a
        ''' return value.
        ''' </summary>
        Public Overloads Sub GetValidarFacturasSinDespacharAsync(ByVal CodCaja As String, ByVal userState As Object)
            If (Me.GetValidarFacturasSinDespacharOperationCompleted Is Nothing) Then
                Me.GetValidarFacturasSinDespacharOperationCompleted = AddressOf Me.OnGetValidarFacturasSinDespacharOperationCompleted
            End If
            ' Uses the same operation name and argument order as the blocking function.
            Me.InvokeAsync("GetValidarFacturasSinDespachar", New Object() {CodCaja}, Me.GetValidarFacturasSinDespacharOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetValidarFacturasSinDespacharOperationCompleted(ByVal arg As Object)
            ' When nothing is subscribed, the count computed by the service is dropped.
            If (Not (Me.GetValidarFacturasSinDespacharCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Integer stays boxed inside Results until the typed EventArgs reads it.
                RaiseEvent GetValidarFacturasSinDespacharCompleted(Me, New GetValidarFacturasSinDespacharCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Two string parameters go out in order, named Numero and CodCaja on the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateCorrelativoCorteX", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateCorrelativoCorteX(ByVal Numero As String, ByVal CodCaja As String) As String
            ' Both arguments are String, so swapping them would still compile but would send each
            ' value under the wrong element name. The order Numero, CodCaja must match the
            ' signature.
            Dim results() As Object = Me.Invoke("UpdateCorrelativoCorteX", New Object() {Numero, CodCaja})
            ' The string reply is returned exactly as the service produced it.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards both strings with Nothing as state.
        ''' </summary>
        Public Overloads Sub UpdateCorrelativoCorteXAsync(ByVal Numero As String, ByVal CodCaja As String)
            Me.UpdateCorrelativoCorteXAsync(Numero, CodCaja, Nothing)
        End Sub
        
        ''' <summary>
        ''' The argument order is the same as in the blocking call; userState only tags the call
        ''' locally and is never sent to the service.
        ''' </summary>
        Public Overloads Sub UpdateCorrelativoCorteXAsync(ByVal Numero As String, ByVal CodCaja As String, ByVal userState As Object)
            If (Me.UpdateCorrelativoCorteXOperationCompleted Is Nothing) Then
                Me.UpdateCorrelativoCorteXOperationCompleted = AddressOf Me.OnUpdateCorrelativoCorteXOperationCompleted
            End If
            ' The request is queued, and this method returns before the update is performed
            ' remotely.
            Me.InvokeAsync("UpdateCorrelativoCorteX", New Object() {Numero, CodCaja}, Me.UpdateCorrelativoCorteXOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateCorrelativoCorteXOperationCompleted(ByVal arg As Object)
            ' A failed asynchronous update with no subscriber leaves no trace, because Error is
            ' only reported through this event.
            If (Not (Me.UpdateCorrelativoCorteXCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState lets the handler match this completion to the call that started it.
                RaiseEvent UpdateCorrelativoCorteXCompleted(Me, New UpdateCorrelativoCorteXCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A single CodApertura element is sent inside the wrapped request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateArqueoCajaRequerido", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateArqueoCajaRequerido(ByVal CodApertura As String) As String
            ' Invoke blocks until the service answers or throws.
            Dim results() As Object = Me.Invoke("UpdateArqueoCajaRequerido", New Object() {CodApertura})
            ' The string result is cast from the first response slot.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload with no state.
        ''' </summary>
        Public Overloads Sub UpdateArqueoCajaRequeridoAsync(ByVal CodApertura As String)
            Me.UpdateArqueoCajaRequeridoAsync(CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate field is filled once and shared by all later calls of this operation.
        ''' </summary>
        Public Overloads Sub UpdateArqueoCajaRequeridoAsync(ByVal CodApertura As String, ByVal userState As Object)
            If (Me.UpdateArqueoCajaRequeridoOperationCompleted Is Nothing) Then
                Me.UpdateArqueoCajaRequeridoOperationCompleted = AddressOf Me.OnUpdateArqueoCajaRequeridoOperationCompleted
            End If
            ' The one-element argument array matches the single parameter of the blocking call.
            Me.InvokeAsync("UpdateArqueoCajaRequerido", New Object() {CodApertura}, Me.UpdateArqueoCajaRequeridoOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateArqueoCajaRequeridoOperationCompleted(ByVal arg As Object)
            ' The event field is checked here so that no EventArgs are built when nobody listens.
            If (Not (Me.UpdateArqueoCajaRequeridoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The string result stays inside Results for the typed arguments to expose.
                RaiseEvent UpdateArqueoCajaRequeridoCompleted(Me, New UpdateArqueoCajaRequeridoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Three parameters of mixed types; Orden is serialized as an xs:int element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetCierre_Z_MovimientosCaja", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCierre_Z_MovimientosCaja(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal Orden As Integer) As System.Data.DataSet
            ' The array order CodApertura, CodigoVendedorPOS, Orden must match the parameter
            ' order. Orden is boxed here as an Integer.
            Dim results() As Object = Me.Invoke("GetCierre_Z_MovimientosCaja", New Object() {CodApertura, CodigoVendedorPOS, Orden})
            ' The returned DataSet carries whatever tables the service built for this opening code
            ' and order value.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards all three values with Nothing as state.
        ''' </summary>
        Public Overloads Sub GetCierre_Z_MovimientosCajaAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal Orden As Integer)
            Me.GetCierre_Z_MovimientosCajaAsync(CodApertura, CodigoVendedorPOS, Orden, Nothing)
        End Sub
        
        ''' <summary>
        ''' A reused pending userState is rejected, so callers that start overlapping requests need
        ''' a distinct state object for each.
        ''' </summary>
        Public Overloads Sub GetCierre_Z_MovimientosCajaAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal Orden As Integer, ByVal userState As Object)
            If (Me.GetCierre_Z_MovimientosCajaOperationCompleted Is Nothing) Then
                Me.GetCierre_Z_MovimientosCajaOperationCompleted = AddressOf Me.OnGetCierre_Z_MovimientosCajaOperationCompleted
            End If
            ' The same three-value array as the blocking call.
            Me.InvokeAsync("GetCierre_Z_MovimientosCaja", New Object() {CodApertura, CodigoVendedorPOS, Orden}, Me.GetCierre_Z_MovimientosCajaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCierre_Z_MovimientosCajaOperationCompleted(ByVal arg As Object)
            ' With no subscriber the DataSet is discarded.
            If (Not (Me.GetCierre_Z_MovimientosCajaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled is passed through so the handler can ignore results of calls cancelled
                ' through CancelAsync.
                RaiseEvent GetCierre_Z_MovimientosCajaCompleted(Me, New GetCierre_Z_MovimientosCajaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Two string parameters are sent as the CodApertura and CodCaja elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/NORVALOR_CIERRE_Z_ArqueosX", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function NORVALOR_CIERRE_Z_ArqueosX(ByVal CodApertura As String, ByVal CodCaja As String) As System.Data.DataSet
            ' Both values are strings, so the argument order here is the only guard against
            ' sending them under the wrong element names.
            Dim results() As Object = Me.Invoke("NORVALOR_CIERRE_Z_ArqueosX", New Object() {CodApertura, CodCaja})
            ' The first response slot holds the DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Starts the request asynchronously without state.
        ''' </summary>
        Public Overloads Sub NORVALOR_CIERRE_Z_ArqueosXAsync(ByVal CodApertura As String, ByVal CodCaja As String)
            Me.NORVALOR_CIERRE_Z_ArqueosXAsync(CodApertura, CodCaja, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same argument order as the blocking version.
        ''' </summary>
        Public Overloads Sub NORVALOR_CIERRE_Z_ArqueosXAsync(ByVal CodApertura As String, ByVal CodCaja As String, ByVal userState As Object)
            If (Me.NORVALOR_CIERRE_Z_ArqueosXOperationCompleted Is Nothing) Then
                Me.NORVALOR_CIERRE_Z_ArqueosXOperationCompleted = AddressOf Me.OnNORVALOR_CIERRE_Z_ArqueosXOperationCompleted
            End If
            ' The completion delegate handles every asynchronous call of this operation.
            Me.InvokeAsync("NORVALOR_CIERRE_Z_ArqueosX", New Object() {CodApertura, CodCaja}, Me.NORVALOR_CIERRE_Z_ArqueosXOperationCompleted, userState)
        End Sub
        
        Private Sub OnNORVALOR_CIERRE_Z_ArqueosXOperationCompleted(ByVal arg As Object)
            ' Completion is silent when NORVALOR_CIERRE_Z_ArqueosXCompleted has no handlers.
            If (Not (Me.NORVALOR_CIERRE_Z_ArqueosXCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed arguments wrap the DataSet result together with the error and
                ' cancellation flags.
                RaiseEvent NORVALOR_CIERRE_Z_ArqueosXCompleted(Me, New NORVALOR_CIERRE_Z_ArqueosXCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same two parameters as the previous operation, but the reply is a boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/NORVALOR_CIERRE_Z_VerificaCantCierresX", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function NORVALOR_CIERRE_Z_VerificaCantCierresX(ByVal CodApertura As String, ByVal CodCaja As String) As Boolean
            ' The values go in the order CodApertura, CodCaja.
            Dim results() As Object = Me.Invoke("NORVALOR_CIERRE_Z_VerificaCantCierresX", New Object() {CodApertura, CodCaja})
            ' The boxed Boolean is unboxed; the reply maps to True or False.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Convenience overload with Nothing as state.
        ''' </summary>
        Public Overloads Sub NORVALOR_CIERRE_Z_VerificaCantCierresXAsync(ByVal CodApertura As String, ByVal CodCaja As String)
            Me.NORVALOR_CIERRE_Z_VerificaCantCierresXAsync(CodApertura, CodCaja, Nothing)
        End Sub
        
        ''' <summary>
        ''' The Boolean reaches subscribers only through the Completed event.
        ''' </summary>
        Public Overloads Sub NORVALOR_CIERRE_Z_VerificaCantCierresXAsync(ByVal CodApertura As String, ByVal CodCaja As String, ByVal userState As Object)
            If (Me.NORVALOR_CIERRE_Z_VerificaCantCierresXOperationCompleted Is Nothing) Then
                Me.NORVALOR_CIERRE_Z_VerificaCantCierresXOperationCompleted = AddressOf Me.OnNORVALOR_CIERRE_Z_VerificaCantCierresXOperationCompleted
            End If
            ' The same two-value array as the blocking call.
            Me.InvokeAsync("NORVALOR_CIERRE_Z_VerificaCantCierresX", New Object() {CodApertura, CodCaja}, Me.NORVALOR_CIERRE_Z_VerificaCantCierresXOperationCompleted, userState)
        End Sub
        
        Private Sub OnNORVALOR_CIERRE_Z_VerificaCantCierresXOperationCompleted(ByVal arg As Object)
            ' An unobserved asynchronous check drops its answer.
            If (Not (Me.NORVALOR_CIERRE_Z_VerificaCantCierresXCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The result stays boxed in Results until the typed EventArgs reads it.
                RaiseEvent NORVALOR_CIERRE_Z_VerificaCantCierresXCompleted(Me, New NORVALOR_CIERRE_Z_VerificaCantCierresXCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Eight parameters, each sent as a child element named after its VB parameter, with the
        ''' DataSet DS_Arqueo serialized as embedded XML.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateCierreDeCajaZ_Trans", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateCierreDeCajaZ_Trans(ByVal NCierre As String, ByVal CodApertura As String, ByVal CodCaja As String, ByVal CodVendedor As String, ByVal NombreVendedorPos As String, ByVal Orden As Integer, ByVal Numero As String, ByVal DS_Arqueo As System.Data.DataSet) As String
            ' The eight values must stay in exactly the signature order. The seven scalar values
            ' are mostly strings, so a misplaced argument would compile and still be sent under
            ' the wrong element name. The DataSet is written with its schema and rows, so the
            ' service receives both table structure and data.
            Dim results() As Object = Me.Invoke("CreateCierreDeCajaZ_Trans", New Object() {NCierre, CodApertura, CodCaja, CodVendedor, NombreVendedorPos, Orden, Numero, DS_Arqueo})
            ' The string reply is returned as produced by the service.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards all eight values with Nothing as state.
        ''' </summary>
        Public Overloads Sub CreateCierreDeCajaZ_TransAsync(ByVal NCierre As String, ByVal CodApertura As String, ByVal CodCaja As String, ByVal CodVendedor As String, ByVal NombreVendedorPos As String, ByVal Orden As Integer, ByVal Numero As String, ByVal DS_Arqueo As System.Data.DataSet)
            Me.CreateCierreDeCajaZ_TransAsync(NCierre, CodApertura, CodCaja, CodVendedor, NombreVendedorPos, Orden, Numero, DS_Arqueo, Nothing)
        End Sub
        
        ''' <summary>
        ''' The argument list mirrors the blocking function, with userState appended as the ninth
        ''' parameter.
        ''' </summary>
        Public Overloads Sub CreateCierreDeCajaZ_TransAsync(ByVal NCierre As String, ByVal CodApertura As String, ByVal CodCaja As String, ByVal CodVendedor As String, ByVal NombreVendedorPos As String, ByVal Orden As Integer, ByVal Numero As String, ByVal DS_Arqueo As System.Data.DataSet, ByVal userState As Object)
            If (Me.CreateCierreDeCajaZ_TransOperationCompleted Is Nothing) Then
                Me.CreateCierreDeCajaZ_TransOperationCompleted = AddressOf Me.OnCreateCierreDeCajaZ_TransOperationCompleted
            End If
            ' The DataSet is serialized when the request is sent, so changing it after this call
            ' returns can affect what the service receives.
            Me.InvokeAsync("CreateCierreDeCajaZ_Trans", New Object() {NCierre, CodApertura, CodCaja, CodVendedor, NombreVendedorPos, Orden, Numero, DS_Arqueo}, Me.CreateCierreDeCajaZ_TransOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateCierreDeCajaZ_TransOperationCompleted(ByVal arg As Object)
            ' A failed asynchronous call goes unreported when the event has no subscriber.
            If (Not (Me.CreateCierreDeCajaZ_TransCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error carries any SOAP or transport exception from the asynchronous call.
                RaiseEvent CreateCierreDeCajaZ_TransCompleted(Me, New CreateCierreDeCajaZ_TransCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The parameters here come in the order NCierre, CodCaja, CodApertura, unlike the
        ''' operations above that put CodApertura first.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetCierreCajaSelect", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCierreCajaSelect(ByVal NCierre As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' The array must follow this method's own order, NCierre, CodCaja, CodApertura, not
            ' the order used by the other operations.
            Dim results() As Object = Me.Invoke("GetCierreCajaSelect", New Object() {NCierre, CodCaja, CodApertura})
            ' The DataSet result comes from the first slot.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Convenience overload with no state.
        ''' </summary>
        Public Overloads Sub GetCierreCajaSelectAsync(ByVal NCierre As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetCierreCajaSelectAsync(NCierre, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Keeps the parameter order of the blocking call.
        ''' </summary>
        Public Overloads Sub GetCierreCajaSelectAsync(ByVal NCierre As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.GetCierreCajaSelectOperationCompleted Is Nothing) Then
                Me.GetCierreCajaSelectOperationCompleted = AddressOf Me.OnGetCierreCajaSelectOperationCompleted
            End If
            ' Uses the same three-value array, in the same order.
            Me.InvokeAsync("GetCierreCajaSelect", New Object() {NCierre, CodCaja, CodApertura}, Me.GetCierreCajaSelectOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCierreCajaSelectOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the selected data is dropped.
            If (Not (Me.GetCierreCajaSelectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState comes back unchanged for matching the completion to its call.
                RaiseEvent GetCierreCajaSelectCompleted(Me, New GetCierreCajaSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same three parameters as GetCierre_Z_MovimientosCaja, sent to a different remote
        ''' operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTotalFacturadoPorCaja", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTotalFacturadoPorCaja(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal Orden As Integer) As System.Data.DataSet
            ' Orden is boxed and sent as an xs:int, and the order of the three values must match
            ' the signature.
            Dim results() As Object = Me.Invoke("GetTotalFacturadoPorCaja", New Object() {CodApertura, CodigoVendedorPOS, Orden})
            ' The first slot holds the DataSet result.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards the three values with Nothing as state.
        ''' </summary>
        Public Overloads Sub GetTotalFacturadoPorCajaAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal Orden As Integer)
            Me.GetTotalFacturadoPorCajaAsync(CodApertura, CodigoVendedorPOS, Orden, Nothing)
        End Sub
        
        ''' <summary>
        ''' The state object must be unique among pending calls when it is not Nothing.
        ''' </summary>
        Public Overloads Sub GetTotalFacturadoPorCajaAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal Orden As Integer, ByVal userState As Object)
            If (Me.GetTotalFacturadoPorCajaOperationCompleted Is Nothing) Then
                Me.GetTotalFacturadoPorCajaOperationCompleted = AddressOf Me.OnGetTotalFacturadoPorCajaOperationCompleted
            End If
            ' The request is queued, and the result arrives through
            ' GetTotalFacturadoPorCajaCompleted.
            Me.InvokeAsync("GetTotalFacturadoPorCaja", New Object() {CodApertura, CodigoVendedorPOS, Orden}, Me.GetTotalFacturadoPorCajaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTotalFacturadoPorCajaOperationCompleted(ByVal arg As Object)
            ' Completion is ignored when no handler is attached.
            If (Not (Me.GetTotalFacturadoPorCajaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed arguments receive the results together with the error and cancellation
                ' flags.
                RaiseEvent GetTotalFacturadoPorCajaCompleted(Me, New GetTotalFacturadoPorCajaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A single string parameter, NCorteZ, in the wrapped request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTotalVentaPorZ", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTotalVentaPorZ(ByVal NCorteZ As String) As System.Data.DataSet
            ' One-element argument array matching the single parameter.
            Dim results() As Object = Me.Invoke("GetTotalVentaPorZ", New Object() {NCorteZ})
            ' The DataSet from the first response slot is returned to the caller.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Convenience overload with Nothing as state.
        ''' </summary>
        Public Overloads Sub GetTotalVentaPorZAsync(ByVal NCorteZ As String)
            Me.GetTotalVentaPorZAsync(NCorteZ, Nothing)
        End Sub
        
        ''' <summary>
        ''' The same userState rules apply as for every other asynchronous operation here.
        ''' </summary>
        Public Overloads Sub GetTotalVentaPorZAsync(ByVal NCorteZ As String, ByVal userState As Object)
            If (Me.GetTotalVentaPorZOperationCompleted Is Nothing) Then
                Me.GetTotalVentaPorZOperationCompleted = AddressOf Me.OnGetTotalVentaPorZOperationCompleted
            End If
            ' The completion delegate created above receives the outcome.
            Me.InvokeAsync("GetTotalVentaPorZ", New Object() {NCorteZ}, Me.GetTotalVentaPorZOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTotalVentaPorZOperationCompleted(ByVal arg As Object)
            ' An asynchronous call whose event has no subscriber loses its result and error.
            If (Not (Me.GetTotalVentaPorZCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed through unchanged to
                ' GetTotalVentaPorZCompletedEventArgs.
                RaiseEvent GetTotalVentaPorZCompleted(Me, New GetTotalVentaPorZCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
