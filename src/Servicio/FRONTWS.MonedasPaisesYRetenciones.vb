' Exposes remote SOAP operations as methods of one client class; each returns a DataSet, except
' the two create operations, which return a String. Every operation follows one pattern: a
' blocking function that calls Invoke and casts the first result, and an Async overload that
' passes a Nothing user state. A second Async overload builds a callback delegate on first use,
' caches it in a per-operation field and calls InvokeAsync. A private callback then raises the
' matching completed event. The AutorizationTokenValue member is sent as a SOAP header on every
' call, carrying whatever it holds at call time.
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
		''' The header attribute names the class member whose value is serialized into the request
		''' header. The Literal use and Wrapped style make the request body one element named after
		''' the operation, with one child per parameter. Renaming the method, a parameter or the
		''' header member therefore changes the message the server receives.
		''' </summary>
		<System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
		 System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetMonedasTiendaAll", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
		Public Function GetMonedasTiendaAll() As System.Data.DataSet
			' Invoke finds this method's SOAP metadata through the name string, so the string must
			' equal the method name exactly. New Object(-1) {} is a zero-length array because the
			' operation takes no arguments. A server fault surfaces here as a SoapException and a
			' transport failure as a WebException; neither is caught.
			Dim results() As Object = Me.Invoke("GetMonedasTiendaAll", New Object(-1) {})
			' results(0) is the deserialized return value. If the response carries no value, CType
			' passes Nothing through, so callers should test the DataSet before reading its
			' tables.
			Return CType(results(0),System.Data.DataSet)
		End Function
		
		''' <summary>
		''' Convenience overload with a Nothing user state, so the completed event cannot tell this
		''' call apart from other pending calls made the same way.
		''' </summary>
		Public Overloads Sub GetMonedasTiendaAllAsync()
			Me.GetMonedasTiendaAllAsync(Nothing)
		End Sub
		
		Public Overloads Sub GetMonedasTiendaAllAsync(ByVal userState As Object)
			' The callback delegate is created on the first async call and kept in this field.
			' Every later call on the same client instance reuses it rather than building a new
			' one.
			If (Me.GetMonedasTiendaAllOperationCompleted Is Nothing) Then
				Me.GetMonedasTiendaAllOperationCompleted = AddressOf Me.OnGetMonedasTiendaAllOperationCompleted
			End If
			' InvokeAsync returns at once. When the response arrives, the cached callback is
			' posted through the synchronization context current at this call, so a call started
			' on a UI thread completes on that thread.
			Me.InvokeAsync("GetMonedasTiendaAll", New Object(-1) {}, Me.GetMonedasTiendaAllOperationCompleted, userState)
		End Sub
		
		''' <summary>
		''' Invoked once for each GetMonedasTiendaAll async call, whether that call succeeded,
		''' failed or was cancelled.
		''' </summary>
		Private Sub OnGetMonedasTiendaAllOperationCompleted(ByVal arg As Object)
			' GetMonedasTiendaAllCompletedEvent is the backing delegate the language creates for
			' the event. With no handler attached, the response, including any error, is dropped
			' without notice.
			If (Not (Me.GetMonedasTiendaAllCompletedEvent) Is Nothing) Then
				' The framework hands callbacks registered through InvokeAsync an
				' InvokeCompletedEventArgs, so this cast matches what InvokeAsync delivers.
				Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
				' Error, Cancelled and UserState are passed on together with Results. When Error
				' is set, Results holds no usable DataSet, so handlers should check Error before
				' reading the result.
				RaiseEvent GetMonedasTiendaAllCompleted(Me, New GetMonedasTiendaAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
			End If
		End Sub
		
		<System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
		 System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/Get_UltimaTasaCambioByFecha", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
		Public Function Get_UltimaTasaCambioByFecha(ByVal Fecha As Date) As System.Data.DataSet
			' Fecha travels as an XML dateTime. Its Kind (Local, Utc or Unspecified) decides
			' whether an offset or a Z is written, so the same clock time can reach the server as
			' different instants.
			Dim results() As Object = Me.Invoke("Get_UltimaTasaCambioByFecha", New Object() {Fecha})
			' Only the first element is read because the operation has a single return value and
			' no out parameters.
			Return CType(results(0),System.Data.DataSet)
		End Function
		
		Public Overloads Sub Get_UltimaTasaCambioByFechaAsync(ByVal Fecha As Date)
			' Delegates with a Nothing user state; use the two-argument overload when several rate
			' lookups for different dates may be pending at once.
			Me.Get_UltimaTasaCambioByFechaAsync(Fecha, Nothing)
		End Sub
		
		Public Overloads Sub Get_UltimaTasaCambioByFechaAsync(ByVal Fecha As Date, ByVal userState As Object)
			' Same caching rule as the other operations: one delegate per operation, held for the
			' life of this client instance.
			If (Me.Get_UltimaTasaCambioByFechaOperationCompleted Is Nothing) Then
				Me.Get_UltimaTasaCambioByFechaOperationCompleted = AddressOf Me.OnGet_UltimaTasaCambioByFechaOperationCompleted
			End If
			' Argument positions in the array are matched to the method's parameter order. Any
			' parameter added to the signature must be added here in the same position.
			Me.InvokeAsync("Get_UltimaTasaCambioByFecha", New Object() {Fecha}, Me.Get_UltimaTasaCambioByFechaOperationCompleted, userState)
		End Sub
		
		Private Sub OnGet_UltimaTasaCambioByFechaOperationCompleted(ByVal arg As Object)
			' Only this operation's own event is checked. A handler attached to another
			' operation's completed event never sees this response.
			If (Not (Me.Get_UltimaTasaCambioByFechaCompletedEvent) Is Nothing) Then
				Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
				' The event args carry the same four values as the blocking path's outcome: the
				' result array, any exception, the cancel flag and the caller's state.
				RaiseEvent Get_UltimaTasaCambioByFechaCompleted(Me, New Get_UltimaTasaCambioByFechaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
			End If
		End Sub
		
		<System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
		 System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetParametrizacionBalanzasSelectByCodigo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
		Public Function GetParametrizacionBalanzasSelectByCodigo(ByVal CodModelo As String) As System.Data.DataSet
			' CodModelo is not checked here. Nothing, an empty string or any other value is passed
			' to the server unchanged.
			Dim results() As Object = Me.Invoke("GetParametrizacionBalanzasSelectByCodigo", New Object() {CodModelo})
			Return CType(results(0),System.Data.DataSet)
		End Function
		
		Public Overloads Sub GetParametrizacionBalanzasSelectByCodigoAsync(ByVal CodModelo As String)
			' Nothing is forwarded as the user state, so completion handlers receive Nothing in
			' UserState for calls made through this overload.
			Me.GetParametrizacionBalanzasSelectByCodigoAsync(CodModelo, Nothing)
		End Sub
		
		Public Overloads Sub GetParametrizacionBalanzasSelectByCodigoAsync(ByVal CodModelo As String, ByVal userState As Object)
			' The field test is the only gate, so the delegate assignment runs once per client
			' instance for this operation.
			If (Me.GetParametrizacionBalanzasSelectByCodigoOperationCompleted Is Nothing) Then
				Me.GetParametrizacionBalanzasSelectByCodigoOperationCompleted = AddressOf Me.OnGetParametrizacionBalanzasSelectByCodigoOperationCompleted
			End If
			' The single-element array carries CodModelo under the element name of the parameter,
			' as set by the Wrapped parameter style.
			Me.InvokeAsync("GetParametrizacionBalanzasSelectByCodigo", New Object() {CodModelo}, Me.GetParametrizacionBalanzasSelectByCodigoOperationCompleted, userState)
		End Sub
		
		Private Sub OnGetParametrizacionBalanzasSelectByCodigoOperationCompleted(ByVal arg As Object)
			' When no handler is subscribed, a completed lookup leaves no trace and any exception
			' it carries is lost.
			If (Not (Me.GetParametrizacionBalanzasSelectByCodigoCompletedEvent) Is Nothing) Then
				Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
				' UserState comes back exactly as passed to the Async overload, letting a handler
				' match this result to its request.
				RaiseEvent GetParametrizacionBalanzasSelectByCodigoCompleted(Me, New GetParametrizacionBalanzasSelectByCodigoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
			End If
		End Sub
		
		<System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
		 System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTicketBalanza", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
		Public Function GetTicketBalanza(ByVal NumTicket As String) As System.Data.DataSet
			' NumTicket is sent as a String, so leading zeros or letters in a ticket number reach
			' the server as typed, with no numeric conversion.
			Dim results() As Object = Me.Invoke("GetTicketBalanza", New Object() {NumTicket})
			' A ticket the server does not find still arrives as whatever the server returns; this
			' cast does not distinguish an empty DataSet from a missing one.
			Return CType(results(0),System.Data.DataSet)
		End Function
		
		Public Overloads Sub GetTicketBalanzaAsync(ByVal NumTicket As String)
			' Forwards to the stateful overload with Nothing as the state.
			Me.GetTicketBalanzaAsync(NumTicket, Nothing)
		End Sub
		
		Public Overloads Sub GetTicketBalanzaAsync(ByVal NumTicket As String, ByVal userState As Object)
			' The delegate is built on first use and reused for every later GetTicketBalanza async
			' call.
			If (Me.GetTicketBalanzaOperationCompleted Is Nothing) Then
				Me.GetTicketBalanzaOperationCompleted = AddressOf Me.OnGetTicketBalanzaOperationCompleted
			End If
			' The operation name string here must match the one in the blocking function and the
			' method name, or InvokeAsync cannot locate the metadata.
			Me.InvokeAsync("GetTicketBalanza", New Object() {NumTicket}, Me.GetTicketBalanzaOperationCompleted, userState)
		End Sub
		
		Private Sub OnGetTicketBalanzaOperationCompleted(ByVal arg As Object)
			' The event backing field is read at completion time, so handlers attached after the
			' call starts but before it finishes still receive the result.
			If (Not (Me.GetTicketBalanzaCompletedEvent) Is Nothing) Then
				Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
				' The results array is handed over as received; the event args class decides how
				' its first element is exposed.
				RaiseEvent GetTicketBalanzaCompleted(Me, New GetTicketBalanzaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
			End If
		End Sub
		
		<System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
		 System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetConfiguracionVisorPresiosSelectAll", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
		Public Function GetConfiguracionVisorPresiosSelectAll() As System.Data.DataSet
			' The action URI and operation name keep the exact spelling the server publishes,
			' since both are matched literally.
			Dim results() As Object = Me.Invoke("GetConfiguracionVisorPresiosSelectAll", New Object(-1) {})
			' Like the other list operations, this returns the whole DataSet and does no filtering
			' or paging on the client.
			Return CType(results(0),System.Data.DataSet)
		End Function
		
		Public Overloads Sub GetConfiguracionVisorPresiosSelectAllAsync()
			' Nothing as user state means concurrent calls of this operation all report the same
			' UserState.
			Me.GetConfiguracionVisorPresiosSelectAllAsync(Nothing)
		End Sub
		
		Public Overloads Sub GetConfiguracionVisorPresiosSelectAllAsync(ByVal userState As Object)
			' Lazily assigned once, like every other OperationCompleted field in this class.
			If (Me.GetConfiguracionVisorPresiosSelectAllOperationCompleted Is Nothing) Then
				Me.GetConfiguracionVisorPresiosSelectAllOperationCompleted = AddressOf Me.OnGetConfiguracionVisorPresiosSelectAllOperationCompleted
			End If
			' The empty argument array reflects the parameterless operation, matching the blocking
			' function above.
			Me.InvokeAsync("GetConfiguracionVisorPresiosSelectAll", New Object(-1) {}, Me.GetConfiguracionVisorPresiosSelectAllOperationCompleted, userState)
		End Sub
		
		Private Sub OnGetConfiguracionVisorPresiosSelectAllOperationCompleted(ByVal arg As Object)
			' No handler means the completion is silently ignored.
			If (Not (Me.GetConfiguracionVisorPresiosSelectAllCompletedEvent) Is Nothing) Then
				Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
				' The raised event's sender is this client instance, so one handler can serve
				' several clients and tell them apart.
				RaiseEvent GetConfiguracionVisorPresiosSelectAllCompleted(Me, New GetConfiguracionVisorPresiosSelectAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
			End If
		End Sub
		
		<System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
		 System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetPaises", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
		Public Function GetPaises() As System.Data.DataSet
			' No arguments are sent, so the result depends only on the server and the header
			' value.
			Dim results() As Object = Me.Invoke("GetPaises", New Object(-1) {})
			Return CType(results(0),System.Data.DataSet)
		End Function
		
		Public Overloads Sub GetPaisesAsync()
			' Forwards with a Nothing user state.
			Me.GetPaisesAsync(Nothing)
		End Sub
		
		Public Overloads Sub GetPaisesAsync(ByVal userState As Object)
			If (Me.GetPaisesOperationCompleted Is Nothing) Then
				' Cached delegate for GetPaises completions, reused across calls.
				Me.GetPaisesOperationCompleted = AddressOf Me.OnGetPaisesOperationCompleted
			End If
			' Returns immediately; the result arrives only through GetPaisesCompleted.
			Me.InvokeAsync("GetPaises", New Object(-1) {}, Me.GetPaisesOperationCompleted, userState)
		End Sub
		
		Private Sub OnGetPaisesOperationCompleted(ByVal arg As Object)
			' A missing handler drops both the result and any error.
			If (Not (Me.GetPaisesCompletedEvent) Is Nothing) Then
				Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
				' Event args are built from the completion data unchanged.
				RaiseEvent GetPaisesCompleted(Me, New GetPaisesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
			End If
		End Sub
		
		<System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
		 System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetEstadosByCodPias", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
		Public Function GetEstadosByCodPias(ByVal CodPais As String) As System.Data.DataSet
			' The operation string spells Pias while the parameter is CodPais; both are matched
			' literally on the wire, so neither can be changed alone.
			Dim results() As Object = Me.Invoke("GetEstadosByCodPias", New Object() {CodPais})
			Return CType(results(0),System.Data.DataSet)
		End Function
		
		Public Overloads Sub GetEstadosByCodPiasAsync(ByVal CodPais As String)
			' Forwards CodPais with a Nothing user state.
			Me.GetEstadosByCodPiasAsync(CodPais, Nothing)
		End Sub
		
		Public Overloads Sub GetEstadosByCodPiasAsync(ByVal CodPais As String, ByVal userState As Object)
			If (Me.GetEstadosByCodPiasOperationCompleted Is Nothing) Then
				' Set on the first async call for this operation only.
				Me.GetEstadosByCodPiasOperationCompleted = AddressOf Me.OnGetEstadosByCodPiasOperationCompleted
			End If
			' CodPais is wrapped in an element named after the parameter, as with every
			' single-argument operation here.
			Me.InvokeAsync("GetEstadosByCodPias", New Object() {CodPais}, Me.GetEstadosByCodPiasOperationCompleted, userState)
		End Sub
		
		Private Sub OnGetEstadosByCodPiasOperationCompleted(ByVal arg As Object)
			' Handlers for this operation only; other completed events are unaffected.
			If (Not (Me.GetEstadosByCodPiasCompletedEvent) Is Nothing) Then
				Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
				' The caller's state comes back in UserState for matching responses to requests.
				RaiseEvent GetEstadosByCodPiasCompleted(Me, New GetEstadosByCodPiasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
			End If
		End Sub
		
		<System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
		 System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetCondadosByCodEstado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
		Public Function GetCondadosByCodEstado(ByVal CodEstado As String) As System.Data.DataSet
			' CodEstado is passed through unchecked, including Nothing or an empty string.
			Dim results() As Object = Me.Invoke("GetCondadosByCodEstado", New Object() {CodEstado})
			Return CType(results(0),System.Data.DataSet)
		End Function
		
		Public Overloads Sub GetCondadosByCodEstadoAsync(ByVal CodEstado As String)
			' Forwards with a Nothing user state.
			Me.GetCondadosByCodEstadoAsync(CodEstado, Nothing)
		End Sub
		
		Public Overloads Sub GetCondadosByCodEstadoAsync(ByVal CodEstado As String, ByVal userState As Object)
			If (Me.GetCondadosByCodEstadoOperationCompleted Is Nothing) Then
				' One delegate per operation, cached on the client.
				Me.GetCondadosByCodEstadoOperationCompleted = AddressOf Me.OnGetCondadosByCodEstadoOperationCompleted
			End If
			' Positional argument array matching the single parameter.
			Me.InvokeAsync("GetCondadosByCodEstado", New Object() {CodEstado}, Me.GetCondadosByCodEstadoOperationCompleted, userState)
		End Sub
		
		Private Sub OnGetCondadosByCodEstadoOperationCompleted(ByVal arg As Object)
			' Without a subscriber, the completion is discarded.
			If (Not (Me.GetCondadosByCodEstadoCompletedEvent) Is Nothing) Then
				Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
				' Results, Error, Cancelled and UserState are handed over as received.
				RaiseEvent GetCondadosByCodEstadoCompleted(Me, New GetCondadosByCodEstadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
			End If
		End Sub
		
		<System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
		 System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetDistritosByCodCondado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
		Public Function GetDistritosByCodCondado(ByVal CodCondado As String) As System.Data.DataSet
			' CodCondado is passed through as given; no validation is done on the client.
			Dim results() As Object = Me.Invoke("GetDistritosByCodCondado", New Object() {CodCondado})
			Return CType(results(0),System.Data.DataSet)
		End Function
		
		Public Overloads Sub GetDistritosByCodCondadoAsync(ByVal CodCondado As String)
			' Forwards with a Nothing user state.
			Me.GetDistritosByCodCondadoAsync(CodCondado, Nothing)
		End Sub
		
		Public Overloads Sub GetDistritosByCodCondadoAsync(ByVal CodCondado As String, ByVal userState As Object)
			If (Me.GetDistritosByCodCondadoOperationCompleted Is Nothing) Then
				' Lazy one-time creation of the completion delegate.
				Me.GetDistritosByCodCondadoOperationCompleted = AddressOf Me.OnGetDistritosByCodCondadoOperationCompleted
			End If
			' Returns at once; completion is reported only through the event.
			Me.InvokeAsync("GetDistritosByCodCondado", New Object() {CodCondado}, Me.GetDistritosByCodCondadoOperationCompleted, userState)
		End Sub
		
		Private Sub OnGetDistritosByCodCondadoOperationCompleted(ByVal arg As Object)
			' No subscriber means no notification and no error report.
			If (Not (Me.GetDistritosByCodCondadoCompletedEvent) Is Nothing) Then
				Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
				' Event args are built from the raw completion data.
				RaiseEvent GetDistritosByCodCondadoCompleted(Me, New GetDistritosByCodCondadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
			End If
		End Sub
		
		<System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
		 System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CargarEmpresa", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
		Public Function CargarEmpresa() As System.Data.DataSet
			' Parameterless call; the result depends only on the server state and the header.
			Dim results() As Object = Me.Invoke("CargarEmpresa", New Object(-1) {})
			Return CType(results(0),System.Data.DataSet)
		End Function
		
		Public Overloads Sub CargarEmpresaAsync()
			' Forwards with a Nothing user state.
			Me.CargarEmpresaAsync(Nothing)
		End Sub
		
		Public Overloads Sub CargarEmpresaAsync(ByVal userState As Object)
			If (Me.CargarEmpresaOperationCompleted Is Nothing) Then
				' Cached delegate reused for every CargarEmpresa async call.
				Me.CargarEmpresaOperationCompleted = AddressOf Me.OnCargarEmpresaOperationCompleted
			End If
			' Empty argument array because the operation takes no parameters.
			Me.InvokeAsync("CargarEmpresa", New Object(-1) {}, Me.CargarEmpresaOperationCompleted, userState)
		End Sub
		
		Private Sub OnCargarEmpresaOperationCompleted(ByVal arg As Object)
			' Completion is ignored when nothing is subscribed.
			If (Not (Me.CargarEmpresaCompletedEvent) Is Nothing) Then
				Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
				' The four completion values are passed to the handler unchanged.
				RaiseEvent CargarEmpresaCompleted(Me, New CargarEmpresaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
			End If
		End Sub
		
		<System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
		 System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetRetencionesAll", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
		Public Function GetRetencionesAll() As System.Data.DataSet
			' Returns all rows the server sends, with no filtering on the client.
			Dim results() As Object = Me.Invoke("GetRetencionesAll", New Object(-1) {})
			Return CType(results(0),System.Data.DataSet)
		End Function
		
		Public Overloads Sub GetRetencionesAllAsync()
			' Forwards with a Nothing user state.
			Me.GetRetencionesAllAsync(Nothing)
		End Sub
		
		Public Overloads Sub GetRetencionesAllAsync(ByVal userState As Object)
			If (Me.GetRetencionesAllOperationCompleted Is Nothing) Then
				' Created once per client instance.
				Me.GetRetencionesAllOperationCompleted = AddressOf Me.OnGetRetencionesAllOperationCompleted
			End If
			' Non-blocking; the result comes back through GetRetencionesAllCompleted.
			Me.InvokeAsync("GetRetencionesAll", New Object(-1) {}, Me.GetRetencionesAllOperationCompleted, userState)
		End Sub
		
		Private Sub OnGetRetencionesAllOperationCompleted(ByVal arg As Object)
			' Unsubscribed completions are dropped.
			If (Not (Me.GetRetencionesAllCompletedEvent) Is Nothing) Then
				Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
				' Handlers should check Error before reading the DataSet.
				RaiseEvent GetRetencionesAllCompleted(Me, New GetRetencionesAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
			End If
		End Sub
		
		<System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
		 System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetDocumentosPorComprobanteRetIVA", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
		Public Function GetDocumentosPorComprobanteRetIVA(ByVal CodCaja As String) As System.Data.DataSet
			' CodCaja is the only input and is sent unchanged as a string element.
			Dim results() As Object = Me.Invoke("GetDocumentosPorComprobanteRetIVA", New Object() {CodCaja})
			Return CType(results(0),System.Data.DataSet)
		End Function
		
		Public Overloads Sub GetDocumentosPorComprobanteRetIVAAsync(ByVal CodCaja As String)
			' Forwards with a Nothing user state.
			Me.GetDocumentosPorComprobanteRetIVAAsync(CodCaja, Nothing)
		End Sub
		
		Public Overloads Sub GetDocumentosPorComprobanteRetIVAAsync(ByVal CodCaja As String, ByVal userState As Object)
			If (Me.GetDocumentosPorComprobanteRetIVAOperationCompleted Is Nothing) Then
				' One cached delegate for this operation.
				Me.GetDocumentosPorComprobanteRetIVAOperationCompleted = AddressOf Me.OnGetDocumentosPorComprobanteRetIVAOperationCompleted
			End If
			' Argument order matches the blocking function's parameter list.
			Me.InvokeAsync("GetDocumentosPorComprobanteRetIVA", New Object() {CodCaja}, Me.GetDocumentosPorComprobanteRetIVAOperationCompleted, userState)
		End Sub
		
		Private Sub OnGetDocumentosPorComprobanteRetIVAOperationCompleted(ByVal arg As Object)
			' Without handlers, the result is discarded.
			If (Not (Me.GetDocumentosPorComprobanteRetIVACompletedEvent) Is Nothing) Then
				Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
				' Completion data is forwarded unchanged.
				RaiseEvent GetDocumentosPorComprobanteRetIVACompleted(Me, New GetDocumentosPorComprobanteRetIVACompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
			End If
		End Sub
		
		<System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
		 System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateComprobanteRetencionIVA", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
		Public Function CreateComprobanteRetencionIVA(ByVal NumDoc As String, ByVal TipoDoc As String, ByVal Comprobante As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal FechaCompRet As Date, ByVal MontoRetencionDoc As Decimal, ByVal MontoRetencionADevolver As Decimal, ByVal TasaUsd As Decimal, ByVal Usuario As String) As String
			' Ten values are sent in signature order. The Decimal amounts and TasaUsd serialize as
			' xs:decimal, so the client adds no binary floating-point rounding, and FechaCompRet
			' follows the same dateTime Kind rules as any Date parameter.
			Dim results() As Object = Me.Invoke("CreateComprobanteRetencionIVA", New Object() {NumDoc, TipoDoc, Comprobante, CodCaja, CodApertura, FechaCompRet, MontoRetencionDoc, MontoRetencionADevolver, TasaUsd, Usuario})
			' The returned String is not interpreted here; a missing value passes through the cast
			' as Nothing.
			Return CType(results(0),String)
		End Function
		
		Public Overloads Sub CreateComprobanteRetencionIVAAsync(ByVal NumDoc As String, ByVal TipoDoc As String, ByVal Comprobante As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal FechaCompRet As Date, ByVal MontoRetencionDoc As Decimal, ByVal MontoRetencionADevolver As Decimal, ByVal TasaUsd As Decimal, ByVal Usuario As String)
			' Forwards all ten values plus a Nothing user state. Two pending create calls made
			' this way cannot be told apart in the completed event.
			Me.CreateComprobanteRetencionIVAAsync(NumDoc, TipoDoc, Comprobante, CodCaja, CodApertura, FechaCompRet, MontoRetencionDoc, MontoRetencionADevolver, TasaUsd, Usuario, Nothing)
		End Sub
		
		Public Overloads Sub CreateComprobanteRetencionIVAAsync(ByVal NumDoc As String, ByVal TipoDoc As String, ByVal Comprobante As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal FechaCompRet As Date, ByVal MontoRetencionDoc As Decimal, ByVal MontoRetencionADevolver As Decimal, ByVal TasaUsd As Decimal, ByVal Usuario As String, ByVal userState As Object)
			' Delegate cached once for this create operation.
			If (Me.CreateComprobanteRetencionIVAOperationCompleted Is Nothing) Then
				Me.CreateComprobanteRetencionIVAOperationCompleted = AddressOf Me.OnCreateComprobanteRetencionIVAOperationCompleted
			End If
			' The array must list the ten values in exactly the signature order, because positions
			' map to the wrapped child elements.
			Me.InvokeAsync("CreateComprobanteRetencionIVA", New Object() {NumDoc, TipoDoc, Comprobante, CodCaja, CodApertura, FechaCompRet, MontoRetencionDoc, MontoRetencionADevolver, TasaUsd, Usuario}, Me.CreateComprobanteRetencionIVAOperationCompleted, userState)
		End Sub
		
		Private Sub OnCreateComprobanteRetencionIVAOperationCompleted(ByVal arg As Object)
			' An unsubscribed completion loses both the returned String and any server fault.
			If (Not (Me.CreateComprobanteRetencionIVACompletedEvent) Is Nothing) Then
				Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
				' Handlers get the String result through the event args once Error is confirmed to
				' be Nothing.
				RaiseEvent CreateComprobanteRetencionIVACompleted(Me, New CreateComprobanteRetencionIVACompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
			End If
		End Sub
		
		<System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
		 System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetDocumentosPorComprobanteRetISLR", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
		Public Function GetDocumentosPorComprobanteRetISLR(ByVal CodCaja As String) As System.Data.DataSet
			' Same input as the IVA document query, but a separate operation on the server.
			Dim results() As Object = Me.Invoke("GetDocumentosPorComprobanteRetISLR", New Object() {CodCaja})
			Return CType(results(0),System.Data.DataSet)
		End Function
		
		Public Overloads Sub GetDocumentosPorComprobanteRetISLRAsync(ByVal CodCaja As String)
			' Forwards with a Nothing user state.
			Me.GetDocumentosPorComprobanteRetISLRAsync(CodCaja, Nothing)
		End Sub
		
		Public Overloads Sub GetDocumentosPorComprobanteRetISLRAsync(ByVal CodCaja As String, ByVal userState As Object)
			If (Me.GetDocumentosPorComprobanteRetISLROperationCompleted Is Nothing) Then
				' Cached once per client instance.
				Me.GetDocumentosPorComprobanteRetISLROperationCompleted = AddressOf Me.OnGetDocumentosPorComprobanteRetISLROperationCompleted
			End If
			' Returns immediately; the result is delivered through the completed event.
			Me.InvokeAsync("GetDocumentosPorComprobanteRetISLR", New Object() {CodCaja}, Me.GetDocumentosPorComprobanteRetISLROperationCompleted, userState)
		End Sub
		
		Private Sub OnGetDocumentosPorComprobanteRetISLROperationCompleted(ByVal arg As Object)
			' Completions with no subscriber are dropped without notice.
			If (Not (Me.GetDocumentosPorComprobanteRetISLRCompletedEvent) Is Nothing) Then
				Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
				' Completion data is passed to the handler unchanged.
				RaiseEvent GetDocumentosPorComprobanteRetISLRCompleted(Me, New GetDocumentosPorComprobanteRetISLRCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
			End If
		End Sub
		
		<System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
		 System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateComprobanteRetencionISLR", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
		Public Function CreateComprobanteRetencionISLR(ByVal NumDoc As String, ByVal TipoDoc As String, ByVal Comprobante As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal FechaCompRet As Date, ByVal MontoRetencionDoc As Decimal, ByVal MontoRetencionADevolver As Decimal, ByVal TasaUsd As Decimal, ByVal Usuario As String) As String
			' Takes the same ten arguments in the same order as the IVA create operation; only the
			' operation name and action differ.
			Dim results() As Object = Me.Invoke("CreateComprobanteRetencionISLR", New Object() {NumDoc, TipoDoc, Comprobante, CodCaja, CodApertura, FechaCompRet, MontoRetencionDoc, MontoRetencionADevolver, TasaUsd, Usuario})
			' The String result is returned as received.
			Return CType(results(0),String)
		End Function
		
		Public Overloads Sub CreateComprobanteRetencionISLRAsync(ByVal NumDoc As String, ByVal TipoDoc As String, ByVal Comprobante As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal FechaCompRet As Date, ByVal MontoRetencionDoc As Decimal, ByVal MontoRetencionADevolver As Decimal, ByVal TasaUsd As Decimal, ByVal Usuario As String)
			' Forwards all ten values with Nothing as the user state to the stateful overload.
			Me.CreateComprobanteRetencionISLRAsync(NumDoc, TipoDoc, Comprobante, CodCaja, CodApertura, FechaCompRet, MontoRetencionDoc, MontoRetencionADevolver, TasaUsd, Usuario, Nothing)
		End Sub
		
	End Class
	
End Namespace
