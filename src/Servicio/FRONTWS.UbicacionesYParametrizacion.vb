' Client-side calls to remote SOAP operations that look up lots, warehouses, article locations and
' stock, read several parametrization tables, and return a Boolean for a currency code and amount.
' Every operation follows one pattern: a blocking function passes its arguments by position to
' Invoke and casts the first returned element. A pair of Async overloads hands the same argument
' array to InvokeAsync, together with a completion delegate that is created on first use and kept
' in a per-operation field. When the remote call ends, the matching private On…OperationCompleted
' handler wraps the base-class InvokeCompletedEventArgs in a typed args object and raises the
' …Completed event, but only if some handler is attached. The members share only those delegate
' fields, the event backing fields and the header member named in each attribute.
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
        ''' This overload forwards Nothing as userState. The Completed handler then gets no token
        ''' that tells overlapping GetLoteByNumfactura calls apart, so use the other overload when
        ''' several may be in flight.
        ''' </summary>
        Public Overloads Sub GetLoteByNumfacturaAsync(ByVal Lote As String, ByVal CodArticulo As String, ByVal NumFactura As String)
            Me.GetLoteByNumfacturaAsync(Lote, CodArticulo, NumFactura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the call without blocking. The result arrives only through the
        ''' GetLoteByNumfacturaCompleted event, so subscribe before calling.
        ''' </summary>
        Public Overloads Sub GetLoteByNumfacturaAsync(ByVal Lote As String, ByVal CodArticulo As String, ByVal NumFactura As String, ByVal userState As Object)
            ' The delegate is built on the first async call and kept in the field. Later calls
            ' reuse it instead of allocating a new one each time.
            If (Me.GetLoteByNumfacturaOperationCompleted Is Nothing) Then
                Me.GetLoteByNumfacturaOperationCompleted = AddressOf Me.OnGetLoteByNumfacturaOperationCompleted
            End If
            ' The operation name must match the proxy method whose SOAP attributes describe this
            ' request. The three values are serialized by position, so their order in the array
            ' must follow that method's parameter order (Lote, CodArticulo, NumFactura).
            Me.InvokeAsync("GetLoteByNumfactura", New Object() {Lote, CodArticulo, NumFactura}, Me.GetLoteByNumfacturaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the untyped InvokeCompletedEventArgs that the base class passes to the delegate
        ''' stored above. Its only job is to re-raise that as the operation's typed event.
        ''' </summary>
        Private Sub OnGetLoteByNumfacturaOperationCompleted(ByVal arg As Object)
            ' GetLoteByNumfacturaCompletedEvent is the hidden field Visual Basic keeps for the
            ' event. It is Nothing when no handler is subscribed, and in that case the response
            ' and any error are discarded without notice.
            If (Not (Me.GetLoteByNumfacturaCompletedEvent) Is Nothing) Then
                ' The cast cannot fail while this handler is only reached through InvokeAsync,
                ' which always supplies this args type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the whole response array. Error is set when the call failed, and
                ' Cancelled is True after CancelAsync. UserState comes back unchanged, so a
                ' handler can match the result to the request that started it.
                RaiseEvent GetLoteByNumfacturaCompleted(Me, New GetLoteByNumfacturaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' SoapHeaderAttribute sends the current value of the AutorizationTokenValue member as a
        ''' SOAP header on every call of this method. Document, Literal and Wrapped mean the body is
        ''' one element named after the operation, with one child per parameter named after that
        ''' parameter. Renaming a parameter therefore changes the XML the service receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetLotesByCodArticuloNC", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLotesByCodArticuloNC(ByVal CodArticulo As String, ByVal CodigoAlmacen As String, ByVal NumFactura As String, ByVal NroLineaFactura As Integer) As System.Data.DataSet
            ' Invoke blocks until the response arrives. A SOAP fault surfaces here as a
            ' SoapException and a transport failure as a WebException. NroLineaFactura is boxed as
            ' an Integer inside the Object array.
            Dim results() As Object = Me.Invoke("GetLotesByCodArticuloNC", New Object() {CodArticulo, CodigoAlmacen, NumFactura, NroLineaFactura})
            ' With no ByRef parameters the response array carries only the return value, so index
            ' 0 is the deserialized DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Same as the four-argument call with a Nothing userState. Concurrent calls through this
        ''' overload are indistinguishable when they complete.
        ''' </summary>
        Public Overloads Sub GetLotesByCodArticuloNCAsync(ByVal CodArticulo As String, ByVal CodigoAlmacen As String, ByVal NumFactura As String, ByVal NroLineaFactura As Integer)
            Me.GetLotesByCodArticuloNCAsync(CodArticulo, CodigoAlmacen, NumFactura, NroLineaFactura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking counterpart of GetLotesByCodArticuloNC. The DataSet is delivered later
        ''' through GetLotesByCodArticuloNCCompleted rather than returned.
        ''' </summary>
        Public Overloads Sub GetLotesByCodArticuloNCAsync(ByVal CodArticulo As String, ByVal CodigoAlmacen As String, ByVal NumFactura As String, ByVal NroLineaFactura As Integer, ByVal userState As Object)
            ' The delegate is created once per instance and reused on every later async call of
            ' this operation.
            If (Me.GetLotesByCodArticuloNCOperationCompleted Is Nothing) Then
                Me.GetLotesByCodArticuloNCOperationCompleted = AddressOf Me.OnGetLotesByCodArticuloNCOperationCompleted
            End If
            ' The argument order (CodArticulo, CodigoAlmacen, NumFactura, NroLineaFactura) must be
            ' the same as in the synchronous function, because both are serialized against that
            ' method's parameter list.
            Me.InvokeAsync("GetLotesByCodArticuloNC", New Object() {CodArticulo, CodigoAlmacen, NumFactura, NroLineaFactura}, Me.GetLotesByCodArticuloNCOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the base-class completion data into GetLotesByCodArticuloNCCompletedEventArgs.
        ''' </summary>
        Private Sub OnGetLotesByCodArticuloNCOperationCompleted(ByVal arg As Object)
            ' With no subscriber nothing is raised, so a failed asynchronous call goes unnoticed.
            If (Not (Me.GetLotesByCodArticuloNCCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args object receives the raw Results array; reading the DataSet from it is
                ' the args type's job.
                RaiseEvent GetLotesByCodArticuloNCCompleted(Me, New GetLotesByCodArticuloNCCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The same token header and wrapped literal layout as the other operations. The parameter
        ''' names CodArticulo, CodAlmacen, MetodoGestionInv and NumDoc become the request's element
        ''' names.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetLotesDisponiblesByMetodoGestionInv", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLotesDisponiblesByMetodoGestionInv(ByVal CodArticulo As String, ByVal CodAlmacen As String, ByVal MetodoGestionInv As String, ByVal NumDoc As String) As System.Data.DataSet
            ' All four arguments are strings and are sent by position. The call blocks the calling
            ' thread until the service answers or the request fails.
            Dim results() As Object = Me.Invoke("GetLotesDisponiblesByMetodoGestionInv", New Object() {CodArticulo, CodAlmacen, MetodoGestionInv, NumDoc})
            ' Index 0 is the operation's return value, cast to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub GetLotesDisponiblesByMetodoGestionInvAsync(ByVal CodArticulo As String, ByVal CodAlmacen As String, ByVal MetodoGestionInv As String, ByVal NumDoc As String)
            Me.GetLotesDisponiblesByMetodoGestionInvAsync(CodArticulo, CodAlmacen, MetodoGestionInv, NumDoc, Nothing)
        End Sub
        
        ''' <summary>
        ''' The result arrives on GetLotesDisponiblesByMetodoGestionInvCompleted, and userState
        ''' comes back on that event's args.
        ''' </summary>
        Public Overloads Sub GetLotesDisponiblesByMetodoGestionInvAsync(ByVal CodArticulo As String, ByVal CodAlmacen As String, ByVal MetodoGestionInv As String, ByVal NumDoc As String, ByVal userState As Object)
            ' Checking the field for Nothing keeps a single delegate instance for this operation
            ' across calls.
            If (Me.GetLotesDisponiblesByMetodoGestionInvOperationCompleted Is Nothing) Then
                Me.GetLotesDisponiblesByMetodoGestionInvOperationCompleted = AddressOf Me.OnGetLotesDisponiblesByMetodoGestionInvOperationCompleted
            End If
            ' The array must list the same four values in the same order as the synchronous
            ' function passes them.
            Me.InvokeAsync("GetLotesDisponiblesByMetodoGestionInv", New Object() {CodArticulo, CodAlmacen, MetodoGestionInv, NumDoc}, Me.GetLotesDisponiblesByMetodoGestionInvOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback for the asynchronous form of GetLotesDisponiblesByMetodoGestionInv.
        ''' </summary>
        Private Sub OnGetLotesDisponiblesByMetodoGestionInvOperationCompleted(ByVal arg As Object)
            ' The event is raised only when at least one handler is attached.
            If (Not (Me.GetLotesDisponiblesByMetodoGestionInvCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState pass through unchanged, so handlers should check
                ' Error before using the result.
                RaiseEvent GetLotesDisponiblesByMetodoGestionInvCompleted(Me, New GetLotesDisponiblesByMetodoGestionInvCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The single parameter codigo becomes the only child element of the GetAlmacenByCodigo
        ''' request wrapper. The token header is sent as with the other operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetAlmacenByCodigo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAlmacenByCodigo(ByVal codigo As String) As System.Data.DataSet
            ' A one-element argument array, serialized by position like the longer calls.
            Dim results() As Object = Me.Invoke("GetAlmacenByCodigo", New Object() {codigo})
            ' The DataSet returned by the service is taken from index 0.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Shortcut with no userState.
        ''' </summary>
        Public Overloads Sub GetAlmacenByCodigoAsync(ByVal codigo As String)
            Me.GetAlmacenByCodigoAsync(codigo, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking form; completion is reported through GetAlmacenByCodigoCompleted.
        ''' </summary>
        Public Overloads Sub GetAlmacenByCodigoAsync(ByVal codigo As String, ByVal userState As Object)
            ' The completion delegate is created lazily and kept for reuse.
            If (Me.GetAlmacenByCodigoOperationCompleted Is Nothing) Then
                Me.GetAlmacenByCodigoOperationCompleted = AddressOf Me.OnGetAlmacenByCodigoOperationCompleted
            End If
            ' codigo travels in a one-element array to match the synchronous call's layout.
            Me.InvokeAsync("GetAlmacenByCodigo", New Object() {codigo}, Me.GetAlmacenByCodigoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the untyped completion argument for GetAlmacenByCodigo.
        ''' </summary>
        Private Sub OnGetAlmacenByCodigoOperationCompleted(ByVal arg As Object)
            ' When no handler is attached the completed call has no observable effect.
            If (Not (Me.GetAlmacenByCodigoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args object carries the raw Results array together with the error, cancel
                ' flag and state of the call.
                RaiseEvent GetAlmacenByCodigoCompleted(Me, New GetAlmacenByCodigoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes three string parameters whose names (CodArticulo, CodAlmacen, NumDoc) define the
        ''' request's XML element names under the wrapped layout.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetUbicacionesArticuloByAlmacen", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUbicacionesArticuloByAlmacen(ByVal CodArticulo As String, ByVal CodAlmacen As String, ByVal NumDoc As String) As System.Data.DataSet
            ' Blocking call; the three values go in the order the function declares them.
            Dim results() As Object = Me.Invoke("GetUbicacionesArticuloByAlmacen", New Object() {CodArticulo, CodAlmacen, NumDoc})
            ' Index 0 holds the returned DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetUbicacionesArticuloByAlmacenAsync(ByVal CodArticulo As String, ByVal CodAlmacen As String, ByVal NumDoc As String)
            Me.GetUbicacionesArticuloByAlmacenAsync(CodArticulo, CodAlmacen, NumDoc, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form; subscribe to GetUbicacionesArticuloByAlmacenCompleted before calling, or the
        ''' result is lost.
        ''' </summary>
        Public Overloads Sub GetUbicacionesArticuloByAlmacenAsync(ByVal CodArticulo As String, ByVal CodAlmacen As String, ByVal NumDoc As String, ByVal userState As Object)
            ' One delegate per operation, created on first use.
            If (Me.GetUbicacionesArticuloByAlmacenOperationCompleted Is Nothing) Then
                Me.GetUbicacionesArticuloByAlmacenOperationCompleted = AddressOf Me.OnGetUbicacionesArticuloByAlmacenOperationCompleted
            End If
            ' The argument order must match the synchronous GetUbicacionesArticuloByAlmacen call.
            Me.InvokeAsync("GetUbicacionesArticuloByAlmacen", New Object() {CodArticulo, CodAlmacen, NumDoc}, Me.GetUbicacionesArticuloByAlmacenOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for GetUbicacionesArticuloByAlmacen.
        ''' </summary>
        Private Sub OnGetUbicacionesArticuloByAlmacenOperationCompleted(ByVal arg As Object)
            ' Skips raising when no handler has subscribed.
            If (Not (Me.GetUbicacionesArticuloByAlmacenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState lets a handler match this result to the call that produced it when
                ' several are outstanding.
                RaiseEvent GetUbicacionesArticuloByAlmacenCompleted(Me, New GetUbicacionesArticuloByAlmacenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' CodUbicacion comes first here, ahead of CodArticulo, CodAlmacen and NumDoc. That order
        ''' and these names shape the request body.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetExistenciaUbicacionArticuloByCodigo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetExistenciaUbicacionArticuloByCodigo(ByVal CodUbicacion As String, ByVal CodArticulo As String, ByVal CodAlmacen As String, ByVal NumDoc As String) As System.Data.DataSet
            ' Four strings sent by position; a service fault is thrown here as a SoapException.
            Dim results() As Object = Me.Invoke("GetExistenciaUbicacionArticuloByCodigo", New Object() {CodUbicacion, CodArticulo, CodAlmacen, NumDoc})
            ' The DataSet return value is at index 0.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Shortcut that passes a Nothing userState.
        ''' </summary>
        Public Overloads Sub GetExistenciaUbicacionArticuloByCodigoAsync(ByVal CodUbicacion As String, ByVal CodArticulo As String, ByVal CodAlmacen As String, ByVal NumDoc As String)
            Me.GetExistenciaUbicacionArticuloByCodigoAsync(CodUbicacion, CodArticulo, CodAlmacen, NumDoc, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking variant reporting through GetExistenciaUbicacionArticuloByCodigoCompleted.
        ''' </summary>
        Public Overloads Sub GetExistenciaUbicacionArticuloByCodigoAsync(ByVal CodUbicacion As String, ByVal CodArticulo As String, ByVal CodAlmacen As String, ByVal NumDoc As String, ByVal userState As Object)
            ' Created once, then reused by later asynchronous calls.
            If (Me.GetExistenciaUbicacionArticuloByCodigoOperationCompleted Is Nothing) Then
                Me.GetExistenciaUbicacionArticuloByCodigoOperationCompleted = AddressOf Me.OnGetExistenciaUbicacionArticuloByCodigoOperationCompleted
            End If
            ' CodUbicacion must stay first in the array, as in the synchronous call.
            Me.InvokeAsync("GetExistenciaUbicacionArticuloByCodigo", New Object() {CodUbicacion, CodArticulo, CodAlmacen, NumDoc}, Me.GetExistenciaUbicacionArticuloByCodigoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback that turns the base-class args into
        ''' GetExistenciaUbicacionArticuloByCodigoCompletedEventArgs.
        ''' </summary>
        Private Sub OnGetExistenciaUbicacionArticuloByCodigoOperationCompleted(ByVal arg As Object)
            ' Without subscribers the response is dropped.
            If (Not (Me.GetExistenciaUbicacionArticuloByCodigoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState are copied straight from the base-class args.
                RaiseEvent GetExistenciaUbicacionArticuloByCodigoCompleted(Me, New GetExistenciaUbicacionArticuloByCodigoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' NroLineaFactura is an Integer, so it is serialized as an integer element rather than
        ''' text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetUbicacionesByCodArticuloNC", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUbicacionesByCodArticuloNC(ByVal CodArticulo As String, ByVal NumFactura As String, ByVal NroLineaFactura As Integer) As System.Data.DataSet
            ' The Integer is boxed into the Object array alongside the two strings.
            Dim results() As Object = Me.Invoke("GetUbicacionesByCodArticuloNC", New Object() {CodArticulo, NumFactura, NroLineaFactura})
            ' Cast of the first response element to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetUbicacionesByCodArticuloNCAsync(ByVal CodArticulo As String, ByVal NumFactura As String, ByVal NroLineaFactura As Integer)
            Me.GetUbicacionesByCodArticuloNCAsync(CodArticulo, NumFactura, NroLineaFactura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form; the DataSet is delivered on GetUbicacionesByCodArticuloNCCompleted.
        ''' </summary>
        Public Overloads Sub GetUbicacionesByCodArticuloNCAsync(ByVal CodArticulo As String, ByVal NumFactura As String, ByVal NroLineaFactura As Integer, ByVal userState As Object)
            ' The delegate field is filled on first use and kept.
            If (Me.GetUbicacionesByCodArticuloNCOperationCompleted Is Nothing) Then
                Me.GetUbicacionesByCodArticuloNCOperationCompleted = AddressOf Me.OnGetUbicacionesByCodArticuloNCOperationCompleted
            End If
            ' Same positional order as the synchronous GetUbicacionesByCodArticuloNC.
            Me.InvokeAsync("GetUbicacionesByCodArticuloNC", New Object() {CodArticulo, NumFactura, NroLineaFactura}, Me.GetUbicacionesByCodArticuloNCOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for GetUbicacionesByCodArticuloNC.
        ''' </summary>
        Private Sub OnGetUbicacionesByCodArticuloNCOperationCompleted(ByVal arg As Object)
            ' Raises nothing when no handler is attached.
            If (Not (Me.GetUbicacionesByCodArticuloNCCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args wrap the raw Results array unchanged.
                RaiseEvent GetUbicacionesByCodArticuloNCCompleted(Me, New GetUbicacionesByCodArticuloNCCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A parameterless operation, so the wrapped request element has no children. The token
        ''' header is still sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetParametrizacionSelectAll", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetParametrizacionSelectAll() As System.Data.DataSet
            ' New Object(-1) {} is an empty array, the argument list for an operation without
            ' parameters.
            Dim results() As Object = Me.Invoke("GetParametrizacionSelectAll", New Object(-1) {})
            ' The DataSet comes back at index 0 even though nothing was sent.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Parameterless operation: only the userState varies, and here it is Nothing.
        ''' </summary>
        Public Overloads Sub GetParametrizacionSelectAllAsync()
            Me.GetParametrizacionSelectAllAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Result delivered on GetParametrizacionSelectAllCompleted.
        ''' </summary>
        Public Overloads Sub GetParametrizacionSelectAllAsync(ByVal userState As Object)
            ' The completion delegate is built lazily and reused.
            If (Me.GetParametrizacionSelectAllOperationCompleted Is Nothing) Then
                Me.GetParametrizacionSelectAllOperationCompleted = AddressOf Me.OnGetParametrizacionSelectAllOperationCompleted
            End If
            ' An empty argument array, as in the synchronous call.
            Me.InvokeAsync("GetParametrizacionSelectAll", New Object(-1) {}, Me.GetParametrizacionSelectAllOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for GetParametrizacionSelectAll.
        ''' </summary>
        Private Sub OnGetParametrizacionSelectAllOperationCompleted(ByVal arg As Object)
            ' No handler, no event.
            If (Not (Me.GetParametrizacionSelectAllCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the base-class result data through in the typed args.
                RaiseEvent GetParametrizacionSelectAllCompleted(Me, New GetParametrizacionSelectAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Another parameterless read that differs from GetParametrizacionSelectAll only in the
        ''' operation name and SOAP action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetParametrizacionSelectAllAutopago", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetParametrizacionSelectAllAutopago() As System.Data.DataSet
            ' Empty argument array; the blocking call waits for the service.
            Dim results() As Object = Me.Invoke("GetParametrizacionSelectAllAutopago", New Object(-1) {})
            ' Index 0 is the returned DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetParametrizacionSelectAllAutopagoAsync()
            Me.GetParametrizacionSelectAllAutopagoAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form reporting through GetParametrizacionSelectAllAutopagoCompleted.
        ''' </summary>
        Public Overloads Sub GetParametrizacionSelectAllAutopagoAsync(ByVal userState As Object)
            If (Me.GetParametrizacionSelectAllAutopagoOperationCompleted Is Nothing) Then
                Me.GetParametrizacionSelectAllAutopagoOperationCompleted = AddressOf Me.OnGetParametrizacionSelectAllAutopagoOperationCompleted
            End If
            ' The operation name string must match the method name for the base class to find its
            ' SOAP metadata.
            Me.InvokeAsync("GetParametrizacionSelectAllAutopago", New Object(-1) {}, Me.GetParametrizacionSelectAllAutopagoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetParametrizacionSelectAllAutopagoOperationCompleted(ByVal arg As Object)
            ' The event is raised only when subscribed.
            If (Not (Me.GetParametrizacionSelectAllAutopagoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetParametrizacionSelectAllAutopagoCompleted(Me, New GetParametrizacionSelectAllAutopagoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless operation with the same header and wrapped layout.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetParametrizacionSelectAllAutoServicio", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetParametrizacionSelectAllAutoServicio() As System.Data.DataSet
            ' Blocking call with an empty argument array.
            Dim results() As Object = Me.Invoke("GetParametrizacionSelectAllAutoServicio", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetParametrizacionSelectAllAutoServicioAsync()
            Me.GetParametrizacionSelectAllAutoServicioAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Completion arrives on GetParametrizacionSelectAllAutoServicioCompleted.
        ''' </summary>
        Public Overloads Sub GetParametrizacionSelectAllAutoServicioAsync(ByVal userState As Object)
            If (Me.GetParametrizacionSelectAllAutoServicioOperationCompleted Is Nothing) Then
                Me.GetParametrizacionSelectAllAutoServicioOperationCompleted = AddressOf Me.OnGetParametrizacionSelectAllAutoServicioOperationCompleted
            End If
            ' Same empty argument list as the synchronous call.
            Me.InvokeAsync("GetParametrizacionSelectAllAutoServicio", New Object(-1) {}, Me.GetParametrizacionSelectAllAutoServicioOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetParametrizacionSelectAllAutoServicioOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the response and any error are discarded.
            If (Not (Me.GetParametrizacionSelectAllAutoServicioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetParametrizacionSelectAllAutoServicioCompleted(Me, New GetParametrizacionSelectAllAutoServicioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless operation; the name string below must match it exactly, including the
        ''' underscore.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/Get_PorcDescuentoParametizacion", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_PorcDescuentoParametizacion() As System.Data.DataSet
            ' An empty argument array is sent and the call blocks until it completes.
            Dim results() As Object = Me.Invoke("Get_PorcDescuentoParametizacion", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub Get_PorcDescuentoParametizacionAsync()
            Me.Get_PorcDescuentoParametizacionAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking form delivering through Get_PorcDescuentoParametizacionCompleted.
        ''' </summary>
        Public Overloads Sub Get_PorcDescuentoParametizacionAsync(ByVal userState As Object)
            If (Me.Get_PorcDescuentoParametizacionOperationCompleted Is Nothing) Then
                Me.Get_PorcDescuentoParametizacionOperationCompleted = AddressOf Me.OnGet_PorcDescuentoParametizacionOperationCompleted
            End If
            ' The operation name must stay identical to the synchronous method's name.
            Me.InvokeAsync("Get_PorcDescuentoParametizacion", New Object(-1) {}, Me.Get_PorcDescuentoParametizacionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGet_PorcDescuentoParametizacionOperationCompleted(ByVal arg As Object)
            ' The event is raised only when subscribed.
            If (Not (Me.Get_PorcDescuentoParametizacionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_PorcDescuentoParametizacionCompleted(Me, New Get_PorcDescuentoParametizacionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the other parametrization reads, this operation returns a DataTable rather than a
        ''' DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/Get_ParametrizacionImpresoraFiscal", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_ParametrizacionImpresoraFiscal() As System.Data.DataTable
            Dim results() As Object = Me.Invoke("Get_ParametrizacionImpresoraFiscal", New Object(-1) {})
            ' The cast targets DataTable, so a response carrying a different type fails here with
            ' an InvalidCastException.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        Public Overloads Sub Get_ParametrizacionImpresoraFiscalAsync()
            Me.Get_ParametrizacionImpresoraFiscalAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' The asynchronous result reaches handlers of Get_ParametrizacionImpresoraFiscalCompleted
        ''' through its typed args.
        ''' </summary>
        Public Overloads Sub Get_ParametrizacionImpresoraFiscalAsync(ByVal userState As Object)
            If (Me.Get_ParametrizacionImpresoraFiscalOperationCompleted Is Nothing) Then
                Me.Get_ParametrizacionImpresoraFiscalOperationCompleted = AddressOf Me.OnGet_ParametrizacionImpresoraFiscalOperationCompleted
            End If
            ' Parameterless, so the argument array is empty.
            Me.InvokeAsync("Get_ParametrizacionImpresoraFiscal", New Object(-1) {}, Me.Get_ParametrizacionImpresoraFiscalOperationCompleted, userState)
        End Sub
        
        Private Sub OnGet_ParametrizacionImpresoraFiscalOperationCompleted(ByVal arg As Object)
            ' When no handler is attached the DataTable is discarded.
            If (Not (Me.Get_ParametrizacionImpresoraFiscalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_ParametrizacionImpresoraFiscalCompleted(Me, New Get_ParametrizacionImpresoraFiscalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A parameterless read that returns a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/Get_ParametrizacionTickera", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_ParametrizacionTickera() As System.Data.DataSet
            ' Blocking call with no arguments.
            Dim results() As Object = Me.Invoke("Get_ParametrizacionTickera", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub Get_ParametrizacionTickeraAsync()
            Me.Get_ParametrizacionTickeraAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form; subscribe to Get_ParametrizacionTickeraCompleted first.
        ''' </summary>
        Public Overloads Sub Get_ParametrizacionTickeraAsync(ByVal userState As Object)
            If (Me.Get_ParametrizacionTickeraOperationCompleted Is Nothing) Then
                Me.Get_ParametrizacionTickeraOperationCompleted = AddressOf Me.OnGet_ParametrizacionTickeraOperationCompleted
            End If
            ' The operation name must match the synchronous method for the base class to find its
            ' SOAP metadata.
            Me.InvokeAsync("Get_ParametrizacionTickera", New Object(-1) {}, Me.Get_ParametrizacionTickeraOperationCompleted, userState)
        End Sub
        
        Private Sub OnGet_ParametrizacionTickeraOperationCompleted(ByVal arg As Object)
            ' Raises nothing unless a handler is attached.
            If (Not (Me.Get_ParametrizacionTickeraCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_ParametrizacionTickeraCompleted(Me, New Get_ParametrizacionTickeraCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the other operations, this one returns a Boolean. ValorMoneda is a Decimal and is
        ''' serialized as a decimal element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetSerialSolicitado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSerialSolicitado(ByVal CodMoneda As String, ByVal ValorMoneda As Decimal) As Boolean
            ' The Decimal is boxed into the argument array after CodMoneda, in declaration order.
            Dim results() As Object = Me.Invoke("GetSerialSolicitado", New Object() {CodMoneda, ValorMoneda})
            ' The boxed Boolean at index 0 is unboxed by CType.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetSerialSolicitadoAsync(ByVal CodMoneda As String, ByVal ValorMoneda As Decimal)
            Me.GetSerialSolicitadoAsync(CodMoneda, ValorMoneda, Nothing)
        End Sub
        
        ''' <summary>
        ''' The Boolean arrives through GetSerialSolicitadoCompleted instead of being returned.
        ''' </summary>
        Public Overloads Sub GetSerialSolicitadoAsync(ByVal CodMoneda As String, ByVal ValorMoneda As Decimal, ByVal userState As Object)
            If (Me.GetSerialSolicitadoOperationCompleted Is Nothing) Then
                Me.GetSerialSolicitadoOperationCompleted = AddressOf Me.OnGetSerialSolicitadoOperationCompleted
            End If
            ' Argument order (CodMoneda, ValorMoneda) matches the synchronous call.
            Me.InvokeAsync("GetSerialSolicitado", New Object() {CodMoneda, ValorMoneda}, Me.GetSerialSolicitadoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSerialSolicitadoOperationCompleted(ByVal arg As Object)
            ' The result is discarded when no handler is subscribed.
            If (Not (Me.GetSerialSolicitadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results still holds the boxed Boolean; Error should be checked before reading
                ' it.
                RaiseEvent GetSerialSolicitadoCompleted(Me, New GetSerialSolicitadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
