' Calls a remote SOAP service over HTTP to fetch lists of reasons, an XML image lookup and a
' merchant account search, and to create and delete audit records. Every operation comes in three
' shapes: a blocking function, a pair of Async overloads, and a private completion callback that
' turns the library's result into a typed event. Arguments travel as an object array, in declared
' order, into Invoke or InvokeAsync, which serialize a document-literal wrapped request carrying
' the AutorizationTokenValue SOAP header; element 0 of the reply is then cast to the return type.
' Each operation keeps a lazily created callback delegate, and the async call's result is
' discarded unless a handler is attached to the operation's Completed event.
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
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.front-services.example/GetImagenXML", RequestNamespace:="http://www.front-services.example/", ResponseNamespace:="http://www.front-services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetImagenXML(ByVal FileName As String) As String
            ' Blocks the calling thread until the reply arrives. The string must equal this
            ' function's name, because the protocol finds the SoapDocumentMethod and SoapHeader
            ' metadata by that name. The header value is read from the AutorizationTokenValue
            ' member at the time of the call. A SOAP fault from the server surfaces here as a
            ' thrown SoapException rather than as a return value.
            Dim results() As Object = Me.Invoke("GetImagenXML", New Object() {FileName})
            ' Invoke returns the reply's output values in order, and a wrapped operation with a
            ' single return value puts it at index 0. A nil result yields Nothing, so callers must
            ' handle a Nothing string. A value of any other type would throw InvalidCastException
            ' here.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetImagenXMLAsync(ByVal FileName As String)
            ' Passing Nothing as userState still starts the call and still raises
            ' GetImagenXMLCompleted, with UserState set to Nothing. A caller running several such
            ' calls at once therefore cannot tell the replies apart.
            Me.GetImagenXMLAsync(FileName, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetImagenXMLAsync(ByVal FileName As String, ByVal userState As Object)
            ' The delegate is created only on the first async call and is cached in the field, so
            ' later calls reuse the same instance. Every operation below follows the same pattern.
            If (Me.GetImagenXMLOperationCompleted Is Nothing) Then
                Me.GetImagenXMLOperationCompleted = AddressOf Me.OnGetImagenXMLOperationCompleted
            End If
            ' Returns at once; the reply, an error or a cancellation is passed later to the cached
            ' callback. The name given is the synchronous method's, so the async path uses the
            ' same SOAP action, namespaces and header as GetImagenXML. userState comes back
            ' unchanged in the event and is also the key a caller can pass to CancelAsync to stop
            ' this call.
            Me.InvokeAsync("GetImagenXML", New Object() {FileName}, Me.GetImagenXMLOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when InvokeAsync finishes and turns the library's generic completion data into this
        ''' operation's own event argument type.
        ''' </summary>
        Private Sub OnGetImagenXMLOperationCompleted(ByVal arg As Object)
            ' GetImagenXMLCompletedEvent is the backing field that Visual Basic generates for the
            ' GetImagenXMLCompleted event. It is Nothing while no handler is attached, and in that
            ' case both the result and any error are silently dropped.
            If (Not (Me.GetImagenXMLCompletedEvent) Is Nothing) Then
                ' The object passed to this callback is the InvokeCompletedEventArgs built by
                ' InvokeAsync, so the cast holds for calls started through GetImagenXMLAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error and Cancelled are passed through as they are. A failure is not
                ' thrown here but carried in Error, so a handler must check Error and Cancelled
                ' before reading the result.
                RaiseEvent GetImagenXMLCompleted(Me, New GetImagenXMLCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.front-services.example/GetMotivosCambioPrecioActivos", RequestNamespace:="http://www.front-services.example/", ResponseNamespace:="http://www.front-services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMotivosCambioPrecioActivos() As System.Data.DataSet
            ' New Object(-1) {} is a zero-length array, since -1 is its upper bound. It matches an
            ' operation with no parameters, so the request's wrapper element has no children.
            Dim results() As Object = Me.Invoke("GetMotivosCambioPrecioActivos", New Object(-1) {})
            ' The XML serializer rebuilds the reply's DataSet, schema and rows included, before
            ' this cast. A nil result gives Nothing, so callers should test for it before reading
            ' Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetMotivosCambioPrecioActivosAsync()
            ' This overload carries no state; it forwards Nothing, so the event's UserState will
            ' be Nothing.
            Me.GetMotivosCambioPrecioActivosAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetMotivosCambioPrecioActivosAsync(ByVal userState As Object)
            If (Me.GetMotivosCambioPrecioActivosOperationCompleted Is Nothing) Then
                Me.GetMotivosCambioPrecioActivosOperationCompleted = AddressOf Me.OnGetMotivosCambioPrecioActivosOperationCompleted
            End If
            ' Uses the same empty argument array as the blocking call. The two must stay the same
            ' length, because the serializer pairs array elements with the declared parameters by
            ' position.
            Me.InvokeAsync("GetMotivosCambioPrecioActivos", New Object(-1) {}, Me.GetMotivosCambioPrecioActivosOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMotivosCambioPrecioActivosOperationCompleted(ByVal arg As Object)
            ' If no handler is attached to GetMotivosCambioPrecioActivosCompleted, the DataSet, or
            ' the error that replaced it, is discarded.
            If (Not (Me.GetMotivosCambioPrecioActivosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMotivosCambioPrecioActivosCompleted(Me, New GetMotivosCambioPrecioActivosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.front-services.example/GetMotivosDescuentosActivos", RequestNamespace:="http://www.front-services.example/", ResponseNamespace:="http://www.front-services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMotivosDescuentosActivos() As System.Data.DataSet
            ' Has the same zero-argument shape as GetMotivosCambioPrecioActivos and differs only
            ' in the operation name and SOAP action.
            Dim results() As Object = Me.Invoke("GetMotivosDescuentosActivos", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetMotivosDescuentosActivosAsync()
            Me.GetMotivosDescuentosActivosAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetMotivosDescuentosActivosAsync(ByVal userState As Object)
            ' As with the other operations, the callback delegate is built on the first async call
            ' and then reused.
            If (Me.GetMotivosDescuentosActivosOperationCompleted Is Nothing) Then
                Me.GetMotivosDescuentosActivosOperationCompleted = AddressOf Me.OnGetMotivosDescuentosActivosOperationCompleted
            End If
            Me.InvokeAsync("GetMotivosDescuentosActivos", New Object(-1) {}, Me.GetMotivosDescuentosActivosOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMotivosDescuentosActivosOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetMotivosDescuentosActivosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The completed event args wrap the raw Results array. The DataSet sits at index
                ' 0, exactly where the blocking call reads it.
                RaiseEvent GetMotivosDescuentosActivosCompleted(Me, New GetMotivosDescuentosActivosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.front-services.example/CreateAuditoria", RequestNamespace:="http://www.front-services.example/", ResponseNamespace:="http://www.front-services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateAuditoria(ByVal IdUsuario As String, ByVal Fecha As Date, ByVal Modulo As String, ByVal Accion As String, ByVal TipoAccion As String, ByVal AprobadoPor As String) As String
            ' The six values must appear in the order the parameters are declared, since the
            ' serializer maps element 0 to IdUsuario, element 1 to Fecha and so on. Swapping
            ' Modulo and Accion would still compile, because both are String, but each value would
            ' then be sent under the other's element. Fecha, a Date, is written as an XML
            ' dateTime.
            Dim results() As Object = Me.Invoke("CreateAuditoria", New Object() {IdUsuario, Fecha, Modulo, Accion, TipoAccion, AprobadoPor})
            ' The string the server returns is passed back as is; nothing here examines its
            ' content.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CreateAuditoriaAsync(ByVal IdUsuario As String, ByVal Fecha As Date, ByVal Modulo As String, ByVal Accion As String, ByVal TipoAccion As String, ByVal AprobadoPor As String)
            ' Forwards all six values unchanged and adds Nothing as userState.
            Me.CreateAuditoriaAsync(IdUsuario, Fecha, Modulo, Accion, TipoAccion, AprobadoPor, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CreateAuditoriaAsync(ByVal IdUsuario As String, ByVal Fecha As Date, ByVal Modulo As String, ByVal Accion As String, ByVal TipoAccion As String, ByVal AprobadoPor As String, ByVal userState As Object)
            If (Me.CreateAuditoriaOperationCompleted Is Nothing) Then
                Me.CreateAuditoriaOperationCompleted = AddressOf Me.OnCreateAuditoriaOperationCompleted
            End If
            ' This array duplicates the one in CreateAuditoria. It must be kept in step with it
            ' whenever a parameter is added, removed or reordered.
            Me.InvokeAsync("CreateAuditoria", New Object() {IdUsuario, Fecha, Modulo, Accion, TipoAccion, AprobadoPor}, Me.CreateAuditoriaOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateAuditoriaOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateAuditoriaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateAuditoriaCompleted(Me, New CreateAuditoriaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.front-services.example/CreateAuditoriaVentasFueraExistencia", RequestNamespace:="http://www.front-services.example/", ResponseNamespace:="http://www.front-services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateAuditoriaVentasFueraExistencia(ByVal IdUsuario As String, ByVal Sucursal As String, ByVal NroDocumento As String, ByVal CodBarra As String, ByVal Descripcion As String, ByVal Cantidad As Decimal, ByVal Existencia As Decimal, ByVal Fecha As Date, ByVal AprobadoPor As String, ByVal Modulo As String, ByVal CodArticulo As String) As String
            ' Sends eleven values in declared order. Cantidad and Existencia are Decimal and Fecha
            ' is eighth, placed between Existencia and AprobadoPor. Because this order differs
            ' from CreateAuditoria's, the array must not be copied from there.
            Dim results() As Object = Me.Invoke("CreateAuditoriaVentasFueraExistencia", New Object() {IdUsuario, Sucursal, NroDocumento, CodBarra, Descripcion, Cantidad, Existencia, Fecha, AprobadoPor, Modulo, CodArticulo})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CreateAuditoriaVentasFueraExistenciaAsync(ByVal IdUsuario As String, ByVal Sucursal As String, ByVal NroDocumento As String, ByVal CodBarra As String, ByVal Descripcion As String, ByVal Cantidad As Decimal, ByVal Existencia As Decimal, ByVal Fecha As Date, ByVal AprobadoPor As String, ByVal Modulo As String, ByVal CodArticulo As String)
            Me.CreateAuditoriaVentasFueraExistenciaAsync(IdUsuario, Sucursal, NroDocumento, CodBarra, Descripcion, Cantidad, Existencia, Fecha, AprobadoPor, Modulo, CodArticulo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CreateAuditoriaVentasFueraExistenciaAsync(ByVal IdUsuario As String, ByVal Sucursal As String, ByVal NroDocumento As String, ByVal CodBarra As String, ByVal Descripcion As String, ByVal Cantidad As Decimal, ByVal Existencia As Decimal, ByVal Fecha As Date, ByVal AprobadoPor As String, ByVal Modulo As String, ByVal CodArticulo As String, ByVal userState As Object)
            ' The callback is built once per proxy instance and reused on later calls.
            If (Me.CreateAuditoriaVentasFueraExistenciaOperationCompleted Is Nothing) Then
                Me.CreateAuditoriaVentasFueraExistenciaOperationCompleted = AddressOf Me.OnCreateAuditoriaVentasFueraExistenciaOperationCompleted
            End If
            ' Uses the same eleven-element array as the blocking call, with userState kept outside
            ' it. Adding userState to the array would make twelve elements and break the pairing
            ' with the declared parameters.
            Me.InvokeAsync("CreateAuditoriaVentasFueraExistencia", New Object() {IdUsuario, Sucursal, NroDocumento, CodBarra, Descripcion, Cantidad, Existencia, Fecha, AprobadoPor, Modulo, CodArticulo}, Me.CreateAuditoriaVentasFueraExistenciaOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateAuditoriaVentasFueraExistenciaOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateAuditoriaVentasFueraExistenciaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler receives the server's string result through the event args, or the
                ' error that stopped the call.
                RaiseEvent CreateAuditoriaVentasFueraExistenciaCompleted(Me, New CreateAuditoriaVentasFueraExistenciaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.front-services.example/DeleteAuditoriaVentasExis", RequestNamespace:="http://www.front-services.example/", ResponseNamespace:="http://www.front-services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteAuditoriaVentasExis(ByVal IdUsuario As String, ByVal NroDocumento As String) As String
            ' Takes two string arguments, IdUsuario first and NroDocumento second. Both are
            ' String, so swapping them compiles yet sends each value under the other's element
            ' name.
            Dim results() As Object = Me.Invoke("DeleteAuditoriaVentasExis", New Object() {IdUsuario, NroDocumento})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DeleteAuditoriaVentasExisAsync(ByVal IdUsuario As String, ByVal NroDocumento As String)
            Me.DeleteAuditoriaVentasExisAsync(IdUsuario, NroDocumento, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DeleteAuditoriaVentasExisAsync(ByVal IdUsuario As String, ByVal NroDocumento As String, ByVal userState As Object)
            If (Me.DeleteAuditoriaVentasExisOperationCompleted Is Nothing) Then
                Me.DeleteAuditoriaVentasExisOperationCompleted = AddressOf Me.OnDeleteAuditoriaVentasExisOperationCompleted
            End If
            ' The two-element array must match DeleteAuditoriaVentasExis exactly, in count and in
            ' order.
            Me.InvokeAsync("DeleteAuditoriaVentasExis", New Object() {IdUsuario, NroDocumento}, Me.DeleteAuditoriaVentasExisOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteAuditoriaVentasExisOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteAuditoriaVentasExisCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Does nothing unless DeleteAuditoriaVentasExisCompleted has a handler, so a
                ' failed delete made through the async path goes unreported when none is attached.
                RaiseEvent DeleteAuditoriaVentasExisCompleted(Me, New DeleteAuditoriaVentasExisCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.front-services.example/CreateAuditoriaCalificacionAutopago", RequestNamespace:="http://www.front-services.example/", ResponseNamespace:="http://www.front-services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateAuditoriaCalificacionAutopago(ByVal IdUsuario As String, ByVal Fecha As Date, ByVal Modulo As String, ByVal Valor As String, ByVal Cedula As String, ByVal Cliente As String) As String
            ' Fecha is second here, as in CreateAuditoria, followed by Modulo, Valor, Cedula and
            ' Cliente. Valor is a String, so any number must be formatted by the caller before the
            ' call.
            Dim results() As Object = Me.Invoke("CreateAuditoriaCalificacionAutopago", New Object() {IdUsuario, Fecha, Modulo, Valor, Cedula, Cliente})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CreateAuditoriaCalificacionAutopagoAsync(ByVal IdUsuario As String, ByVal Fecha As Date, ByVal Modulo As String, ByVal Valor As String, ByVal Cedula As String, ByVal Cliente As String)
            Me.CreateAuditoriaCalificacionAutopagoAsync(IdUsuario, Fecha, Modulo, Valor, Cedula, Cliente, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CreateAuditoriaCalificacionAutopagoAsync(ByVal IdUsuario As String, ByVal Fecha As Date, ByVal Modulo As String, ByVal Valor As String, ByVal Cedula As String, ByVal Cliente As String, ByVal userState As Object)
            If (Me.CreateAuditoriaCalificacionAutopagoOperationCompleted Is Nothing) Then
                Me.CreateAuditoriaCalificacionAutopagoOperationCompleted = AddressOf Me.OnCreateAuditoriaCalificacionAutopagoOperationCompleted
            End If
            ' Must list the same six values, in the same order, as
            ' CreateAuditoriaCalificacionAutopago.
            Me.InvokeAsync("CreateAuditoriaCalificacionAutopago", New Object() {IdUsuario, Fecha, Modulo, Valor, Cedula, Cliente}, Me.CreateAuditoriaCalificacionAutopagoOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateAuditoriaCalificacionAutopagoOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateAuditoriaCalificacionAutopagoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateAuditoriaCalificacionAutopagoCompleted(Me, New CreateAuditoriaCalificacionAutopagoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.front-services.example/CreateAuditoriaDetallada", RequestNamespace:="http://www.front-services.example/", ResponseNamespace:="http://www.front-services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateAuditoriaDetallada(ByVal IdUsuario As String, ByVal NombreEquipo As String, ByVal IPCliente As String, ByVal Modulo As String, ByVal Accion As String, ByVal TipoAccion As String, ByVal ValorAnterior As String, ByVal ValorNuevo As String, ByVal AprobadoPor As String, ByVal DetallesExtra As String) As String
            ' Sends ten string values with no Date among them, unlike CreateAuditoria. Because
            ' they all share one type, the compiler cannot catch a mismatch between this array and
            ' the parameter list, so ValorAnterior must stay before ValorNuevo.
            Dim results() As Object = Me.Invoke("CreateAuditoriaDetallada", New Object() {IdUsuario, NombreEquipo, IPCliente, Modulo, Accion, TipoAccion, ValorAnterior, ValorNuevo, AprobadoPor, DetallesExtra})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CreateAuditoriaDetalladaAsync(ByVal IdUsuario As String, ByVal NombreEquipo As String, ByVal IPCliente As String, ByVal Modulo As String, ByVal Accion As String, ByVal TipoAccion As String, ByVal ValorAnterior As String, ByVal ValorNuevo As String, ByVal AprobadoPor As String, ByVal DetallesExtra As String)
            ' Forwards the ten values and a Nothing userState to the overload below.
            Me.CreateAuditoriaDetalladaAsync(IdUsuario, NombreEquipo, IPCliente, Modulo, Accion, TipoAccion, ValorAnterior, ValorNuevo, AprobadoPor, DetallesExtra, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CreateAuditoriaDetalladaAsync(ByVal IdUsuario As String, ByVal NombreEquipo As String, ByVal IPCliente As String, ByVal Modulo As String, ByVal Accion As String, ByVal TipoAccion As String, ByVal ValorAnterior As String, ByVal ValorNuevo As String, ByVal AprobadoPor As String, ByVal DetallesExtra As String, ByVal userState As Object)
            If (Me.CreateAuditoriaDetalladaOperationCompleted Is Nothing) Then
                Me.CreateAuditoriaDetalladaOperationCompleted = AddressOf Me.OnCreateAuditoriaDetalladaOperationCompleted
            End If
            ' This array must stay in step with the one in CreateAuditoriaDetallada.
            Me.InvokeAsync("CreateAuditoriaDetallada", New Object() {IdUsuario, NombreEquipo, IPCliente, Modulo, Accion, TipoAccion, ValorAnterior, ValorNuevo, AprobadoPor, DetallesExtra}, Me.CreateAuditoriaDetalladaOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateAuditoriaDetalladaOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateAuditoriaDetalladaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler gets the server's string through the event args. If the call failed,
                ' the exception arrives in Error instead.
                RaiseEvent CreateAuditoriaDetalladaCompleted(Me, New CreateAuditoriaDetalladaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.front-services.example/GetBuscarCtaMerchant", RequestNamespace:="http://www.front-services.example/", ResponseNamespace:="http://www.front-services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetBuscarCtaMerchant(ByVal Codigo As String) As System.Data.DataSet
            ' The single Codigo string makes up the whole request body. The returned DataSet is
            ' cast like those of the other lookups and may be Nothing.
            Dim results() As Object = Me.Invoke("GetBuscarCtaMerchant", New Object() {Codigo})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetBuscarCtaMerchantAsync(ByVal Codigo As String)
            Me.GetBuscarCtaMerchantAsync(Codigo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetBuscarCtaMerchantAsync(ByVal Codigo As String, ByVal userState As Object)
            If (Me.GetBuscarCtaMerchantOperationCompleted Is Nothing) Then
                Me.GetBuscarCtaMerchantOperationCompleted = AddressOf Me.OnGetBuscarCtaMerchantOperationCompleted
            End If
            ' Uses the same one-element array as GetBuscarCtaMerchant and the same SOAP action and
            ' header.
            Me.InvokeAsync("GetBuscarCtaMerchant", New Object() {Codigo}, Me.GetBuscarCtaMerchantOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetBuscarCtaMerchantOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetBuscarCtaMerchantCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises GetBuscarCtaMerchantCompleted only when a handler exists. The DataSet, or
                ' the error that replaced it, travels inside the event args.
                RaiseEvent GetBuscarCtaMerchantCompleted(Me, New GetBuscarCtaMerchantCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
