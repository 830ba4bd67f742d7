' Exposes stock and catalogue lookups of a remote SOAP service as methods on a client proxy, and
' each lookup returns a DataSet built from the service's reply. Every operation comes in three
' shapes: a blocking function that calls Invoke and casts its first result, a pair of Async subs
' that start the same request through InvokeAsync without waiting, and a private handler that
' turns the framework's InvokeCompletedEventArgs into an operation-specific event. Each Async pair
' shares one lazily created callback field with its handler. Requests for each operation carry the
' AutorizationTokenValue member as a SOAP header, so that member should be set before any call.
' Option Strict Off permits implicit narrowing and late binding here, though each result is still
' converted with an explicit CType.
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
        ''' The SoapHeader attribute makes the framework read the class member named
        ''' AutorizationTokenValue at call time and serialize it into the SOAP header. The
        ''' SoapDocumentMethod attribute fixes the SOAPAction and the request and response
        ''' namespaces, which must match the service. With literal use and Wrapped style, the four
        ''' parameters travel inside one element named after the operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.storeservice.example/GetExistenciaDisponibleByCodigo", RequestNamespace:="http://www.storeservice.example/", ResponseNamespace:="http://www.storeservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetExistenciaDisponibleByCodigo(ByVal CodArticulo As String, ByVal CodAlmacen As String, ByVal NumDoc As String, ByVal NumPicking As String) As System.Data.DataSet
            ' Invoke finds this method by the name in the string, so the string must stay equal to
            ' the method's own name after any rename. The array is matched to the signature by
            ' position. All four values are strings, so swapping two would still compile and
            ' silently send values under the wrong element names. The call blocks until the reply
            ' arrives, and a SOAP fault surfaces as an exception.
            Dim results() As Object = Me.Invoke("GetExistenciaDisponibleByCodigo", New Object() {CodArticulo, CodAlmacen, NumDoc, NumPicking})
            ' Element zero of the result array is the operation's return value. CType leaves a
            ' Nothing element as Nothing, so callers should check for Nothing before reading
            ' tables.
            Return CType(results(0),System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Passes Nothing as userState, so the completion event's UserState is Nothing and calls
        ''' started this way cannot be told apart by it.
        ''' </summary>
        Public Overloads Sub GetExistenciaDisponibleByCodigoAsync(ByVal CodArticulo As String, ByVal CodAlmacen As String, ByVal NumDoc As String, ByVal NumPicking As String)
            Me.GetExistenciaDisponibleByCodigoAsync(CodArticulo, CodAlmacen, NumDoc, NumPicking, Nothing)
        End Sub

        ''' <summary>
        ''' Returns at once without the result, which arrives only through
        ''' GetExistenciaDisponibleByCodigoCompleted, so attach a handler before calling or the
        ''' result is lost.
        ''' </summary>
        Public Overloads Sub GetExistenciaDisponibleByCodigoAsync(ByVal CodArticulo As String, ByVal CodAlmacen As String, ByVal NumDoc As String, ByVal NumPicking As String, ByVal userState As Object)
            ' The delegate is built on first use and cached in the field, so later calls reuse one
            ' SendOrPostCallback instead of allocating a new one.
            If (Me.GetExistenciaDisponibleByCodigoOperationCompleted Is Nothing) Then
                Me.GetExistenciaDisponibleByCodigoOperationCompleted = AddressOf Me.OnGetExistenciaDisponibleByCodigoOperationCompleted
            End If
            ' InvokeAsync captures the caller's synchronization context and posts the callback
            ' through it, so a Windows Forms or WPF caller receives the event on its UI thread.
            ' The argument order must match the synchronous signature. userState comes back
            ' unchanged in the event args and can be passed to the base CancelAsync to cancel this
            ' call.
            Me.InvokeAsync("GetExistenciaDisponibleByCodigo", New Object() {CodArticulo, CodAlmacen, NumDoc, NumPicking}, Me.GetExistenciaDisponibleByCodigoOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Runs when the request finishes, whether it succeeded, failed or was cancelled. The
        ''' delegate types arg as Object, but the framework passes InvokeCompletedEventArgs.
        ''' </summary>
        Private Sub OnGetExistenciaDisponibleByCodigoOperationCompleted(ByVal arg As Object)
            ' GetExistenciaDisponibleByCodigoCompletedEvent is the delegate field Visual Basic
            ' generates for the event. When no handler is attached, the whole outcome, including
            ' any error, is dropped without notice.
            If (Not (Me.GetExistenciaDisponibleByCodigoCompletedEvent) Is Nothing) Then
                ' The cast is needed because SendOrPostCallback passes a plain Object.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into the typed args in that
                ' order. A failure is delivered in Error rather than thrown, so handlers must
                ' check Error and Cancelled before using the result.
                RaiseEvent GetExistenciaDisponibleByCodigoCompleted(Me, New GetExistenciaDisponibleByCodigoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' This operation has the same header and binding as the others but sends a whole DataSet
        ''' plus an order number, so the data set is serialized as XML inside the request body.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.storeservice.example/GetExistenciaDisponiblePOS", RequestNamespace:="http://www.storeservice.example/", ResponseNamespace:="http://www.storeservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetExistenciaDisponiblePOS(ByVal DatosArticulo As System.Data.DataSet, ByVal NumPedido As String) As System.Data.DataSet
            ' The DataSet must stay first and NumPedido second, matching the two-child wrapper
            ' built from the signature.
            Dim results() As Object = Me.Invoke("GetExistenciaDisponiblePOS", New Object() {DatosArticulo, NumPedido})
            ' The deserialized reply is a new DataSet object, separate from the DataSet that was
            ' sent.
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub GetExistenciaDisponiblePOSAsync(ByVal DatosArticulo As System.Data.DataSet, ByVal NumPedido As String)
            Me.GetExistenciaDisponiblePOSAsync(DatosArticulo, NumPedido, Nothing)
        End Sub

        ''' <summary>
        ''' The parameter array holds a reference to the caller's DataSet, not a copy, so changing
        ''' the DataSet before the completion event fires can affect what is sent.
        ''' </summary>
        Public Overloads Sub GetExistenciaDisponiblePOSAsync(ByVal DatosArticulo As System.Data.DataSet, ByVal NumPedido As String, ByVal userState As Object)
            If (Me.GetExistenciaDisponiblePOSOperationCompleted Is Nothing) Then
                Me.GetExistenciaDisponiblePOSOperationCompleted = AddressOf Me.OnGetExistenciaDisponiblePOSOperationCompleted
            End If
            ' Because the callback field is shared, every asynchronous POS availability request
            ' completes through OnGetExistenciaDisponiblePOSOperationCompleted.
            Me.InvokeAsync("GetExistenciaDisponiblePOS", New Object() {DatosArticulo, NumPedido}, Me.GetExistenciaDisponiblePOSOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Unlike the blocking GetExistenciaDisponiblePOS, a service fault here is lost rather than
        ''' thrown when nobody handles the event.
        ''' </summary>
        Private Sub OnGetExistenciaDisponiblePOSOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetExistenciaDisponiblePOSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The sender is this proxy, so one handler can serve several proxy instances and
                ' tell them apart by sender.
                RaiseEvent GetExistenciaDisponiblePOSCompleted(Me, New GetExistenciaDisponiblePOSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' This lookup sends only the item DataSet, without the order number of the previous
        ''' operation; the header and binding are identical.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.storeservice.example/GetExistenciaPOS", RequestNamespace:="http://www.storeservice.example/", ResponseNamespace:="http://www.storeservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetExistenciaPOS(ByVal DatosArticulo As System.Data.DataSet) As System.Data.DataSet
            ' A one-element array is still required for a single parameter, because Invoke matches
            ' the array length to the parameter count.
            Dim results() As Object = Me.Invoke("GetExistenciaPOS", New Object() {DatosArticulo})
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub GetExistenciaPOSAsync(ByVal DatosArticulo As System.Data.DataSet)
            Me.GetExistenciaPOSAsync(DatosArticulo, Nothing)
        End Sub

        ''' <summary>
        ''' Passing distinct userState objects lets each GetExistenciaPOSCompleted event be matched
        ''' to the request that caused it.
        ''' </summary>
        Public Overloads Sub GetExistenciaPOSAsync(ByVal DatosArticulo As System.Data.DataSet, ByVal userState As Object)
            If (Me.GetExistenciaPOSOperationCompleted Is Nothing) Then
                Me.GetExistenciaPOSOperationCompleted = AddressOf Me.OnGetExistenciaPOSOperationCompleted
            End If
            ' This sub returns before any reply, so code right after it cannot rely on the result.
            Me.InvokeAsync("GetExistenciaPOS", New Object() {DatosArticulo}, Me.GetExistenciaPOSOperationCompleted, userState)
        End Sub

        Private Sub OnGetExistenciaPOSOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetExistenciaPOSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A new args object is created for each completion, so overlapping calls give
                ' handlers independent instances.
                RaiseEvent GetExistenciaPOSCompleted(Me, New GetExistenciaPOSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Rango is sent unchanged with no client-side format check, so an invalid value is
        ''' reported only by the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.storeservice.example/GetUnidadesDisponiblesPorSucursal", RequestNamespace:="http://www.storeservice.example/", ResponseNamespace:="http://www.storeservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUnidadesDisponiblesPorSucursal(ByVal Rango As String) As System.Data.DataSet
            ' A fault caused by Rango reaches the caller as a SoapException thrown from this
            ' Invoke call.
            Dim results() As Object = Me.Invoke("GetUnidadesDisponiblesPorSucursal", New Object() {Rango})
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub GetUnidadesDisponiblesPorSucursalAsync(ByVal Rango As String)
            Me.GetUnidadesDisponiblesPorSucursalAsync(Rango, Nothing)
        End Sub

        ''' <summary>
        ''' userState never goes to the service; it stays on the client and returns only in the
        ''' completion event.
        ''' </summary>
        Public Overloads Sub GetUnidadesDisponiblesPorSucursalAsync(ByVal Rango As String, ByVal userState As Object)
            If (Me.GetUnidadesDisponiblesPorSucursalOperationCompleted Is Nothing) Then
                Me.GetUnidadesDisponiblesPorSucursalOperationCompleted = AddressOf Me.OnGetUnidadesDisponiblesPorSucursalOperationCompleted
            End If
            Me.InvokeAsync("GetUnidadesDisponiblesPorSucursal", New Object() {Rango}, Me.GetUnidadesDisponiblesPorSucursalOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' A cancelled call still arrives here, and the event reports it with Cancelled set to
        ''' True.
        ''' </summary>
        Private Sub OnGetUnidadesDisponiblesPorSucursalOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetUnidadesDisponiblesPorSucursalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetUnidadesDisponiblesPorSucursalCompleted(Me, New GetUnidadesDisponiblesPorSucursalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' This catalogue read takes no inputs, so the request wrapper has no child elements and
        ''' the whole list comes back as one DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.storeservice.example/GetGrupoArticuloSAPB1All", RequestNamespace:="http://www.storeservice.example/", ResponseNamespace:="http://www.storeservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGrupoArticuloSAPB1All() As System.Data.DataSet
            ' New Object(-1) {} declares an array whose upper bound is minus one, which is a
            ' zero-length array matching the empty signature.
            Dim results() As Object = Me.Invoke("GetGrupoArticuloSAPB1All", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub GetGrupoArticuloSAPB1AllAsync()
            Me.GetGrupoArticuloSAPB1AllAsync(Nothing)
        End Sub

        ''' <summary>
        ''' This operation has no inputs, so userState is the only way for the completion handler to
        ''' distinguish overlapping calls.
        ''' </summary>
        Public Overloads Sub GetGrupoArticuloSAPB1AllAsync(ByVal userState As Object)
            If (Me.GetGrupoArticuloSAPB1AllOperationCompleted Is Nothing) Then
                Me.GetGrupoArticuloSAPB1AllOperationCompleted = AddressOf Me.OnGetGrupoArticuloSAPB1AllOperationCompleted
            End If
            ' The same empty array as the blocking call is used, so the synchronous and
            ' asynchronous requests are identical on the wire.
            Me.InvokeAsync("GetGrupoArticuloSAPB1All", New Object(-1) {}, Me.GetGrupoArticuloSAPB1AllOperationCompleted, userState)
        End Sub

        Private Sub OnGetGrupoArticuloSAPB1AllOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetGrupoArticuloSAPB1AllCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetGrupoArticuloSAPB1AllCompleted(Me, New GetGrupoArticuloSAPB1AllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The underscore in this operation name is part of both the SOAPAction and the method name
        ''' that Invoke searches for, so both must keep it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.storeservice.example/GetSubgrupo_SelectAll", RequestNamespace:="http://www.storeservice.example/", ResponseNamespace:="http://www.storeservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSubgrupo_SelectAll() As System.Data.DataSet
            ' If a parameter is added to the signature, it must also be added to this array in the
            ' same position.
            Dim results() As Object = Me.Invoke("GetSubgrupo_SelectAll", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub GetSubgrupo_SelectAllAsync()
            Me.GetSubgrupo_SelectAllAsync(Nothing)
        End Sub

        ''' <summary>
        ''' A second call made before the first finishes starts a separate request; it does not
        ''' reuse the pending one.
        ''' </summary>
        Public Overloads Sub GetSubgrupo_SelectAllAsync(ByVal userState As Object)
            If (Me.GetSubgrupo_SelectAllOperationCompleted Is Nothing) Then
                Me.GetSubgrupo_SelectAllOperationCompleted = AddressOf Me.OnGetSubgrupo_SelectAllOperationCompleted
            End If
            Me.InvokeAsync("GetSubgrupo_SelectAll", New Object(-1) {}, Me.GetSubgrupo_SelectAllOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Returns silently when GetSubgrupo_SelectAllCompleted has no handlers.
        ''' </summary>
        Private Sub OnGetSubgrupo_SelectAllOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSubgrupo_SelectAllCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSubgrupo_SelectAllCompleted(Me, New GetSubgrupo_SelectAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The request is the same on every call, so repeated calls differ only in what the service
        ''' currently holds.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.storeservice.example/GetMarcaAll", RequestNamespace:="http://www.storeservice.example/", ResponseNamespace:="http://www.storeservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMarcaAll() As System.Data.DataSet
            ' This blocks the calling thread for the full round trip; the base Timeout property
            ' limits how long it waits before throwing.
            Dim results() As Object = Me.Invoke("GetMarcaAll", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub GetMarcaAllAsync()
            Me.GetMarcaAllAsync(Nothing)
        End Sub

        ''' <summary>
        ''' The field is assigned without locking, but a race would only build an equivalent
        ''' delegate twice.
        ''' </summary>
        Public Overloads Sub GetMarcaAllAsync(ByVal userState As Object)
            If (Me.GetMarcaAllOperationCompleted Is Nothing) Then
                Me.GetMarcaAllOperationCompleted = AddressOf Me.OnGetMarcaAllOperationCompleted
            End If
            Me.InvokeAsync("GetMarcaAll", New Object(-1) {}, Me.GetMarcaAllOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' On success, Results holds the return value at element zero, just as the blocking call
        ''' receives it.
        ''' </summary>
        Private Sub OnGetMarcaAllOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetMarcaAllCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMarcaAllCompleted(Me, New GetMarcaAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Like the other input-free reads, the only context this call sends is the
        ''' AutorizationTokenValue header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.storeservice.example/GetDepartamentoSelectAll", RequestNamespace:="http://www.storeservice.example/", ResponseNamespace:="http://www.storeservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDepartamentoSelectAll() As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetDepartamentoSelectAll", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub GetDepartamentoSelectAllAsync()
            Me.GetDepartamentoSelectAllAsync(Nothing)
        End Sub

        ''' <summary>
        ''' Returns immediately; the result arrives through GetDepartamentoSelectAllCompleted.
        ''' </summary>
        Public Overloads Sub GetDepartamentoSelectAllAsync(ByVal userState As Object)
            If (Me.GetDepartamentoSelectAllOperationCompleted Is Nothing) Then
                Me.GetDepartamentoSelectAllOperationCompleted = AddressOf Me.OnGetDepartamentoSelectAllOperationCompleted
            End If
            Me.InvokeAsync("GetDepartamentoSelectAll", New Object(-1) {}, Me.GetDepartamentoSelectAllOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' This runs on the context captured when InvokeAsync was called, so handler code can touch
        ''' objects owned by that context.
        ''' </summary>
        Private Sub OnGetDepartamentoSelectAllOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDepartamentoSelectAllCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDepartamentoSelectAllCompleted(Me, New GetDepartamentoSelectAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Every operation in this class uses the same request and response namespaces, so a change
        ''' of service namespace must be applied to each attribute.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.storeservice.example/GetCategoriasAll", RequestNamespace:="http://www.storeservice.example/", ResponseNamespace:="http://www.storeservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCategoriasAll() As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetCategoriasAll", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub GetCategoriasAllAsync()
            Me.GetCategoriasAllAsync(Nothing)
        End Sub

        Public Overloads Sub GetCategoriasAllAsync(ByVal userState As Object)
            If (Me.GetCategoriasAllOperationCompleted Is Nothing) Then
                Me.GetCategoriasAllOperationCompleted = AddressOf Me.OnGetCategoriasAllOperationCompleted
            End If
            Me.InvokeAsync("GetCategoriasAll", New Object(-1) {}, Me.GetCategoriasAllOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' The same four values are passed on in the same order as in every other handler; only the
        ''' args type differs.
        ''' </summary>
        Private Sub OnGetCategoriasAllOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCategoriasAllCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCategoriasAllCompleted(Me, New GetCategoriasAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.storeservice.example/GetComposicionAll", RequestNamespace:="http://www.storeservice.example/", ResponseNamespace:="http://www.storeservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetComposicionAll() As System.Data.DataSet
            ' Invoke throws on a fault or network failure, so callers need their own exception
            ' handling around this blocking call.
            Dim results() As Object = Me.Invoke("GetComposicionAll", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub GetComposicionAllAsync()
            Me.GetComposicionAllAsync(Nothing)
        End Sub

        ''' <summary>
        ''' Exceptions do not escape from this sub; they arrive later in the event's Error property.
        ''' </summary>
        Public Overloads Sub GetComposicionAllAsync(ByVal userState As Object)
            If (Me.GetComposicionAllOperationCompleted Is Nothing) Then
                Me.GetComposicionAllOperationCompleted = AddressOf Me.OnGetComposicionAllOperationCompleted
            End If
            Me.InvokeAsync("GetComposicionAll", New Object(-1) {}, Me.GetComposicionAllOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' If no handler is attached, the finished call is ignored.
        ''' </summary>
        Private Sub OnGetComposicionAllOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetComposicionAllCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetComposicionAllCompleted(Me, New GetComposicionAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Every blocking method in this class returns a DataSet, and this parameterless one is no
        ''' different.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.storeservice.example/GetColoresAll", RequestNamespace:="http://www.storeservice.example/", ResponseNamespace:="http://www.storeservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetColoresAll() As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetColoresAll", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub GetColoresAllAsync()
            Me.GetColoresAllAsync(Nothing)
        End Sub

        Public Overloads Sub GetColoresAllAsync(ByVal userState As Object)
            If (Me.GetColoresAllOperationCompleted Is Nothing) Then
                Me.GetColoresAllOperationCompleted = AddressOf Me.OnGetColoresAllOperationCompleted
            End If
            Me.InvokeAsync("GetColoresAll", New Object(-1) {}, Me.GetColoresAllOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' UserState in the event args returns the caller's tag together with the result.
        ''' </summary>
        Private Sub OnGetColoresAllOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetColoresAllCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetColoresAllCompleted(Me, New GetColoresAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.storeservice.example/GetListasDePrecioVenta", RequestNamespace:="http://www.storeservice.example/", ResponseNamespace:="http://www.storeservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListasDePrecioVenta() As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetListasDePrecioVenta", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub GetListasDePrecioVentaAsync()
            Me.GetListasDePrecioVentaAsync(Nothing)
        End Sub

        ''' <summary>
        ''' Builds the callback if it is still Nothing, then issues the request with no arguments.
        ''' </summary>
        Public Overloads Sub GetListasDePrecioVentaAsync(ByVal userState As Object)
            If (Me.GetListasDePrecioVentaOperationCompleted Is Nothing) Then
                Me.GetListasDePrecioVentaOperationCompleted = AddressOf Me.OnGetListasDePrecioVentaOperationCompleted
            End If
            Me.InvokeAsync("GetListasDePrecioVenta", New Object(-1) {}, Me.GetListasDePrecioVentaOperationCompleted, userState)
        End Sub

        Private Sub OnGetListasDePrecioVentaOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListasDePrecioVentaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListasDePrecioVentaCompleted(Me, New GetListasDePrecioVentaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' CodGrpUM is sent as the only child of the request wrapper.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.storeservice.example/GetUnidadesMedidaByGrupoUM", RequestNamespace:="http://www.storeservice.example/", ResponseNamespace:="http://www.storeservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUnidadesMedidaByGrupoUM(ByVal CodGrpUM As String) As System.Data.DataSet
            ' The code is passed exactly as given, with no trimming or case change.
            Dim results() As Object = Me.Invoke("GetUnidadesMedidaByGrupoUM", New Object() {CodGrpUM})
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub GetUnidadesMedidaByGrupoUMAsync(ByVal CodGrpUM As String)
            Me.GetUnidadesMedidaByGrupoUMAsync(CodGrpUM, Nothing)
        End Sub

        Public Overloads Sub GetUnidadesMedidaByGrupoUMAsync(ByVal CodGrpUM As String, ByVal userState As Object)
            If (Me.GetUnidadesMedidaByGrupoUMOperationCompleted Is Nothing) Then
                Me.GetUnidadesMedidaByGrupoUMOperationCompleted = AddressOf Me.OnGetUnidadesMedidaByGrupoUMOperationCompleted
            End If
            Me.InvokeAsync("GetUnidadesMedidaByGrupoUM", New Object() {CodGrpUM}, Me.GetUnidadesMedidaByGrupoUMOperationCompleted, userState)
        End Sub

        Private Sub OnGetUnidadesMedidaByGrupoUMOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetUnidadesMedidaByGrupoUMCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetUnidadesMedidaByGrupoUMCompleted(Me, New GetUnidadesMedidaByGrupoUMCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' This lookup takes CodArticulo, the same parameter name used by
        ''' GetExistenciaDisponibleByCodigo, so both calls can be driven from one item code.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.storeservice.example/GetUnidadesMedidaByCodArticulo", RequestNamespace:="http://www.storeservice.example/", ResponseNamespace:="http://www.storeservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUnidadesMedidaByCodArticulo(ByVal CodArticulo As String) As System.Data.DataSet
            ' The element name on the wire comes from the parameter name in the signature, not
            ' from this array, so renaming the parameter changes the request the service receives.
            Dim results() As Object = Me.Invoke("GetUnidadesMedidaByCodArticulo", New Object() {CodArticulo})
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub GetUnidadesMedidaByCodArticuloAsync(ByVal CodArticulo As String)
            Me.GetUnidadesMedidaByCodArticuloAsync(CodArticulo, Nothing)
        End Sub

        ''' <summary>
        ''' The resulting DataSet arrives through GetUnidadesMedidaByCodArticuloCompleted.
        ''' </summary>
        Public Overloads Sub GetUnidadesMedidaByCodArticuloAsync(ByVal CodArticulo As String, ByVal userState As Object)
            If (Me.GetUnidadesMedidaByCodArticuloOperationCompleted Is Nothing) Then
                Me.GetUnidadesMedidaByCodArticuloOperationCompleted = AddressOf Me.OnGetUnidadesMedidaByCodArticuloOperationCompleted
            End If
            Me.InvokeAsync("GetUnidadesMedidaByCodArticulo", New Object() {CodArticulo}, Me.GetUnidadesMedidaByCodArticuloOperationCompleted, userState)
        End Sub

        Private Sub OnGetUnidadesMedidaByCodArticuloOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetUnidadesMedidaByCodArticuloCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetUnidadesMedidaByCodArticuloCompleted(Me, New GetUnidadesMedidaByCodArticuloCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' This lookup sends a single unit code, CodUndMed, under the same binding rules as the
        ''' other single-code lookups.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.storeservice.example/GetUndMedidaByCodigo", RequestNamespace:="http://www.storeservice.example/", ResponseNamespace:="http://www.storeservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUndMedidaByCodigo(ByVal CodUndMed As String) As System.Data.DataSet
            ' With Wrapped style, renaming CodUndMed in the signature would rename its element on
            ' the wire.
            Dim results() As Object = Me.Invoke("GetUndMedidaByCodigo", New Object() {CodUndMed})
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub GetUndMedidaByCodigoAsync(ByVal CodUndMed As String)
            Me.GetUndMedidaByCodigoAsync(CodUndMed, Nothing)
        End Sub

        Public Overloads Sub GetUndMedidaByCodigoAsync(ByVal CodUndMed As String, ByVal userState As Object)
            If (Me.GetUndMedidaByCodigoOperationCompleted Is Nothing) Then
                Me.GetUndMedidaByCodigoOperationCompleted = AddressOf Me.OnGetUndMedidaByCodigoOperationCompleted
            End If
            Me.InvokeAsync("GetUndMedidaByCodigo", New Object() {CodUndMed}, Me.GetUndMedidaByCodigoOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Raises GetUndMedidaByCodigoCompleted only when a handler exists; otherwise the outcome
        ''' is discarded.
        ''' </summary>
        Private Sub OnGetUndMedidaByCodigoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetUndMedidaByCodigoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetUndMedidaByCodigoCompleted(Me, New GetUndMedidaByCodigoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

    End Class

End Namespace
