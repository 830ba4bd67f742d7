' Calls a remote SOAP service for units of measure, combos and promotions. Each operation is
' exposed three ways: a blocking function, an Async method with an optional caller state, and a
' private completion handler that turns the framework's result into an event. Blocking calls go
' through the base class Invoke, which serializes the argument array into a document/literal
' wrapped request, sends the AutorizationTokenValue member as a SOAP header, and returns the
' decoded reply as the first element of a result array. Async calls go through InvokeAsync with a
' per-operation callback delegate that is created on first use and kept in a field. The header
' member must be set before any call, and each argument array must list values in the method's
' parameter order.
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
        ''' The SoapHeader attribute makes this call send whatever this instance's
        ''' AutorizationTokenValue member holds at call time as a SOAP header, so that member has to
        ''' be filled before calling. The action URI, Literal use and Wrapped style fix the wire
        ''' format. With Wrapped, the parameter names CodUndMed and CodArticulo become the XML
        ''' element names inside the request wrapper, so renaming a parameter changes the message
        ''' the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetUndMedidaByCodigoProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUndMedidaByCodigoProfit(ByVal CodUndMed As String, ByVal CodArticulo As String) As System.Data.DataSet
            ' Invoke looks up this method's SOAP metadata by the name passed as a string, so the
            ' string must stay identical to the function name. The two values go in parameter
            ' order. The call blocks until the response arrives, and a SOAP fault from the server
            ' surfaces here as a SoapException rather than as a return value.
            Dim results() As Object = Me.Invoke("GetUndMedidaByCodigoProfit", New Object() {CodUndMed, CodArticulo})
            ' Element 0 of the result array is the decoded return value and the CType only casts
            ' it, so a reply carrying no data set reaches the caller as Nothing.
            Return CType(results(0), System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Starts the same call with no caller state, so the Completed event's UserState will be
        ''' Nothing and overlapping calls cannot be told apart by it.
        ''' </summary>
        Public Overloads Sub GetUndMedidaByCodigoProfitAsync(ByVal CodUndMed As String, ByVal CodArticulo As String)
            Me.GetUndMedidaByCodigoProfitAsync(CodUndMed, CodArticulo, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once. userState comes back unchanged in the Completed event arguments and can
        ''' be handed to the base class CancelAsync to cancel this particular call.
        ''' </summary>
        Public Overloads Sub GetUndMedidaByCodigoProfitAsync(ByVal CodUndMed As String, ByVal CodArticulo As String, ByVal userState As Object)
            ' The callback delegate is built only on the first async call of this operation; later
            ' calls reuse the one stored in the field.
            If (Me.GetUndMedidaByCodigoProfitOperationCompleted Is Nothing) Then
                Me.GetUndMedidaByCodigoProfitOperationCompleted = AddressOf Me.OnGetUndMedidaByCodigoProfitOperationCompleted
            End If
            ' InvokeAsync uses the same operation name and argument order as the blocking call;
            ' the outcome arrives later through the stored callback, not here.
            Me.InvokeAsync("GetUndMedidaByCodigoProfit", New Object() {CodUndMed, CodArticulo}, Me.GetUndMedidaByCodigoProfitOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Under the event-based async pattern this runs through the synchronization context
        ''' captured when the call started, so in a UI application it runs on the thread that
        ''' started the call.
        ''' </summary>
        Private Sub OnGetUndMedidaByCodigoProfitOperationCompleted(ByVal arg As Object)
            ' The check reads the event's backing delegate; with no handler attached nothing is
            ' raised and the outcome, including any error, goes unobserved.
            If (Not (Me.GetUndMedidaByCodigoProfitCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands this callback an InvokeCompletedEventArgs; the cast would fail
                ' if the handler were wired to any other source.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState pass through unchanged, so a handler
                ' sees the same outcome the blocking call would have returned or thrown.
                RaiseEvent GetUndMedidaByCodigoProfitCompleted(Me, New GetUndMedidaByCodigoProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same header and wire settings as the previous operation, but the request wrapper carries
        ''' a single CodArticulo element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetUndMedidaDeVentaDefaultByCodigo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUndMedidaDeVentaDefaultByCodigo(ByVal CodArticulo As String) As System.Data.DataSet
            ' The array holds only CodArticulo; adding a parameter later means extending both this
            ' array and the one in the async method.
            Dim results() As Object = Me.Invoke("GetUndMedidaDeVentaDefaultByCodigo", New Object() {CodArticulo})
            ' Nothing arrives here when the reply holds no data set, as with the other DataSet
            ' operations.
            Return CType(results(0), System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as caller state, so cancelling this call by state through CancelAsync is
        ''' not possible.
        ''' </summary>
        Public Overloads Sub GetUndMedidaDeVentaDefaultByCodigoAsync(ByVal CodArticulo As String)
            Me.GetUndMedidaDeVentaDefaultByCodigoAsync(CodArticulo, Nothing)
        End Sub
        
        ''' <summary>
        ''' Uses the async path with its own delegate field, independent of the other operations'
        ''' fields.
        ''' </summary>
        Public Overloads Sub GetUndMedidaDeVentaDefaultByCodigoAsync(ByVal CodArticulo As String, ByVal userState As Object)
            ' Lazy creation means the first async call of this operation pays for building the
            ' delegate; every later call reuses it.
            If (Me.GetUndMedidaDeVentaDefaultByCodigoOperationCompleted Is Nothing) Then
                Me.GetUndMedidaDeVentaDefaultByCodigoOperationCompleted = AddressOf Me.OnGetUndMedidaDeVentaDefaultByCodigoOperationCompleted
            End If
            ' The one-element array must match the blocking call's array, or the two paths would
            ' send different requests.
            Me.InvokeAsync("GetUndMedidaDeVentaDefaultByCodigo", New Object() {CodArticulo}, Me.GetUndMedidaDeVentaDefaultByCodigoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetUndMedidaDeVentaDefaultByCodigoOperationCompleted(ByVal arg As Object)
            ' Without a subscriber to this operation's Completed event, the response is discarded.
            If (Not (Me.GetUndMedidaDeVentaDefaultByCodigoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The default-unit result reaches handlers through this operation's own event-args
                ' type, not a shared one.
                RaiseEvent GetUndMedidaDeVentaDefaultByCodigoCompleted(Me, New GetUndMedidaDeVentaDefaultByCodigoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The operation takes no parameters, so apart from the SOAP header the wrapped request
        ''' element is empty.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetCantidadCombosyPromocionesActivas", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCantidadCombosyPromocionesActivas() As Integer
            ' New Object(-1) {} is a zero-length array, since in VB the bound given is the upper
            ' index and -1 leaves no slots; it tells Invoke there are no arguments.
            Dim results() As Object = Me.Invoke("GetCantidadCombosyPromocionesActivas", New Object(-1) {})
            ' CType from Object to Integer goes through the VB runtime conversion, so a Nothing
            ' result becomes 0 instead of throwing. A reply with no value therefore looks the same
            ' as a count of zero.
            Return CType(results(0), Integer)
        End Function
        
        ''' <summary>
        ''' Starts the count request with no caller state.
        ''' </summary>
        Public Overloads Sub GetCantidadCombosyPromocionesActivasAsync()
            Me.GetCantidadCombosyPromocionesActivasAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is the only way to relate this completion to a particular request when several
        ''' counts are pending.
        ''' </summary>
        Public Overloads Sub GetCantidadCombosyPromocionesActivasAsync(ByVal userState As Object)
            If (Me.GetCantidadCombosyPromocionesActivasOperationCompleted Is Nothing) Then
                Me.GetCantidadCombosyPromocionesActivasOperationCompleted = AddressOf Me.OnGetCantidadCombosyPromocionesActivasOperationCompleted
            End If
            ' The empty argument array mirrors the blocking call; the integer result is delivered
            ' through the callback.
            Me.InvokeAsync("GetCantidadCombosyPromocionesActivas", New Object(-1) {}, Me.GetCantidadCombosyPromocionesActivasOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCantidadCombosyPromocionesActivasOperationCompleted(ByVal arg As Object)
            ' The event is raised only when handlers are attached.
            If (Not (Me.GetCantidadCombosyPromocionesActivasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The count is not unpacked here; handlers read it from the event arguments, where
                ' Error and Cancelled also show whether it is usable.
                RaiseEvent GetCantidadCombosyPromocionesActivasCompleted(Me, New GetCantidadCombosyPromocionesActivasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A parameterless operation like the count above, but it returns a data set.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetListaCombosyPromocionesActivas", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListaCombosyPromocionesActivas() As System.Data.DataSet
            ' The zero-length argument array again signals an operation without parameters.
            Dim results() As Object = Me.Invoke("GetListaCombosyPromocionesActivas", New Object(-1) {})
            ' The list and the count come from separate requests, so the number of rows here need
            ' not match a count fetched earlier.
            Return CType(results(0), System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Starts the list request without caller state.
        ''' </summary>
        Public Overloads Sub GetListaCombosyPromocionesActivasAsync()
            Me.GetListaCombosyPromocionesActivasAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetListaCombosyPromocionesActivasAsync(ByVal userState As Object)
            ' Reuses the stored delegate after the first async list request.
            If (Me.GetListaCombosyPromocionesActivasOperationCompleted Is Nothing) Then
                Me.GetListaCombosyPromocionesActivasOperationCompleted = AddressOf Me.OnGetListaCombosyPromocionesActivasOperationCompleted
            End If
            ' The delegate passed here is the field just checked, so the completion always goes
            ' through the private handler below.
            Me.InvokeAsync("GetListaCombosyPromocionesActivas", New Object(-1) {}, Me.GetListaCombosyPromocionesActivasOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetListaCombosyPromocionesActivasOperationCompleted(ByVal arg As Object)
            ' No subscribers means no event and an unobserved result.
            If (Not (Me.GetListaCombosyPromocionesActivasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListaCombosyPromocionesActivasCompleted(Me, New GetListaCombosyPromocionesActivasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A single-argument operation whose request element is named Codigo after the parameter.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ConsultarLineaCodigo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarLineaCodigo(ByVal Codigo As String) As System.Data.DataSet
            ' Blocks the calling thread until the server replies.
            Dim results() As Object = Me.Invoke("ConsultarLineaCodigo", New Object() {Codigo})
            Return CType(results(0), System.Data.DataSet)
        End Function
        
        Public Overloads Sub ConsultarLineaCodigoAsync(ByVal Codigo As String)
            ' Convenience overload that fixes the caller state to Nothing.
            Me.ConsultarLineaCodigoAsync(Codigo, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarLineaCodigoAsync(ByVal Codigo As String, ByVal userState As Object)
            ' First-use creation of this operation's completion delegate.
            If (Me.ConsultarLineaCodigoOperationCompleted Is Nothing) Then
                Me.ConsultarLineaCodigoOperationCompleted = AddressOf Me.OnConsultarLineaCodigoOperationCompleted
            End If
            ' The single value Codigo fills the one-slot array that the wrapped request expects.
            Me.InvokeAsync("ConsultarLineaCodigo", New Object() {Codigo}, Me.ConsultarLineaCodigoOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarLineaCodigoOperationCompleted(ByVal arg As Object)
            ' The handler does nothing unless the Completed event has subscribers.
            If (Not (Me.ConsultarLineaCodigoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarLineaCodigoCompleted(Me, New ConsultarLineaCodigoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Three string parameters; their names become the element names CodCombo, CodArticulo and
        ''' CodListaArtAlt in the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetComboGrupoReemplazo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetComboGrupoReemplazo(ByVal CodCombo As String, ByVal CodArticulo As String, ByVal CodListaArtAlt As String) As System.Data.DataSet
            ' Invoke pairs array slots with parameters by position. Swapping two values here would
            ' send them under the wrong element names without any error on this side.
            Dim results() As Object = Me.Invoke("GetComboGrupoReemplazo", New Object() {CodCombo, CodArticulo, CodListaArtAlt})
            Return CType(results(0), System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetComboGrupoReemplazoAsync(ByVal CodCombo As String, ByVal CodArticulo As String, ByVal CodListaArtAlt As String)
            ' Forwards all three codes unchanged, adding Nothing as caller state.
            Me.GetComboGrupoReemplazoAsync(CodCombo, CodArticulo, CodListaArtAlt, Nothing)
        End Sub
        
        Public Overloads Sub GetComboGrupoReemplazoAsync(ByVal CodCombo As String, ByVal CodArticulo As String, ByVal CodListaArtAlt As String, ByVal userState As Object)
            ' The delegate field for this operation is set once and then reused.
            If (Me.GetComboGrupoReemplazoOperationCompleted Is Nothing) Then
                Me.GetComboGrupoReemplazoOperationCompleted = AddressOf Me.OnGetComboGrupoReemplazoOperationCompleted
            End If
            ' The array order here has to match the blocking call's order exactly.
            Me.InvokeAsync("GetComboGrupoReemplazo", New Object() {CodCombo, CodArticulo, CodListaArtAlt}, Me.GetComboGrupoReemplazoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetComboGrupoReemplazoOperationCompleted(ByVal arg As Object)
            ' An unhandled completion leaves both the data set and any error unseen.
            If (Not (Me.GetComboGrupoReemplazoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetComboGrupoReemplazoCompleted(Me, New GetComboGrupoReemplazoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No parameters; the request carries only the SOAP header and an empty wrapper element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetParametrizacionPromociones", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetParametrizacionPromociones() As System.Data.DataSet
            ' The zero-length array marks the missing parameters.
            Dim results() As Object = Me.Invoke("GetParametrizacionPromociones", New Object(-1) {})
            ' The data set comes back as the server sent it; the CType performs no validation.
            Return CType(results(0), System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetParametrizacionPromocionesAsync()
            ' Starts the request with no caller state.
            Me.GetParametrizacionPromocionesAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetParametrizacionPromocionesAsync(ByVal userState As Object)
            ' Creates the completion delegate only when it has not been stored before.
            If (Me.GetParametrizacionPromocionesOperationCompleted Is Nothing) Then
                Me.GetParametrizacionPromocionesOperationCompleted = AddressOf Me.OnGetParametrizacionPromocionesOperationCompleted
            End If
            ' Same empty argument array as the blocking call; the result arrives through the
            ' callback.
            Me.InvokeAsync("GetParametrizacionPromociones", New Object(-1) {}, Me.GetParametrizacionPromocionesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetParametrizacionPromocionesOperationCompleted(ByVal arg As Object)
            ' Raising is skipped when no one listens.
            If (Not (Me.GetParametrizacionPromocionesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetParametrizacionPromocionesCompleted(Me, New GetParametrizacionPromocionesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Another parameterless operation returning a data set.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetPromocionHdrSelectTodas", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPromocionHdrSelectTodas() As System.Data.DataSet
            ' Blocks until the reply arrives; faults come back as a SoapException.
            Dim results() As Object = Me.Invoke("GetPromocionHdrSelectTodas", New Object(-1) {})
            ' The data set can be Nothing if the reply lacks it.
            Return CType(results(0), System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetPromocionHdrSelectTodasAsync()
            ' Forwards with Nothing as caller state.
            Me.GetPromocionHdrSelectTodasAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetPromocionHdrSelectTodasAsync(ByVal userState As Object)
            ' Lazy, one-time creation of the callback shared by all async calls of this operation.
            If (Me.GetPromocionHdrSelectTodasOperationCompleted Is Nothing) Then
                Me.GetPromocionHdrSelectTodasOperationCompleted = AddressOf Me.OnGetPromocionHdrSelectTodasOperationCompleted
            End If
            ' Completion is reported through the callback, never through a return value.
            Me.InvokeAsync("GetPromocionHdrSelectTodas", New Object(-1) {}, Me.GetPromocionHdrSelectTodasOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPromocionHdrSelectTodasOperationCompleted(ByVal arg As Object)
            ' The event fires only if at least one handler is attached.
            If (Not (Me.GetPromocionHdrSelectTodasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPromocionHdrSelectTodasCompleted(Me, New GetPromocionHdrSelectTodasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One parameter, sent as the element CodigoPromocion.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetPromocionLineDetalleByCodigo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPromocionLineDetalleByCodigo(ByVal CodigoPromocion As String) As System.Data.DataSet
            ' The one-element array carries CodigoPromocion in the only slot.
            Dim results() As Object = Me.Invoke("GetPromocionLineDetalleByCodigo", New Object() {CodigoPromocion})
            Return CType(results(0), System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetPromocionLineDetalleByCodigoAsync(ByVal CodigoPromocion As String)
            ' Supplies Nothing as caller state.
            Me.GetPromocionLineDetalleByCodigoAsync(CodigoPromocion, Nothing)
        End Sub
        
        Public Overloads Sub GetPromocionLineDetalleByCodigoAsync(ByVal CodigoPromocion As String, ByVal userState As Object)
            ' The delegate is created here the first time and reused afterwards.
            If (Me.GetPromocionLineDetalleByCodigoOperationCompleted Is Nothing) Then
                Me.GetPromocionLineDetalleByCodigoOperationCompleted = AddressOf Me.OnGetPromocionLineDetalleByCodigoOperationCompleted
            End If
            ' Matches the blocking call's name and argument layout so both paths send the same
            ' request.
            Me.InvokeAsync("GetPromocionLineDetalleByCodigo", New Object() {CodigoPromocion}, Me.GetPromocionLineDetalleByCodigoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPromocionLineDetalleByCodigoOperationCompleted(ByVal arg As Object)
            ' No subscriber means the completion is dropped.
            If (Not (Me.GetPromocionLineDetalleByCodigoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPromocionLineDetalleByCodigoCompleted(Me, New GetPromocionLineDetalleByCodigoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single Codigo parameter sent in the wrapped request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetPromocionHdrSelect", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPromocionHdrSelect(ByVal Codigo As String) As System.Data.DataSet
            ' The operation name string must track the function name for Invoke's metadata lookup
            ' to succeed.
            Dim results() As Object = Me.Invoke("GetPromocionHdrSelect", New Object() {Codigo})
            Return CType(results(0), System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetPromocionHdrSelectAsync(ByVal Codigo As String)
            ' Caller state defaults to Nothing here.
            Me.GetPromocionHdrSelectAsync(Codigo, Nothing)
        End Sub
        
        Public Overloads Sub GetPromocionHdrSelectAsync(ByVal Codigo As String, ByVal userState As Object)
            ' One-time creation of this operation's callback delegate.
            If (Me.GetPromocionHdrSelectOperationCompleted Is Nothing) Then
                Me.GetPromocionHdrSelectOperationCompleted = AddressOf Me.OnGetPromocionHdrSelectOperationCompleted
            End If
            ' The Codigo value and caller state are handed to the base class, which owns the
            ' pending request until it completes.
            Me.InvokeAsync("GetPromocionHdrSelect", New Object() {Codigo}, Me.GetPromocionHdrSelectOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPromocionHdrSelectOperationCompleted(ByVal arg As Object)
            ' Skips raising when the Completed event has no handlers.
            If (Not (Me.GetPromocionHdrSelectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPromocionHdrSelectCompleted(Me, New GetPromocionHdrSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One parameter, Codigo, serialized as an element of that name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetGrupoPromocionSelectAllByCodigo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGrupoPromocionSelectAllByCodigo(ByVal Codigo As String) As System.Data.DataSet
            ' Blocking request with a single argument.
            Dim results() As Object = Me.Invoke("GetGrupoPromocionSelectAllByCodigo", New Object() {Codigo})
            Return CType(results(0), System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetGrupoPromocionSelectAllByCodigoAsync(ByVal Codigo As String)
            ' Starts the async request with no caller state.
            Me.GetGrupoPromocionSelectAllByCodigoAsync(Codigo, Nothing)
        End Sub
        
        Public Overloads Sub GetGrupoPromocionSelectAllByCodigoAsync(ByVal Codigo As String, ByVal userState As Object)
            ' Lazy initialization of the stored completion delegate.
            If (Me.GetGrupoPromocionSelectAllByCodigoOperationCompleted Is Nothing) Then
                Me.GetGrupoPromocionSelectAllByCodigoOperationCompleted = AddressOf Me.OnGetGrupoPromocionSelectAllByCodigoOperationCompleted
            End If
            ' Same single-value array as the blocking variant.
            Me.InvokeAsync("GetGrupoPromocionSelectAllByCodigo", New Object() {Codigo}, Me.GetGrupoPromocionSelectAllByCodigoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetGrupoPromocionSelectAllByCodigoOperationCompleted(ByVal arg As Object)
            ' With no handler attached the event is not raised.
            If (Not (Me.GetGrupoPromocionSelectAllByCodigoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetGrupoPromocionSelectAllByCodigoCompleted(Me, New GetGrupoPromocionSelectAllByCodigoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Two parameters, CodPromo then CodGrupoPromo, each becoming an element of the same name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetListaArticuloContenidoPorPromocion", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListaArticuloContenidoPorPromocion(ByVal CodPromo As String, ByVal CodGrupoPromo As String) As System.Data.DataSet
            ' CodPromo must sit in slot 0 and CodGrupoPromo in slot 1, matching the parameter
            ' order.
            Dim results() As Object = Me.Invoke("GetListaArticuloContenidoPorPromocion", New Object() {CodPromo, CodGrupoPromo})
            Return CType(results(0), System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetListaArticuloContenidoPorPromocionAsync(ByVal CodPromo As String, ByVal CodGrupoPromo As String)
            ' Forwards both codes with Nothing as caller state.
            Me.GetListaArticuloContenidoPorPromocionAsync(CodPromo, CodGrupoPromo, Nothing)
        End Sub
        
        Public Overloads Sub GetListaArticuloContenidoPorPromocionAsync(ByVal CodPromo As String, ByVal CodGrupoPromo As String, ByVal userState As Object)
            ' Creates the callback only once per client instance.
            If (Me.GetListaArticuloContenidoPorPromocionOperationCompleted Is Nothing) Then
                Me.GetListaArticuloContenidoPorPromocionOperationCompleted = AddressOf Me.OnGetListaArticuloContenidoPorPromocionOperationCompleted
            End If
            ' The argument order must stay in step with the blocking call.
            Me.InvokeAsync("GetListaArticuloContenidoPorPromocion", New Object() {CodPromo, CodGrupoPromo}, Me.GetListaArticuloContenidoPorPromocionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetListaArticuloContenidoPorPromocionOperationCompleted(ByVal arg As Object)
            ' The outcome is passed on only when the event has subscribers.
            If (Not (Me.GetListaArticuloContenidoPorPromocionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListaArticuloContenidoPorPromocionCompleted(Me, New GetListaArticuloContenidoPorPromocionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One parameter, CodArticulo; unlike most operations here it returns a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetVerificacionArticuloEnPromocion", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVerificacionArticuloEnPromocion(ByVal CodArticulo As String) As Boolean
            ' Blocking call with CodArticulo as the only argument.
            Dim results() As Object = Me.Invoke("GetVerificacionArticuloEnPromocion", New Object() {CodArticulo})
            ' The VB runtime conversion turns a Nothing result into False, so a reply missing the
            ' value reads the same as a negative answer.
            Return CType(results(0), Boolean)
        End Function
        
        Public Overloads Sub GetVerificacionArticuloEnPromocionAsync(ByVal CodArticulo As String)
            ' Caller state defaults to Nothing.
            Me.GetVerificacionArticuloEnPromocionAsync(CodArticulo, Nothing)
        End Sub
        
        Public Overloads Sub GetVerificacionArticuloEnPromocionAsync(ByVal CodArticulo As String, ByVal userState As Object)
            ' First async use builds the delegate; later uses reuse it.
            If (Me.GetVerificacionArticuloEnPromocionOperationCompleted Is Nothing) Then
                Me.GetVerificacionArticuloEnPromocionOperationCompleted = AddressOf Me.OnGetVerificacionArticuloEnPromocionOperationCompleted
            End If
            ' The Boolean result is delivered later in the event arguments, not here.
            Me.InvokeAsync("GetVerificacionArticuloEnPromocion", New Object() {CodArticulo}, Me.GetVerificacionArticuloEnPromocionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetVerificacionArticuloEnPromocionOperationCompleted(ByVal arg As Object)
            ' Without handlers the check result is never seen.
            If (Not (Me.GetVerificacionArticuloEnPromocionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetVerificacionArticuloEnPromocionCompleted(Me, New GetVerificacionArticuloEnPromocionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single CodArticulo parameter; returns a data set.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetPromocionesActivasByArticulo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPromocionesActivasByArticulo(ByVal CodArticulo As String) As System.Data.DataSet
            ' Sends CodArticulo as the only element of the wrapped request.
            Dim results() As Object = Me.Invoke("GetPromocionesActivasByArticulo", New Object() {CodArticulo})
            Return CType(results(0), System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetPromocionesActivasByArticuloAsync(ByVal CodArticulo As String)
            ' Starts the request with no caller state.
            Me.GetPromocionesActivasByArticuloAsync(CodArticulo, Nothing)
        End Sub
        
        Public Overloads Sub GetPromocionesActivasByArticuloAsync(ByVal CodArticulo As String, ByVal userState As Object)
            ' Lazily stores the completion delegate for reuse.
            If (Me.GetPromocionesActivasByArticuloOperationCompleted Is Nothing) Then
                Me.GetPromocionesActivasByArticuloOperationCompleted = AddressOf Me.OnGetPromocionesActivasByArticuloOperationCompleted
            End If
            ' Uses the same name and argument array as the blocking variant.
            Me.InvokeAsync("GetPromocionesActivasByArticulo", New Object() {CodArticulo}, Me.GetPromocionesActivasByArticuloOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPromocionesActivasByArticuloOperationCompleted(ByVal arg As Object)
            ' Raising is skipped when no one is subscribed.
            If (Not (Me.GetPromocionesActivasByArticuloCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPromocionesActivasByArticuloCompleted(Me, New GetPromocionesActivasByArticuloCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless operation returning a data set; only the SOAP header accompanies the empty
        ''' request wrapper.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetPromocionPorFormaDePagoActivas", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPromocionPorFormaDePagoActivas() As System.Data.DataSet
            ' The zero-length argument array means the operation takes no parameters.
            Dim results() As Object = Me.Invoke("GetPromocionPorFormaDePagoActivas", New Object(-1) {})
            ' A reply without a data set yields Nothing.
            Return CType(results(0), System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Starts the request asynchronously, passing Nothing as caller state to the overload that
        ''' takes one.
        ''' </summary>
        Public Overloads Sub GetPromocionPorFormaDePagoActivasAsync()
            Me.GetPromocionPorFormaDePagoActivasAsync(Nothing)
        End Sub
        
    End Class
    
End Namespace
