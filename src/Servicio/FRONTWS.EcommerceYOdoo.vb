' Wraps a set of remote SOAP operations as methods on a client proxy. Each operation gets a
' blocking function, two async overloads and a private completion handler. The blocking function
' hands the operation name and an ordered argument array to Invoke and casts the first returned
' element. The async path hands the same array to InvokeAsync with a lazily created callback
' field, and that callback turns the library's completion data into a typed event. Every call
' carries the AutorizationTokenValue member as a SOAP header, so the service receives whatever
' that member holds at call time.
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
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateUpdateRespuestaMerchant", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateUpdateRespuestaMerchant(ByVal CodRespuesta As String, ByVal MensajeRespuesta As String, ByVal NumSeq As String, ByVal NumeroTarjeta As String, ByVal Cedula As String, ByVal MontoTransaccion As String, ByVal TipoCuenta As String, ByVal TipoTarjeta As String, ByVal FechaTransaccion As String, ByVal HoraTransaccion As String, ByVal TerminalVirtual As String, ByVal TipoTransaccion As String, ByVal NumeroAutorizacion As String, ByVal CodigoAfiliacion As String, ByVal Tid As String, ByVal NumeroReferencia As String, ByVal NombreAutorizador As String, ByVal CodigoAdquiriente As String, ByVal NumeroLote As String, ByVal TipoProducto As String, ByVal TipoMoneda As String, ByVal DescrMoneda As String, ByVal TipoCriptomoneda As String, ByVal DescrCriptomoneda As String, ByVal MontoCriptomoneda As String) As String
            ' Invoke finds this method by the name passed, reads its SOAP attributes and maps the
            ' array onto its parameters by position. The 25 values must therefore stay in the same
            ' order as the parameter list, because in the Wrapped style each travels as an element
            ' named after its parameter. Amounts, dates and times all go as plain strings, so
            ' their formatting is left to the caller. The call blocks until the response or a
            ' fault arrives, and a SOAP fault surfaces as a SoapException.
            Dim results() As Object = Me.Invoke("CreateUpdateRespuestaMerchant", New Object() {CodRespuesta, MensajeRespuesta, NumSeq, NumeroTarjeta, Cedula, MontoTransaccion, TipoCuenta, TipoTarjeta, FechaTransaccion, HoraTransaccion, TerminalVirtual, TipoTransaccion, NumeroAutorizacion, CodigoAfiliacion, Tid, NumeroReferencia, NombreAutorizador, CodigoAdquiriente, NumeroLote, TipoProducto, TipoMoneda, DescrMoneda, TipoCriptomoneda, DescrCriptomoneda, MontoCriptomoneda})
            ' Index 0 holds the deserialized return value. The cast raises InvalidCastException if
            ' that value is not a String, and a Nothing value passes through as Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CreateUpdateRespuestaMerchantAsync(ByVal CodRespuesta As String, ByVal MensajeRespuesta As String, ByVal NumSeq As String, ByVal NumeroTarjeta As String, ByVal Cedula As String, ByVal MontoTransaccion As String, ByVal TipoCuenta As String, ByVal TipoTarjeta As String, ByVal FechaTransaccion As String, ByVal HoraTransaccion As String, ByVal TerminalVirtual As String, ByVal TipoTransaccion As String, ByVal NumeroAutorizacion As String, ByVal CodigoAfiliacion As String, ByVal Tid As String, ByVal NumeroReferencia As String, ByVal NombreAutorizador As String, ByVal CodigoAdquiriente As String, ByVal NumeroLote As String, ByVal TipoProducto As String, ByVal TipoMoneda As String, ByVal DescrMoneda As String, ByVal TipoCriptomoneda As String, ByVal DescrCriptomoneda As String, ByVal MontoCriptomoneda As String)
            ' Passes Nothing as userState to the full overload. Without a state object, a
            ' completed-event handler cannot tell two overlapping calls apart.
            Me.CreateUpdateRespuestaMerchantAsync(CodRespuesta, MensajeRespuesta, NumSeq, NumeroTarjeta, Cedula, MontoTransaccion, TipoCuenta, TipoTarjeta, FechaTransaccion, HoraTransaccion, TerminalVirtual, TipoTransaccion, NumeroAutorizacion, CodigoAfiliacion, Tid, NumeroReferencia, NombreAutorizador, CodigoAdquiriente, NumeroLote, TipoProducto, TipoMoneda, DescrMoneda, TipoCriptomoneda, DescrCriptomoneda, MontoCriptomoneda, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CreateUpdateRespuestaMerchantAsync(ByVal CodRespuesta As String, ByVal MensajeRespuesta As String, ByVal NumSeq As String, ByVal NumeroTarjeta As String, ByVal Cedula As String, ByVal MontoTransaccion As String, ByVal TipoCuenta As String, ByVal TipoTarjeta As String, ByVal FechaTransaccion As String, ByVal HoraTransaccion As String, ByVal TerminalVirtual As String, ByVal TipoTransaccion As String, ByVal NumeroAutorizacion As String, ByVal CodigoAfiliacion As String, ByVal Tid As String, ByVal NumeroReferencia As String, ByVal NombreAutorizador As String, ByVal CodigoAdquiriente As String, ByVal NumeroLote As String, ByVal TipoProducto As String, ByVal TipoMoneda As String, ByVal DescrMoneda As String, ByVal TipoCriptomoneda As String, ByVal DescrCriptomoneda As String, ByVal MontoCriptomoneda As String, ByVal userState As Object)
            ' The callback delegate is created on first use and reused for every later call, so
            ' InvokeAsync always receives a non-Nothing callback and no new delegate is allocated
            ' per call.
            If (Me.CreateUpdateRespuestaMerchantOperationCompleted Is Nothing) Then
                Me.CreateUpdateRespuestaMerchantOperationCompleted = AddressOf Me.OnCreateUpdateRespuestaMerchantOperationCompleted
            End If
            ' InvokeAsync returns at once. When the exchange ends, the library calls the stored
            ' callback on the synchronization context of the thread that started the call and
            ' carries userState through unchanged. The argument array must keep the same order as
            ' in the synchronous method.
            Me.InvokeAsync("CreateUpdateRespuestaMerchant", New Object() {CodRespuesta, MensajeRespuesta, NumSeq, NumeroTarjeta, Cedula, MontoTransaccion, TipoCuenta, TipoTarjeta, FechaTransaccion, HoraTransaccion, TerminalVirtual, TipoTransaccion, NumeroAutorizacion, CodigoAfiliacion, Tid, NumeroReferencia, NombreAutorizador, CodigoAdquiriente, NumeroLote, TipoProducto, TipoMoneda, DescrMoneda, TipoCriptomoneda, DescrCriptomoneda, MontoCriptomoneda}, Me.CreateUpdateRespuestaMerchantOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per finished async call, whether it succeeded, faulted or was cancelled, and
        ''' converts the library's generic completion data into this operation's own event
        ''' arguments.
        ''' </summary>
        Private Sub OnCreateUpdateRespuestaMerchantOperationCompleted(ByVal arg As Object)
            ' The event's hidden backing field is Nothing when no handler is attached. In that
            ' case the result is dropped without notice, including any error.
            If (Not (Me.CreateUpdateRespuestaMerchantCompletedEvent) Is Nothing) Then
                ' The library passes an InvokeCompletedEventArgs as the callback argument, so this
                ' cast holds for callbacks it raises.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Errors and cancellation are not thrown here. They reach subscribers inside the
                ' event arguments, together with the raw results array and the caller's userState.
                RaiseEvent CreateUpdateRespuestaMerchantCompleted(Me, New CreateUpdateRespuestaMerchantCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetBancosMerchantSelectAll", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetBancosMerchantSelectAll() As System.Data.DataSet
            ' New Object(-1) {} has upper bound -1, which means zero elements, so the request
            ' carries only the wrapper element for this parameterless operation.
            Dim results() As Object = Me.Invoke("GetBancosMerchantSelectAll", New Object(-1) {})
            ' The reply is cast to a DataSet that the serializer rebuilt from the response. A
            ' reply of any other type raises InvalidCastException.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetBancosMerchantSelectAllAsync()
            ' Forwards with a Nothing state object. Overlapping calls made through this overload
            ' all share that state and look identical to the event handler.
            Me.GetBancosMerchantSelectAllAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetBancosMerchantSelectAllAsync(ByVal userState As Object)
            ' Follows the same lazy pattern as the other operations: one callback per proxy
            ' instance, bound to the handler below and kept for the proxy's lifetime.
            If (Me.GetBancosMerchantSelectAllOperationCompleted Is Nothing) Then
                Me.GetBancosMerchantSelectAllOperationCompleted = AddressOf Me.OnGetBancosMerchantSelectAllOperationCompleted
            End If
            ' Sends an empty argument array, which matches the parameterless synchronous method.
            Me.InvokeAsync("GetBancosMerchantSelectAll", New Object(-1) {}, Me.GetBancosMerchantSelectAllOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetBancosMerchantSelectAllOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the DataSet produced by this call is discarded.
            If (Not (Me.GetBancosMerchantSelectAllCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The results array still holds the DataSet at index 0; the event arguments type
                ' is expected to expose it to the handler.
                RaiseEvent GetBancosMerchantSelectAllCompleted(Me, New GetBancosMerchantSelectAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetClienteApiEcommerce", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetClienteApiEcommerce(ByVal cedula As String) As String
            ' The single cedula string goes into a one-element array. No trimming or validation
            ' happens on this side, so any check on the value is up to the caller or the service.
            Dim results() As Object = Me.Invoke("GetClienteApiEcommerce", New Object() {cedula})
            ' The string returned by the service is passed back without parsing. Any structure
            ' inside it is for the caller to interpret.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetClienteApiEcommerceAsync(ByVal cedula As String)
            ' Supplies Nothing for userState, leaving the caller no way to match this call's
            ' completion to a particular request.
            Me.GetClienteApiEcommerceAsync(cedula, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetClienteApiEcommerceAsync(ByVal cedula As String, ByVal userState As Object)
            ' Creating the delegate only when the field is empty keeps repeated async calls on the
            ' same proxy bound to one handler.
            If (Me.GetClienteApiEcommerceOperationCompleted Is Nothing) Then
                Me.GetClienteApiEcommerceOperationCompleted = AddressOf Me.OnGetClienteApiEcommerceOperationCompleted
            End If
            ' The cedula value is captured in the array now, so changing the caller's variable
            ' after this line does not affect the request.
            Me.InvokeAsync("GetClienteApiEcommerce", New Object() {cedula}, Me.GetClienteApiEcommerceOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetClienteApiEcommerceOperationCompleted(ByVal arg As Object)
            ' Raises nothing when no handler is attached, so a failed lookup is silent unless the
            ' caller subscribed before starting the call.
            If (Not (Me.GetClienteApiEcommerceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied from the library's arguments
                ' into the operation-specific event arguments in that order.
                RaiseEvent GetClienteApiEcommerceCompleted(Me, New GetClienteApiEcommerceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetFacturasApiEcommerce", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFacturasApiEcommerce(ByVal Sucursal As Integer) As String
            ' Sucursal is an Integer boxed into the Object array. Unlike the string parameters
            ' elsewhere, it can never be Nothing, and the serializer writes it as an XML integer.
            Dim results() As Object = Me.Invoke("GetFacturasApiEcommerce", New Object() {Sucursal})
            ' The return is a String, even though the input is numeric.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetFacturasApiEcommerceAsync(ByVal Sucursal As Integer)
            ' Forwards with a Nothing state object. The Integer is passed by value, so the
            ' caller's variable is untouched.
            Me.GetFacturasApiEcommerceAsync(Sucursal, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetFacturasApiEcommerceAsync(ByVal Sucursal As Integer, ByVal userState As Object)
            ' The callback is shared by every GetFacturasApiEcommerceAsync call made on this proxy
            ' instance.
            If (Me.GetFacturasApiEcommerceOperationCompleted Is Nothing) Then
                Me.GetFacturasApiEcommerceOperationCompleted = AddressOf Me.OnGetFacturasApiEcommerceOperationCompleted
            End If
            ' Boxes Sucursal again for the async request. The element name comes from the
            ' synchronous method's parameter name, so both must stay named alike.
            Me.InvokeAsync("GetFacturasApiEcommerce", New Object() {Sucursal}, Me.GetFacturasApiEcommerceOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFacturasApiEcommerceOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFacturasApiEcommerceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler receives the string result inside the event arguments instead of
                ' through a return value.
                RaiseEvent GetFacturasApiEcommerceCompleted(Me, New GetFacturasApiEcommerceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetPagosEsperaEcommerce", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPagosEsperaEcommerce(ByVal NumFactura As String) As System.Data.DataSet
            ' NumFactura is sent as given, and the reply is expected to be a DataSet. If the
            ' service returns an empty DataSet, the caller gets that empty set, not Nothing.
            Dim results() As Object = Me.Invoke("GetPagosEsperaEcommerce", New Object() {NumFactura})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetPagosEsperaEcommerceAsync(ByVal NumFactura As String)
            ' Forwards with Nothing as userState to the overload that does the work.
            Me.GetPagosEsperaEcommerceAsync(NumFactura, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetPagosEsperaEcommerceAsync(ByVal NumFactura As String, ByVal userState As Object)
            ' The delegate field is checked on every call, but it is assigned only the first time
            ' through.
            If (Me.GetPagosEsperaEcommerceOperationCompleted Is Nothing) Then
                Me.GetPagosEsperaEcommerceOperationCompleted = AddressOf Me.OnGetPagosEsperaEcommerceOperationCompleted
            End If
            ' The one-element array mirrors the synchronous request for the same operation.
            Me.InvokeAsync("GetPagosEsperaEcommerce", New Object() {NumFactura}, Me.GetPagosEsperaEcommerceOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPagosEsperaEcommerceOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPagosEsperaEcommerceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers get the DataSet wrapped in the event arguments, along with any error
                ' the exchange produced.
                RaiseEvent GetPagosEsperaEcommerceCompleted(Me, New GetPagosEsperaEcommerceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetViajesEcommerce", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetViajesEcommerce() As System.Data.DataSet
            ' Parameterless request. The zero-length array tells Invoke there are no parameter
            ' elements to serialize.
            Dim results() As Object = Me.Invoke("GetViajesEcommerce", New Object(-1) {})
            ' The reply must deserialize as a DataSet, or the cast throws.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetViajesEcommerceAsync()
            ' Passes Nothing as userState. With several overlapping calls, the handler cannot tell
            ' which one finished.
            Me.GetViajesEcommerceAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetViajesEcommerceAsync(ByVal userState As Object)
            ' Lazily binds the completion handler once per proxy instance.
            If (Me.GetViajesEcommerceOperationCompleted Is Nothing) Then
                Me.GetViajesEcommerceOperationCompleted = AddressOf Me.OnGetViajesEcommerceOperationCompleted
            End If
            ' The empty array must match the empty parameter list of GetViajesEcommerce.
            Me.InvokeAsync("GetViajesEcommerce", New Object(-1) {}, Me.GetViajesEcommerceOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetViajesEcommerceOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetViajesEcommerceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Completion data is forwarded as is, so an error surfaces only through the event
                ' arguments.
                RaiseEvent GetViajesEcommerceCompleted(Me, New GetViajesEcommerceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/MarcarViajeEntregadoEcommerce", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MarcarViajeEntregadoEcommerce(ByVal NumFactura As String, ByVal usuario As String) As String
            ' The two strings are mapped by position, NumFactura first and usuario second.
            ' Swapping them would still compile, because both are strings, but each value would be
            ' sent under the other's element name.
            Dim results() As Object = Me.Invoke("MarcarViajeEntregadoEcommerce", New Object() {NumFactura, usuario})
            ' The service's reply text is returned unparsed.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub MarcarViajeEntregadoEcommerceAsync(ByVal NumFactura As String, ByVal usuario As String)
            ' Forwards with Nothing as userState, keeping the same two-argument order.
            Me.MarcarViajeEntregadoEcommerceAsync(NumFactura, usuario, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub MarcarViajeEntregadoEcommerceAsync(ByVal NumFactura As String, ByVal usuario As String, ByVal userState As Object)
            ' The delegate is created on the first async call and reused afterwards.
            If (Me.MarcarViajeEntregadoEcommerceOperationCompleted Is Nothing) Then
                Me.MarcarViajeEntregadoEcommerceOperationCompleted = AddressOf Me.OnMarcarViajeEntregadoEcommerceOperationCompleted
            End If
            ' The argument order must match the synchronous method exactly, since both map onto
            ' its parameter names.
            Me.InvokeAsync("MarcarViajeEntregadoEcommerce", New Object() {NumFactura, usuario}, Me.MarcarViajeEntregadoEcommerceOperationCompleted, userState)
        End Sub
        
        Private Sub OnMarcarViajeEntregadoEcommerceOperationCompleted(ByVal arg As Object)
            If (Not (Me.MarcarViajeEntregadoEcommerceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Delivers the string reply, or the error, to whoever subscribed before the call
                ' was started.
                RaiseEvent MarcarViajeEntregadoEcommerceCompleted(Me, New MarcarViajeEntregadoEcommerceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateViajeEcommerce", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateViajeEcommerce(ByVal NumFactura As String, ByVal usuario As String, ByVal IdPedido As String) As String
            ' The three values are positional: NumFactura, usuario, IdPedido. For example, passing
            ' an order id first would send it as NumFactura without any compile-time warning,
            ' because all three are strings.
            Dim results() As Object = Me.Invoke("UpdateViajeEcommerce", New Object() {NumFactura, usuario, IdPedido})
            ' The reply is returned as the service's raw string.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateViajeEcommerceAsync(ByVal NumFactura As String, ByVal usuario As String, ByVal IdPedido As String)
            ' Forwards with Nothing as userState to the four-argument overload.
            Me.UpdateViajeEcommerceAsync(NumFactura, usuario, IdPedido, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateViajeEcommerceAsync(ByVal NumFactura As String, ByVal usuario As String, ByVal IdPedido As String, ByVal userState As Object)
            ' The same lazy single-delegate setup as the other operations.
            If (Me.UpdateViajeEcommerceOperationCompleted Is Nothing) Then
                Me.UpdateViajeEcommerceOperationCompleted = AddressOf Me.OnUpdateViajeEcommerceOperationCompleted
            End If
            ' This array must keep the same three-value order as the synchronous call above.
            Me.InvokeAsync("UpdateViajeEcommerce", New Object() {NumFactura, usuario, IdPedido}, Me.UpdateViajeEcommerceOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateViajeEcommerceOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateViajeEcommerceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The reply reaches subscribers through the event arguments. Nothing is raised
                ' when no one listens.
                RaiseEvent UpdateViajeEcommerceCompleted(Me, New UpdateViajeEcommerceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ConfirmarFacturacionEcommerce", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConfirmarFacturacionEcommerce(ByVal NumFactura As String, ByVal usuario As String, ByVal IdPedido As String) As String
            ' Takes the same three string parameters in the same order as UpdateViajeEcommerce,
            ' but sends them to a different operation name. A caller switching between the two
            ' must change only the method, not the argument order.
            Dim results() As Object = Me.Invoke("ConfirmarFacturacionEcommerce", New Object() {NumFactura, usuario, IdPedido})
            ' The result string from the service is returned without interpretation.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConfirmarFacturacionEcommerceAsync(ByVal NumFactura As String, ByVal usuario As String, ByVal IdPedido As String)
            ' Supplies Nothing for userState.
            Me.ConfirmarFacturacionEcommerceAsync(NumFactura, usuario, IdPedido, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConfirmarFacturacionEcommerceAsync(ByVal NumFactura As String, ByVal usuario As String, ByVal IdPedido As String, ByVal userState As Object)
            ' Assigns the completion callback only once per proxy instance.
            If (Me.ConfirmarFacturacionEcommerceOperationCompleted Is Nothing) Then
                Me.ConfirmarFacturacionEcommerceOperationCompleted = AddressOf Me.OnConfirmarFacturacionEcommerceOperationCompleted
            End If
            ' The operation name string must match the synchronous method's name, because
            ' InvokeAsync resolves the SOAP metadata through it.
            Me.InvokeAsync("ConfirmarFacturacionEcommerce", New Object() {NumFactura, usuario, IdPedido}, Me.ConfirmarFacturacionEcommerceOperationCompleted, userState)
        End Sub
        
        Private Sub OnConfirmarFacturacionEcommerceOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConfirmarFacturacionEcommerceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, error and cancellation flag travel together to the event subscriber.
                RaiseEvent ConfirmarFacturacionEcommerceCompleted(Me, New ConfirmarFacturacionEcommerceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetFacturasApiODOO", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFacturasApiODOO(ByVal id As String) As String
            ' The single id string is sent unchanged, and the reply is returned as a string.
            Dim results() As Object = Me.Invoke("GetFacturasApiODOO", New Object() {id})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetFacturasApiODOOAsync(ByVal id As String)
            ' Forwards with a Nothing state object.
            Me.GetFacturasApiODOOAsync(id, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetFacturasApiODOOAsync(ByVal id As String, ByVal userState As Object)
            ' The handler delegate is created lazily and then kept.
            If (Me.GetFacturasApiODOOOperationCompleted Is Nothing) Then
                Me.GetFacturasApiODOOOperationCompleted = AddressOf Me.OnGetFacturasApiODOOOperationCompleted
            End If
            ' Uses a one-element array, as the synchronous request does.
            Me.InvokeAsync("GetFacturasApiODOO", New Object() {id}, Me.GetFacturasApiODOOOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFacturasApiODOOOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFacturasApiODOOCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised only when a handler is attached. Otherwise the reply is lost.
                RaiseEvent GetFacturasApiODOOCompleted(Me, New GetFacturasApiODOOCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/DeleteFacturasEnEsperaOddo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteFacturasEnEsperaOddo(ByVal CodCaja As String, ByVal Rif As String, ByVal CodApertura As String, ByVal Almacen As String) As String
            ' The four strings go out in this order: CodCaja, Rif, CodApertura, Almacen. All share
            ' the String type, so a misordered call compiles but sends each value under the wrong
            ' element.
            Dim results() As Object = Me.Invoke("DeleteFacturasEnEsperaOddo", New Object() {CodCaja, Rif, CodApertura, Almacen})
            ' Whatever text the service returns about the deletion is passed back unchanged.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DeleteFacturasEnEsperaOddoAsync(ByVal CodCaja As String, ByVal Rif As String, ByVal CodApertura As String, ByVal Almacen As String)
            ' Forwards with Nothing for userState, keeping the four-value order.
            Me.DeleteFacturasEnEsperaOddoAsync(CodCaja, Rif, CodApertura, Almacen, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DeleteFacturasEnEsperaOddoAsync(ByVal CodCaja As String, ByVal Rif As String, ByVal CodApertura As String, ByVal Almacen As String, ByVal userState As Object)
            ' The callback field is filled on first use only.
            If (Me.DeleteFacturasEnEsperaOddoOperationCompleted Is Nothing) Then
                Me.DeleteFacturasEnEsperaOddoOperationCompleted = AddressOf Me.OnDeleteFacturasEnEsperaOddoOperationCompleted
            End If
            ' The four-element array must mirror the synchronous version element for element.
            Me.InvokeAsync("DeleteFacturasEnEsperaOddo", New Object() {CodCaja, Rif, CodApertura, Almacen}, Me.DeleteFacturasEnEsperaOddoOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteFacturasEnEsperaOddoOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteFacturasEnEsperaOddoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A fault from the service arrives here as the Error value of the event arguments,
                ' not as an exception.
                RaiseEvent DeleteFacturasEnEsperaOddoCompleted(Me, New DeleteFacturasEnEsperaOddoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/EnviarFacturaApiODOO", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnviarFacturaApiODOO(ByVal NumFactura As String, ByVal odoo_id As String, ByVal NumTicketFiscal As String, ByVal NroMaquinaFiscal As String) As String
            ' Sends NumFactura, odoo_id, NumTicketFiscal and NroMaquinaFiscal by position. All
            ' four are strings, so their order is the only thing tying each value to its element.
            Dim results() As Object = Me.Invoke("EnviarFacturaApiODOO", New Object() {NumFactura, odoo_id, NumTicketFiscal, NroMaquinaFiscal})
            ' The reply text is returned as is.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EnviarFacturaApiODOOAsync(ByVal NumFactura As String, ByVal odoo_id As String, ByVal NumTicketFiscal As String, ByVal NroMaquinaFiscal As String)
            ' Passes Nothing as userState to the full overload.
            Me.EnviarFacturaApiODOOAsync(NumFactura, odoo_id, NumTicketFiscal, NroMaquinaFiscal, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EnviarFacturaApiODOOAsync(ByVal NumFactura As String, ByVal odoo_id As String, ByVal NumTicketFiscal As String, ByVal NroMaquinaFiscal As String, ByVal userState As Object)
            ' Binds the completion handler once and reuses it for later calls.
            If (Me.EnviarFacturaApiODOOOperationCompleted Is Nothing) Then
                Me.EnviarFacturaApiODOOOperationCompleted = AddressOf Me.OnEnviarFacturaApiODOOOperationCompleted
            End If
            ' The argument order must match the synchronous EnviarFacturaApiODOO parameters.
            Me.InvokeAsync("EnviarFacturaApiODOO", New Object() {NumFactura, odoo_id, NumTicketFiscal, NroMaquinaFiscal}, Me.EnviarFacturaApiODOOOperationCompleted, userState)
        End Sub
        
        Private Sub OnEnviarFacturaApiODOOOperationCompleted(ByVal arg As Object)
            If (Not (Me.EnviarFacturaApiODOOCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the library's completion data to subscribers, including cancellation.
                RaiseEvent EnviarFacturaApiODOOCompleted(Me, New EnviarFacturaApiODOOCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetMenuSubcategorias", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMenuSubcategorias(ByVal Id As String, ByVal CategoriaId As String) As System.Data.DataSet
            ' Id and CategoriaId go out by position, and the reply is cast to a DataSet.
            Dim results() As Object = Me.Invoke("GetMenuSubcategorias", New Object() {Id, CategoriaId})
            ' A reply that does not deserialize as a DataSet raises InvalidCastException here.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetMenuSubcategoriasAsync(ByVal Id As String, ByVal CategoriaId As String)
            ' Forwards with Nothing as userState.
            Me.GetMenuSubcategoriasAsync(Id, CategoriaId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetMenuSubcategoriasAsync(ByVal Id As String, ByVal CategoriaId As String, ByVal userState As Object)
            ' The delegate is created lazily, exactly as for every other operation in the class.
            If (Me.GetMenuSubcategoriasOperationCompleted Is Nothing) Then
                Me.GetMenuSubcategoriasOperationCompleted = AddressOf Me.OnGetMenuSubcategoriasOperationCompleted
            End If
            ' The two values keep the same order as the synchronous request.
            Me.InvokeAsync("GetMenuSubcategorias", New Object() {Id, CategoriaId}, Me.GetMenuSubcategoriasOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMenuSubcategoriasOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetMenuSubcategoriasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers receive the DataSet inside the event arguments, along with any error
                ' and the caller's userState.
                RaiseEvent GetMenuSubcategoriasCompleted(Me, New GetMenuSubcategoriasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
    End Class
    
End Namespace
