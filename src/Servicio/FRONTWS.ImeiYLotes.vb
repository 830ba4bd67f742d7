' Exposes a set of remote SOAP operations for looking up serials, IMEIs and lots, and for checking
' or updating IMEI availability, as ordinary methods on a partial client class derived from
' SoapHttpClientProtocol. Most operations follow one shape. A blocking method packs its arguments
' into an object array in declaration order, calls Invoke and casts the first returned element to
' DataSet or Boolean. An Async pair forwards a Nothing userState to a fuller overload, which
' stores a completion delegate in a field on first use and calls InvokeAsync. A private handler
' then turns the base class's InvokeCompletedEventArgs into an event for that operation. Each
' attributed operation sends the value of the AutorizationTokenValue member as a SOAP header. The
' operation-name string passed to Invoke or InvokeAsync must equal the name of the attributed
' method in this class, because the base class looks up the call's SOAP metadata by that name.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Servicio
    
    Partial Public Class FRONTWS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Runs when an IsSerialExists call started through InvokeAsync finishes; the base class
        ''' passes its InvokeCompletedEventArgs typed as Object, hence the cast below.
        ''' </summary>
        Private Sub OnIsSerialExistsOperationCompleted(ByVal arg As Object)
            ' IsSerialExistsCompletedEvent is the hidden delegate field VB generates for the
            ' IsSerialExistsCompleted event; it is Nothing while no handler is attached, so the
            ' check avoids building event args nobody would receive.
            If (Not (Me.IsSerialExistsCompletedEvent) Is Nothing) Then
                ' The cast assumes the handler is reached only through InvokeAsync, which supplies
                ' this type; any other argument would raise InvalidCastException here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are carried into the operation-specific
                ' args so a subscriber can tell a failed or cancelled call from a finished one and
                ' match it to the userState it supplied.
                RaiseEvent IsSerialExistsCompleted(Me, New IsSerialExistsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' SoapHeader names the member whose value travels as a SOAP header with this call;
        ''' SoapDocumentMethod fixes the SOAPAction, the request and response namespaces, literal
        ''' use and wrapped parameters, so the request element is named after the operation and each
        ''' argument becomes one child element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/Buscar_SerialIMEI_Articulo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function [Buscar_SerialIMEI_Articulo](ByVal CodArticulo As String, ByVal Serial As String) As System.Data.DataSet
            ' Invoke blocks the calling thread until the response arrives or the request fails; an
            ' error response from the server surfaces as SoapException and transport problems as
            ' WebException, so a caller on a UI thread may prefer the Async overloads.
            Dim results() As Object = Me.Invoke("Buscar_SerialIMEI_Articulo", New Object() {CodArticulo, Serial})
            ' Element 0 of the results array is the operation's return value; a null value in the
            ' response casts to Nothing instead of throwing, so callers should check before
            ' reading tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Shorthand overload that forwards to the full overload with a Nothing userState, so
        ''' completions of overlapping calls started this way cannot be told apart by their state.
        ''' </summary>
        Public Overloads Sub [Buscar_SerialIMEI_ArticuloAsync](ByVal CodArticulo As String, ByVal Serial As String)
            Me.Buscar_SerialIMEI_ArticuloAsync(CodArticulo, Serial, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is passed through untouched and comes back as UserState in
        ''' Buscar_SerialIMEI_ArticuloCompleted, which lets a subscriber match each response to its
        ''' request.
        ''' </summary>
        Public Overloads Sub [Buscar_SerialIMEI_ArticuloAsync](ByVal CodArticulo As String, ByVal Serial As String, ByVal userState As Object)
            ' The SendOrPostCallback field is created on the first async call and reused by every
            ' later call of this operation on the same instance.
            If (Me.Buscar_SerialIMEI_ArticuloOperationCompleted Is Nothing) Then
                Me.Buscar_SerialIMEI_ArticuloOperationCompleted = AddressOf Me.OnBuscar_SerialIMEI_ArticuloOperationCompleted
            End If
            ' InvokeAsync returns at once; the completion delegate runs later through the
            ' synchronization context captured at this call, so on a UI thread the completed event
            ' is raised on that thread.
            Me.InvokeAsync("Buscar_SerialIMEI_Articulo", New Object() {CodArticulo, Serial}, Me.Buscar_SerialIMEI_ArticuloOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler shared by both Buscar_SerialIMEI_ArticuloAsync overloads; it only
        ''' raises the event, so checking Error and Cancelled is left to subscribers.
        ''' </summary>
        Private Sub OnBuscar_SerialIMEI_ArticuloOperationCompleted(ByVal arg As Object)
            ' With no subscriber the outcome of the async call is dropped, since nothing else in
            ' this class keeps it.
            If (Not (Me.Buscar_SerialIMEI_ArticuloCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Buscar_SerialIMEI_ArticuloCompleted(Me, New Buscar_SerialIMEI_ArticuloCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same header and binding settings as the other operations; only the action and operation
        ''' name differ, so a new operation needs its own copy of this attribute pair with matching
        ''' names.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/BuscarSerialeImeiByCodArticulo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BuscarSerialeImeiByCodArticulo(ByVal CodArticulo As String, ByVal CodAlmacen As String) As System.Data.DataSet
            ' CodArticulo goes first and CodAlmacen second; wrapped parameters are matched to the
            ' declared parameters by position, so swapping them in the array would send each value
            ' under the other's element name.
            Dim results() As Object = Me.Invoke("BuscarSerialeImeiByCodArticulo", New Object() {CodArticulo, CodAlmacen})
            ' The DataSet is built on the client from the serialized response, so edits made to it
            ' stay local unless passed back through another call.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Starts the lookup without a userState; the result arrives only through
        ''' BuscarSerialeImeiByCodArticuloCompleted.
        ''' </summary>
        Public Overloads Sub BuscarSerialeImeiByCodArticuloAsync(ByVal CodArticulo As String, ByVal CodAlmacen As String)
            Me.BuscarSerialeImeiByCodArticuloAsync(CodArticulo, CodAlmacen, Nothing)
        End Sub
        
        ''' <summary>
        ''' A distinct userState per call is what lets subscribers separate results when several
        ''' article or warehouse lookups are in flight at once.
        ''' </summary>
        Public Overloads Sub BuscarSerialeImeiByCodArticuloAsync(ByVal CodArticulo As String, ByVal CodAlmacen As String, ByVal userState As Object)
            If (Me.BuscarSerialeImeiByCodArticuloOperationCompleted Is Nothing) Then
                Me.BuscarSerialeImeiByCodArticuloOperationCompleted = AddressOf Me.OnBuscarSerialeImeiByCodArticuloOperationCompleted
            End If
            ' This argument array mirrors the one in the blocking method; if the parameter list
            ' changes, both must change in step.
            Me.InvokeAsync("BuscarSerialeImeiByCodArticulo", New Object() {CodArticulo, CodAlmacen}, Me.BuscarSerialeImeiByCodArticuloOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises BuscarSerialeImeiByCodArticuloCompleted; subscribers should read Error and
        ''' Cancelled on the args before using the result.
        ''' </summary>
        Private Sub OnBuscarSerialeImeiByCodArticuloOperationCompleted(ByVal arg As Object)
            If (Not (Me.BuscarSerialeImeiByCodArticuloCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BuscarSerialeImeiByCodArticuloCompleted(Me, New BuscarSerialeImeiByCodArticuloCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Four-string operation; its attributes match the others apart from the action and
        ''' operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/BuscarSerialeImeiByFacturaNC", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BuscarSerialeImeiByFacturaNC(ByVal CodArticulo As String, ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' The four keys are sent in declared order, e.g. ("A1", "F100", "C2", "AP7") goes out
            ' as {"A1", "F100", "C2", "AP7"} under CodArticulo, NumFactura, CodCaja and
            ' CodApertura.
            Dim results() As Object = Me.Invoke("BuscarSerialeImeiByFacturaNC", New Object() {CodArticulo, NumFactura, CodCaja, CodApertura})
            ' Casts the first result to DataSet; a Nothing response passes through as Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with userState Nothing, keeping the four key arguments in the same order.
        ''' </summary>
        Public Overloads Sub BuscarSerialeImeiByFacturaNCAsync(ByVal CodArticulo As String, ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.BuscarSerialeImeiByFacturaNCAsync(CodArticulo, NumFactura, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Full async overload; userState reaches BuscarSerialeImeiByFacturaNCCompleted unchanged.
        ''' </summary>
        Public Overloads Sub BuscarSerialeImeiByFacturaNCAsync(ByVal CodArticulo As String, ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.BuscarSerialeImeiByFacturaNCOperationCompleted Is Nothing) Then
                Me.BuscarSerialeImeiByFacturaNCOperationCompleted = AddressOf Me.OnBuscarSerialeImeiByFacturaNCOperationCompleted
            End If
            ' The completion delegate is stored in a field before this call, so the base class
            ' always has a callback to post back to.
            Me.InvokeAsync("BuscarSerialeImeiByFacturaNC", New Object() {CodArticulo, NumFactura, CodCaja, CodApertura}, Me.BuscarSerialeImeiByFacturaNCOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds BuscarSerialeImeiByFacturaNCCompletedEventArgs from the base class's args only
        ''' when a handler is attached.
        ''' </summary>
        Private Sub OnBuscarSerialeImeiByFacturaNCOperationCompleted(ByVal arg As Object)
            If (Not (Me.BuscarSerialeImeiByFacturaNCCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BuscarSerialeImeiByFacturaNCCompleted(Me, New BuscarSerialeImeiByFacturaNCCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding as BuscarSerialeImeiByFacturaNC, plus one integer argument.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/BuscarSerialeImeiByFacturaNCAgrupado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BuscarSerialeImeiByFacturaNCAgrupado(ByVal CodArticulo As String, ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NroLineaFactura As Integer) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("BuscarSerialeImeiByFacturaNCAgrupado", New Object() {CodArticulo, NumFactura, CodCaja, CodApertura, NroLineaFactura})
            ' The result is cast to DataSet exactly as in the ungrouped variant, so both can be
            ' consumed the same way.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passes NroLineaFactura through unchanged and adds a Nothing userState.
        ''' </summary>
        Public Overloads Sub BuscarSerialeImeiByFacturaNCAgrupadoAsync(ByVal CodArticulo As String, ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NroLineaFactura As Integer)
            Me.BuscarSerialeImeiByFacturaNCAgrupadoAsync(CodArticulo, NumFactura, CodCaja, CodApertura, NroLineaFactura, Nothing)
        End Sub
        
        ''' <summary>
        ''' The integer parameter sits before userState here, so callers that supply a state object
        ''' put it last.
        ''' </summary>
        Public Overloads Sub BuscarSerialeImeiByFacturaNCAgrupadoAsync(ByVal CodArticulo As String, ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NroLineaFactura As Integer, ByVal userState As Object)
            If (Me.BuscarSerialeImeiByFacturaNCAgrupadoOperationCompleted Is Nothing) Then
                Me.BuscarSerialeImeiByFacturaNCAgrupadoOperationCompleted = AddressOf Me.OnBuscarSerialeImeiByFacturaNCAgrupadoOperationCompleted
            End If
            ' Five-element array in the same order as the blocking method; the Integer is boxed
            ' the same way.
            Me.InvokeAsync("BuscarSerialeImeiByFacturaNCAgrupado", New Object() {CodArticulo, NumFactura, CodCaja, CodApertura, NroLineaFactura}, Me.BuscarSerialeImeiByFacturaNCAgrupadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises BuscarSerialeImeiByFacturaNCAgrupadoCompleted once the grouped lookup completes
        ''' or fails.
        ''' </summary>
        Private Sub OnBuscarSerialeImeiByFacturaNCAgrupadoOperationCompleted(ByVal arg As Object)
            If (Not (Me.BuscarSerialeImeiByFacturaNCAgrupadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BuscarSerialeImeiByFacturaNCAgrupadoCompleted(Me, New BuscarSerialeImeiByFacturaNCAgrupadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Header and binding as for the other lookups; this operation is keyed by Serial and
        ''' CodAlmacen.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetArticuloConsultaBySerialOrIMEI", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArticuloConsultaBySerialOrIMEI(ByVal Serial As String, ByVal CodAlmacen As String) As System.Data.DataSet
            ' Serial comes first here, unlike the article lookups that begin with CodArticulo, so
            ' the array order must follow this method's own parameters.
            Dim results() As Object = Me.Invoke("GetArticuloConsultaBySerialOrIMEI", New Object() {Serial, CodAlmacen})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards Serial and CodAlmacen with no userState.
        ''' </summary>
        Public Overloads Sub GetArticuloConsultaBySerialOrIMEIAsync(ByVal Serial As String, ByVal CodAlmacen As String)
            Me.GetArticuloConsultaBySerialOrIMEIAsync(Serial, CodAlmacen, Nothing)
        End Sub
        
        ''' <summary>
        ''' Full async overload for the serial-or-IMEI lookup.
        ''' </summary>
        Public Overloads Sub GetArticuloConsultaBySerialOrIMEIAsync(ByVal Serial As String, ByVal CodAlmacen As String, ByVal userState As Object)
            If (Me.GetArticuloConsultaBySerialOrIMEIOperationCompleted Is Nothing) Then
                Me.GetArticuloConsultaBySerialOrIMEIOperationCompleted = AddressOf Me.OnGetArticuloConsultaBySerialOrIMEIOperationCompleted
            End If
            ' Reuses the stored GetArticuloConsultaBySerialOrIMEIOperationCompleted delegate on
            ' every call after the first.
            Me.InvokeAsync("GetArticuloConsultaBySerialOrIMEI", New Object() {Serial, CodAlmacen}, Me.GetArticuloConsultaBySerialOrIMEIOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the base class's completion into GetArticuloConsultaBySerialOrIMEICompleted.
        ''' </summary>
        Private Sub OnGetArticuloConsultaBySerialOrIMEIOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetArticuloConsultaBySerialOrIMEICompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetArticuloConsultaBySerialOrIMEICompleted(Me, New GetArticuloConsultaBySerialOrIMEICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Three-string operation whose last argument is CodListaPrecio.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetArticuloTodosBusquedaBySerial", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArticuloTodosBusquedaBySerial(ByVal Serial As String, ByVal CodAlmacen As String, ByVal CodListaPrecio As String) As System.Data.DataSet
            ' Sends Serial, CodAlmacen and CodListaPrecio in that order, e.g. ("S9", "AL1", "LP2")
            ' becomes {"S9", "AL1", "LP2"}.
            Dim results() As Object = Me.Invoke("GetArticuloTodosBusquedaBySerial", New Object() {Serial, CodAlmacen, CodListaPrecio})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards the three lookup keys with a Nothing userState.
        ''' </summary>
        Public Overloads Sub GetArticuloTodosBusquedaBySerialAsync(ByVal Serial As String, ByVal CodAlmacen As String, ByVal CodListaPrecio As String)
            Me.GetArticuloTodosBusquedaBySerialAsync(Serial, CodAlmacen, CodListaPrecio, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes back on GetArticuloTodosBusquedaBySerialCompleted for matching responses
        ''' to requests.
        ''' </summary>
        Public Overloads Sub GetArticuloTodosBusquedaBySerialAsync(ByVal Serial As String, ByVal CodAlmacen As String, ByVal CodListaPrecio As String, ByVal userState As Object)
            If (Me.GetArticuloTodosBusquedaBySerialOperationCompleted Is Nothing) Then
                Me.GetArticuloTodosBusquedaBySerialOperationCompleted = AddressOf Me.OnGetArticuloTodosBusquedaBySerialOperationCompleted
            End If
            ' InvokeAsync uses the same operation-name string as the blocking method, so both
            ' resolve to the same SOAP metadata.
            Me.InvokeAsync("GetArticuloTodosBusquedaBySerial", New Object() {Serial, CodAlmacen, CodListaPrecio}, Me.GetArticuloTodosBusquedaBySerialOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the three-key serial search.
        ''' </summary>
        Private Sub OnGetArticuloTodosBusquedaBySerialOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetArticuloTodosBusquedaBySerialCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetArticuloTodosBusquedaBySerialCompleted(Me, New GetArticuloTodosBusquedaBySerialCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the lookups above, this operation returns Boolean rather than DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateIMEIDisponible", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateIMEIDisponible(ByVal CodArticulo As String, ByVal Almacen As String, ByVal IMEI As String, ByVal Disponible As Boolean) As Boolean
            ' Disponible is boxed and sent as the fourth element, after CodArticulo, Almacen and
            ' IMEI.
            Dim results() As Object = Me.Invoke("UpdateIMEIDisponible", New Object() {CodArticulo, Almacen, IMEI, Disponible})
            ' In VB, CType of Nothing to Boolean yields False, so a missing return value reads as
            ' False rather than throwing.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards all four arguments with a Nothing userState.
        ''' </summary>
        Public Overloads Sub UpdateIMEIDisponibleAsync(ByVal CodArticulo As String, ByVal Almacen As String, ByVal IMEI As String, ByVal Disponible As Boolean)
            Me.UpdateIMEIDisponibleAsync(CodArticulo, Almacen, IMEI, Disponible, Nothing)
        End Sub
        
        ''' <summary>
        ''' Full async overload; the Boolean result arrives through UpdateIMEIDisponibleCompleted.
        ''' </summary>
        Public Overloads Sub UpdateIMEIDisponibleAsync(ByVal CodArticulo As String, ByVal Almacen As String, ByVal IMEI As String, ByVal Disponible As Boolean, ByVal userState As Object)
            If (Me.UpdateIMEIDisponibleOperationCompleted Is Nothing) Then
                Me.UpdateIMEIDisponibleOperationCompleted = AddressOf Me.OnUpdateIMEIDisponibleOperationCompleted
            End If
            ' Array order matches the blocking UpdateIMEIDisponible and must stay that way.
            Me.InvokeAsync("UpdateIMEIDisponible", New Object() {CodArticulo, Almacen, IMEI, Disponible}, Me.UpdateIMEIDisponibleOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises UpdateIMEIDisponibleCompleted; without a subscriber the returned Boolean is not
        ''' seen anywhere.
        ''' </summary>
        Private Sub OnUpdateIMEIDisponibleOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateIMEIDisponibleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateIMEIDisponibleCompleted(Me, New UpdateIMEIDisponibleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-argument operation keyed only by IMEI.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CheckIMEI_Disponible", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckIMEI_Disponible(ByVal IMEI As String) As Boolean
            ' A one-element array is still required, because Invoke always takes the arguments as
            ' an Object array.
            Dim results() As Object = Me.Invoke("CheckIMEI_Disponible", New Object() {IMEI})
            ' Reads the Boolean from element 0; Nothing would become False here.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards IMEI with no userState.
        ''' </summary>
        Public Overloads Sub CheckIMEI_DisponibleAsync(ByVal IMEI As String)
            Me.CheckIMEI_DisponibleAsync(IMEI, Nothing)
        End Sub
        
        ''' <summary>
        ''' Full async overload for the availability check.
        ''' </summary>
        Public Overloads Sub CheckIMEI_DisponibleAsync(ByVal IMEI As String, ByVal userState As Object)
            If (Me.CheckIMEI_DisponibleOperationCompleted Is Nothing) Then
                Me.CheckIMEI_DisponibleOperationCompleted = AddressOf Me.OnCheckIMEI_DisponibleOperationCompleted
            End If
            ' The stored delegate field is shared by every CheckIMEI_Disponible call on this
            ' instance.
            Me.InvokeAsync("CheckIMEI_Disponible", New Object() {IMEI}, Me.CheckIMEI_DisponibleOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises CheckIMEI_DisponibleCompleted with the base class's results, error, cancel flag
        ''' and state.
        ''' </summary>
        Private Sub OnCheckIMEI_DisponibleOperationCompleted(ByVal arg As Object)
            If (Not (Me.CheckIMEI_DisponibleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckIMEI_DisponibleCompleted(Me, New CheckIMEI_DisponibleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Boolean operation keyed by article, IMEI and warehouse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/IsImeiExists", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IsImeiExists(ByVal CodArticulo As String, ByVal Imei As String, ByVal Almacen As String) As Boolean
            ' Order is CodArticulo, Imei, Almacen, which differs from UpdateIMEIDisponible, where
            ' Almacen comes before the IMEI.
            Dim results() As Object = Me.Invoke("IsImeiExists", New Object() {CodArticulo, Imei, Almacen})
            ' Cast to Boolean; the result reflects only what the server returns.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards the three keys with a Nothing userState.
        ''' </summary>
        Public Overloads Sub IsImeiExistsAsync(ByVal CodArticulo As String, ByVal Imei As String, ByVal Almacen As String)
            Me.IsImeiExistsAsync(CodArticulo, Imei, Almacen, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is returned on IsImeiExistsCompleted unchanged.
        ''' </summary>
        Public Overloads Sub IsImeiExistsAsync(ByVal CodArticulo As String, ByVal Imei As String, ByVal Almacen As String, ByVal userState As Object)
            If (Me.IsImeiExistsOperationCompleted Is Nothing) Then
                Me.IsImeiExistsOperationCompleted = AddressOf Me.OnIsImeiExistsOperationCompleted
            End If
            ' Same three-element array as the blocking call, in the same order.
            Me.InvokeAsync("IsImeiExists", New Object() {CodArticulo, Imei, Almacen}, Me.IsImeiExistsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler that raises IsImeiExistsCompleted when it has subscribers.
        ''' </summary>
        Private Sub OnIsImeiExistsOperationCompleted(ByVal arg As Object)
            If (Not (Me.IsImeiExistsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent IsImeiExistsCompleted(Me, New IsImeiExistsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Boolean operation taking only CodArticulo.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CheckImei", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckImei(ByVal CodArticulo As String) As Boolean
            ' Sends the single article code as a one-element array.
            Dim results() As Object = Me.Invoke("CheckImei", New Object() {CodArticulo})
            ' Element 0 is cast to Boolean; a Nothing value yields False.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards CodArticulo with no userState.
        ''' </summary>
        Public Overloads Sub CheckImeiAsync(ByVal CodArticulo As String)
            Me.CheckImeiAsync(CodArticulo, Nothing)
        End Sub
        
        ''' <summary>
        ''' Full async overload for CheckImei.
        ''' </summary>
        Public Overloads Sub CheckImeiAsync(ByVal CodArticulo As String, ByVal userState As Object)
            If (Me.CheckImeiOperationCompleted Is Nothing) Then
                Me.CheckImeiOperationCompleted = AddressOf Me.OnCheckImeiOperationCompleted
            End If
            ' The delegate field is filled on the first call and reused afterwards.
            Me.InvokeAsync("CheckImei", New Object() {CodArticulo}, Me.CheckImeiOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises CheckImeiCompleted from the base class's completion data.
        ''' </summary>
        Private Sub OnCheckImeiOperationCompleted(ByVal arg As Object)
            If (Not (Me.CheckImeiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckImeiCompleted(Me, New CheckImeiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Lookup keyed by CodArticulo and IMEI; the parameter order matches
        ''' Buscar_SerialIMEI_Articulo, with IMEI in place of Serial.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/Buscar_IMEISerial_Articulo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Buscar_IMEISerial_Articulo(ByVal CodArticulo As String, ByVal IMEI As String) As System.Data.DataSet
            ' Sends CodArticulo then IMEI, e.g. ("A1", "I5") becomes {"A1", "I5"}.
            Dim results() As Object = Me.Invoke("Buscar_IMEISerial_Articulo", New Object() {CodArticulo, IMEI})
            ' Returns the first result as a DataSet, or Nothing when the response carries none.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards both keys with a Nothing userState.
        ''' </summary>
        Public Overloads Sub Buscar_IMEISerial_ArticuloAsync(ByVal CodArticulo As String, ByVal IMEI As String)
            Me.Buscar_IMEISerial_ArticuloAsync(CodArticulo, IMEI, Nothing)
        End Sub
        
        ''' <summary>
        ''' Full async overload; state is echoed on Buscar_IMEISerial_ArticuloCompleted.
        ''' </summary>
        Public Overloads Sub Buscar_IMEISerial_ArticuloAsync(ByVal CodArticulo As String, ByVal IMEI As String, ByVal userState As Object)
            If (Me.Buscar_IMEISerial_ArticuloOperationCompleted Is Nothing) Then
                Me.Buscar_IMEISerial_ArticuloOperationCompleted = AddressOf Me.OnBuscar_IMEISerial_ArticuloOperationCompleted
            End If
            ' Array order must match the blocking Buscar_IMEISerial_Articulo.
            Me.InvokeAsync("Buscar_IMEISerial_Articulo", New Object() {CodArticulo, IMEI}, Me.Buscar_IMEISerial_ArticuloOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises Buscar_IMEISerial_ArticuloCompleted when a handler is attached.
        ''' </summary>
        Private Sub OnBuscar_IMEISerial_ArticuloOperationCompleted(ByVal arg As Object)
            If (Not (Me.Buscar_IMEISerial_ArticuloCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Buscar_IMEISerial_ArticuloCompleted(Me, New Buscar_IMEISerial_ArticuloCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Lot lookup with four string keys, starting with Lote.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetLoteByCodigo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLoteByCodigo(ByVal Lote As String, ByVal CodArticulo As String, ByVal CodigoAlmacen As String, ByVal NumDoc As String) As System.Data.DataSet
            ' Sends Lote, CodArticulo, CodigoAlmacen and NumDoc in that order, so the lot code
            ' leads, unlike most other operations here.
            Dim results() As Object = Me.Invoke("GetLoteByCodigo", New Object() {Lote, CodArticulo, CodigoAlmacen, NumDoc})
            ' The lot data comes back as a DataSet in element 0.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards the four lot keys with no userState.
        ''' </summary>
        Public Overloads Sub GetLoteByCodigoAsync(ByVal Lote As String, ByVal CodArticulo As String, ByVal CodigoAlmacen As String, ByVal NumDoc As String)
            Me.GetLoteByCodigoAsync(Lote, CodArticulo, CodigoAlmacen, NumDoc, Nothing)
        End Sub
        
        ''' <summary>
        ''' Full async overload for the lot lookup.
        ''' </summary>
        Public Overloads Sub GetLoteByCodigoAsync(ByVal Lote As String, ByVal CodArticulo As String, ByVal CodigoAlmacen As String, ByVal NumDoc As String, ByVal userState As Object)
            If (Me.GetLoteByCodigoOperationCompleted Is Nothing) Then
                Me.GetLoteByCodigoOperationCompleted = AddressOf Me.OnGetLoteByCodigoOperationCompleted
            End If
            ' Uses the lazily stored GetLoteByCodigoOperationCompleted delegate as the callback.
            Me.InvokeAsync("GetLoteByCodigo", New Object() {Lote, CodArticulo, CodigoAlmacen, NumDoc}, Me.GetLoteByCodigoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetLoteByCodigoCompleted with the results, error, cancel flag and state.
        ''' </summary>
        Private Sub OnGetLoteByCodigoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLoteByCodigoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLoteByCodigoCompleted(Me, New GetLoteByCodigoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Lists lots by article, warehouse and document; unlike GetLoteByCodigo it takes no Lote
        ''' argument.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetLotesByCodArticulo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLotesByCodArticulo(ByVal CodArticulo As String, ByVal CodigoAlmacen As String, ByVal NumDoc As String) As System.Data.DataSet
            ' Sends CodArticulo, CodigoAlmacen and NumDoc, the same trailing three keys as
            ' GetLoteByCodigo.
            Dim results() As Object = Me.Invoke("GetLotesByCodArticulo", New Object() {CodArticulo, CodigoAlmacen, NumDoc})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards the three keys with a Nothing userState.
        ''' </summary>
        Public Overloads Sub GetLotesByCodArticuloAsync(ByVal CodArticulo As String, ByVal CodigoAlmacen As String, ByVal NumDoc As String)
            Me.GetLotesByCodArticuloAsync(CodArticulo, CodigoAlmacen, NumDoc, Nothing)
        End Sub
        
        ''' <summary>
        ''' Full async overload; the list arrives through GetLotesByCodArticuloCompleted.
        ''' </summary>
        Public Overloads Sub GetLotesByCodArticuloAsync(ByVal CodArticulo As String, ByVal CodigoAlmacen As String, ByVal NumDoc As String, ByVal userState As Object)
            If (Me.GetLotesByCodArticuloOperationCompleted Is Nothing) Then
                Me.GetLotesByCodArticuloOperationCompleted = AddressOf Me.OnGetLotesByCodArticuloOperationCompleted
            End If
            ' The three-element array must keep the blocking method's order.
            Me.InvokeAsync("GetLotesByCodArticulo", New Object() {CodArticulo, CodigoAlmacen, NumDoc}, Me.GetLotesByCodArticuloOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetLotesByCodArticuloCompleted when subscribed.
        ''' </summary>
        Private Sub OnGetLotesByCodArticuloOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLotesByCodArticuloCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLotesByCodArticuloCompleted(Me, New GetLotesByCodArticuloCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Lot lookup by invoice; the same header and binding as the other operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetLoteByNumfactura", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLoteByNumfactura(ByVal Lote As String, ByVal CodArticulo As String, ByVal NumFactura As String) As System.Data.DataSet
            ' Sends Lote, CodArticulo and NumFactura; NumFactura takes the place of the warehouse
            ' and document keys used by GetLoteByCodigo.
            Dim results() As Object = Me.Invoke("GetLoteByNumfactura", New Object() {Lote, CodArticulo, NumFactura})
            ' Returns the first result as a DataSet; callers should handle Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
    End Class
    
End Namespace
