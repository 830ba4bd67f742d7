' Wraps a SOAP web service behind typed Visual Basic calls, built on the framework's
' SoapHttpClientProtocol. Each operation has a blocking function that packs its arguments into an
' object array, sends them, and reads the reply from slot 0. Each also has a pair of Async subs
' that queue the same request and later route the reply through a private completion handler into
' a public Completed event. The async path keeps one callback field per operation, filled the
' first time it is needed and then reused. Every operation except GetToken carries the
' AutorizationTokenValue SOAP header, so that member must hold the intended value before those
' calls are made.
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
        ''' The header attribute names a member of this class, and the base class reads that member
        ''' at request time to build the SOAP header, so changing it between calls changes what
        ''' later calls send. The action and both namespaces must match the service description
        ''' exactly. In literal wrapped style the arguments become child elements of a wrapper
        ''' element named after the operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/NORVALOR_ARQUEOCAJA_TURNO_Update_X", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function NORVALOR_ARQUEOCAJA_TURNO_Update_X(ByVal CodCaja As String, ByVal CodApertura As String, ByVal NCorteX As String, ByVal NroTurno As Integer) As String
            ' Invoke looks up this operation's metadata by the string name, so the string must
            ' equal the method name. The array is matched to the declared parameters by position:
            ' swapping CodCaja and CodApertura would send each value under the other's element
            ' name. The call blocks until the reply arrives or Timeout elapses, and a SOAP fault
            ' surfaces as an exception rather than a return value.
            Dim results() As Object = Me.Invoke("NORVALOR_ARQUEOCAJA_TURNO_Update_X", New Object() {CodCaja, CodApertura, NCorteX, NroTurno})
            ' results(0) holds the deserialized return value. If the reply has no result element
            ' it is Nothing, and CType passes Nothing on to the caller.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so the Completed event receives no caller token to tell
        ''' this request apart from others started the same way.
        ''' </summary>
        Public Overloads Sub NORVALOR_ARQUEOCAJA_TURNO_Update_XAsync(ByVal CodCaja As String, ByVal CodApertura As String, ByVal NCorteX As String, ByVal NroTurno As Integer)
            Me.NORVALOR_ARQUEOCAJA_TURNO_Update_XAsync(CodCaja, CodApertura, NCorteX, NroTurno, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState travels with the request and comes back unchanged in the event args. The base
        ''' class also uses it to track pending calls, so a state object that is still pending on
        ''' another call is refused.
        ''' </summary>
        Public Overloads Sub NORVALOR_ARQUEOCAJA_TURNO_Update_XAsync(ByVal CodCaja As String, ByVal CodApertura As String, ByVal NCorteX As String, ByVal NroTurno As Integer, ByVal userState As Object)
            ' The completion delegate is created only on the first async call and cached in this
            ' field, so later calls reuse the same delegate instance.
            If (Me.NORVALOR_ARQUEOCAJA_TURNO_Update_XOperationCompleted Is Nothing) Then
                Me.NORVALOR_ARQUEOCAJA_TURNO_Update_XOperationCompleted = AddressOf Me.OnNORVALOR_ARQUEOCAJA_TURNO_Update_XOperationCompleted
            End If
            ' InvokeAsync returns at once, and its argument order must match the blocking version.
            ' When the reply or an error arrives, the cached delegate receives an
            ' InvokeCompletedEventArgs, posted through the synchronization context that was
            ' current when this sub ran. A caller on a UI thread therefore gets the event on that
            ' thread.
            Me.InvokeAsync("NORVALOR_ARQUEOCAJA_TURNO_Update_X", New Object() {CodCaja, CodApertura, NCorteX, NroTurno}, Me.NORVALOR_ARQUEOCAJA_TURNO_Update_XOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Bridges the untyped callback to the typed event. arg is the InvokeCompletedEventArgs
        ''' posted by InvokeAsync, and its Results, Error, Cancelled and UserState are carried into
        ''' the operation-specific args class.
        ''' </summary>
        Private Sub OnNORVALOR_ARQUEOCAJA_TURNO_Update_XOperationCompleted(ByVal arg As Object)
            ' The CompletedEvent field is the hidden delegate behind the event. When no handler is
            ' attached, the reply, including any Error, is discarded without notice.
            If (Not (Me.NORVALOR_ARQUEOCAJA_TURNO_Update_XCompletedEvent) Is Nothing) Then
                ' On a failure or cancellation, Error or Cancelled carries the outcome and Results
                ' may hold no usable value, so handlers should check those two first.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is passed along rather than results(0); picking out the
                ' return value is left to the args class.
                RaiseEvent NORVALOR_ARQUEOCAJA_TURNO_Update_XCompleted(Me, New NORVALOR_ARQUEOCAJA_TURNO_Update_XCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No header attribute is applied here, so this request goes out without the
        ''' AutorizationTokenValue header, unlike every other operation in this class.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetToken", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetToken(ByVal Pass As String) As String
            ' Pass is sent as the only child of the wrapper element. The call blocks like the
            ' others and stores nothing on the proxy.
            Dim results() As Object = Me.Invoke("GetToken", New Object() {Pass})
            ' The string goes straight back to the caller. Nothing here assigns it to
            ' AutorizationTokenValue, so any header the later calls need must be set separately.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, the same as the other short overloads.
        ''' </summary>
        Public Overloads Sub GetTokenAsync(ByVal Pass As String)
            Me.GetTokenAsync(Pass, Nothing)
        End Sub
        
        Public Overloads Sub GetTokenAsync(ByVal Pass As String, ByVal userState As Object)
            ' Each operation has its own cached delegate field, so a GetToken completion never
            ' passes through another operation's handler.
            If (Me.GetTokenOperationCompleted Is Nothing) Then
                Me.GetTokenOperationCompleted = AddressOf Me.OnGetTokenOperationCompleted
            End If
            ' The same one-element array as the blocking call, queued instead of awaited.
            Me.InvokeAsync("GetToken", New Object() {Pass}, Me.GetTokenOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTokenOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the token reply or its error is silently lost.
            If (Not (Me.GetTokenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState is handed back so a caller that started several token requests can
                ' match each reply to its request.
                RaiseEvent GetTokenCompleted(Me, New GetTokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The reply is deserialized into a DataSet carrying whatever schema and rows the service
        ''' returned for this code.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetClienteEstructura", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetClienteEstructura(ByVal CodCliente As String) As System.Data.DataSet
            ' CodCliente is sent without any check here, so an empty or Nothing code reaches the
            ' service unchanged and validation is left to it.
            Dim results() As Object = Me.Invoke("GetClienteEstructura", New Object() {CodCliente})
            ' An absent result yields Nothing rather than an empty DataSet, so callers must test
            ' the value before reading Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Short form without a state token.
        ''' </summary>
        Public Overloads Sub GetClienteEstructuraAsync(ByVal CodCliente As String)
            Me.GetClienteEstructuraAsync(CodCliente, Nothing)
        End Sub
        
        ''' <summary>
        ''' Its cached delegate is separate from GetClienteEstructura's even though both take a
        ''' single CodCliente argument.
        ''' </summary>
        Public Overloads Sub GetClienteEstructuraAsync(ByVal CodCliente As String, ByVal userState As Object)
            If (Me.GetClienteEstructuraOperationCompleted Is Nothing) Then
                Me.GetClienteEstructuraOperationCompleted = AddressOf Me.OnGetClienteEstructuraOperationCompleted
            End If
            ' The argument goes in the same single slot as in the blocking call.
            Me.InvokeAsync("GetClienteEstructura", New Object() {CodCliente}, Me.GetClienteEstructuraOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Same bridging as the other handlers, specialised to the address lookup args class.
        ''' </summary>
        Private Sub OnGetClienteEstructuraOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetClienteEstructuraCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetClienteEstructuraCompleted(Me, New GetClienteEstructuraCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Another single-code lookup that returns a DataSet. The argument element is named
        ''' CodCliente, as in GetClienteEstructura.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetDireccionesClienteByCodCliente", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDireccionesClienteByCodCliente(ByVal CodCliente As String) As System.Data.DataSet
            ' Blocks until the service answers with the DataSet or a fault.
            Dim results() As Object = Me.Invoke("GetDireccionesClienteByCodCliente", New Object() {CodCliente})
            ' Nothing comes back when the result element is missing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passes no state token.
        ''' </summary>
        Public Overloads Sub GetDireccionesClienteByCodClienteAsync(ByVal CodCliente As String)
            Me.GetDireccionesClienteByCodClienteAsync(CodCliente, Nothing)
        End Sub
        
        Public Overloads Sub GetDireccionesClienteByCodClienteAsync(ByVal CodCliente As String, ByVal userState As Object)
            ' The delegate is filled lazily, once per proxy instance.
            If (Me.GetDireccionesClienteByCodClienteOperationCompleted Is Nothing) Then
                Me.GetDireccionesClienteByCodClienteOperationCompleted = AddressOf Me.OnGetDireccionesClienteByCodClienteOperationCompleted
            End If
            Me.InvokeAsync("GetDireccionesClienteByCodCliente", New Object() {CodCliente}, Me.GetDireccionesClienteByCodClienteOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDireccionesClienteByCodClienteOperationCompleted(ByVal arg As Object)
            ' The reply is dropped when no handler is attached.
            If (Not (Me.GetDireccionesClienteByCodClienteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDireccionesClienteByCodClienteCompleted(Me, New GetDireccionesClienteByCodClienteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends an entire DataSet as the argument. The serializer writes its schema and rows into
        ''' the request, so a large DataSet produces a large message and a longer block in Invoke.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateUpdateCliente", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateUpdateCliente(ByVal DatosCliente As System.Data.DataSet) As String
            ' The DataSet is the only element of the argument array.
            Dim results() As Object = Me.Invoke("CreateUpdateCliente", New Object() {DatosCliente})
            ' The service answers with a string rather than the updated data. Any row changes it
            ' made are not reflected back into DatosCliente.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CreateUpdateClienteAsync(ByVal DatosCliente As System.Data.DataSet)
            ' Short form with no state token. Concurrent saves started this way cannot be told
            ' apart in the event.
            Me.CreateUpdateClienteAsync(DatosCliente, Nothing)
        End Sub
        
        Public Overloads Sub CreateUpdateClienteAsync(ByVal DatosCliente As System.Data.DataSet, ByVal userState As Object)
            If (Me.CreateUpdateClienteOperationCompleted Is Nothing) Then
                Me.CreateUpdateClienteOperationCompleted = AddressOf Me.OnCreateUpdateClienteOperationCompleted
            End If
            ' The async request carries the same DataSet argument as the blocking form.
            Me.InvokeAsync("CreateUpdateCliente", New Object() {DatosCliente}, Me.CreateUpdateClienteOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateUpdateClienteOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateUpdateClienteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The string result reaches handlers through the args class built from Results.
                RaiseEvent CreateUpdateClienteCompleted(Me, New CreateUpdateClienteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Looks up by the Rif string, sent as a single element named Rif.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetClienteSelectRif", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetClienteSelectRif(ByVal Rif As String) As System.Data.DataSet
            ' The value is sent exactly as given. Any formatting or padding of Rif is up to the
            ' caller.
            Dim results() As Object = Me.Invoke("GetClienteSelectRif", New Object() {Rif})
            ' Yields Nothing when the reply lacks a result.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetClienteSelectRifAsync(ByVal Rif As String)
            ' Delegates to the overload with a Nothing state.
            Me.GetClienteSelectRifAsync(Rif, Nothing)
        End Sub
        
        Public Overloads Sub GetClienteSelectRifAsync(ByVal Rif As String, ByVal userState As Object)
            ' One delegate per proxy for this operation, created on first use.
            If (Me.GetClienteSelectRifOperationCompleted Is Nothing) Then
                Me.GetClienteSelectRifOperationCompleted = AddressOf Me.OnGetClienteSelectRifOperationCompleted
            End If
            Me.InvokeAsync("GetClienteSelectRif", New Object() {Rif}, Me.GetClienteSelectRifOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetClienteSelectRifOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetClienteSelectRifCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the outcome to the typed event.
                RaiseEvent GetClienteSelectRifCompleted(Me, New GetClienteSelectRifCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The single value is sent under the element name Cedula, whatever the operation name
        ''' suggests. The service receives the argument exactly as the caller passes it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetDatosCreditoByCodCliente", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDatosCreditoByCodCliente(ByVal Cedula As String) As System.Data.DataSet
            ' The Cedula parameter fills the only slot in the array.
            Dim results() As Object = Me.Invoke("GetDatosCreditoByCodCliente", New Object() {Cedula})
            ' The result is a DataSet, or Nothing if absent.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetDatosCreditoByCodClienteAsync(ByVal Cedula As String)
            ' Starts the request with no state token.
            Me.GetDatosCreditoByCodClienteAsync(Cedula, Nothing)
        End Sub
        
        Public Overloads Sub GetDatosCreditoByCodClienteAsync(ByVal Cedula As String, ByVal userState As Object)
            ' Cached separately from the other lookups, so completions never cross over.
            If (Me.GetDatosCreditoByCodClienteOperationCompleted Is Nothing) Then
                Me.GetDatosCreditoByCodClienteOperationCompleted = AddressOf Me.OnGetDatosCreditoByCodClienteOperationCompleted
            End If
            Me.InvokeAsync("GetDatosCreditoByCodCliente", New Object() {Cedula}, Me.GetDatosCreditoByCodClienteOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDatosCreditoByCodClienteOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDatosCreditoByCodClienteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied across.
                RaiseEvent GetDatosCreditoByCodClienteCompleted(Me, New GetDatosCreditoByCodClienteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no arguments, so the request is just the empty wrapper element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetClienteSelectAll", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetClienteSelectAll() As System.Data.DataSet
            ' New Object(-1) {} is a zero-length array in Visual Basic, because the upper bound is
            ' -1. It matches the empty parameter list.
            Dim results() As Object = Me.Invoke("GetClienteSelectAll", New Object(-1) {})
            ' Returns the whole result as one DataSet, so the reply size grows with the amount of
            ' data the service returns.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetClienteSelectAllAsync()
            Me.GetClienteSelectAllAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetClienteSelectAllAsync(ByVal userState As Object)
            If (Me.GetClienteSelectAllOperationCompleted Is Nothing) Then
                Me.GetClienteSelectAllOperationCompleted = AddressOf Me.OnGetClienteSelectAllOperationCompleted
            End If
            ' The same empty array is used for the queued request.
            Me.InvokeAsync("GetClienteSelectAll", New Object(-1) {}, Me.GetClienteSelectAllOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetClienteSelectAllOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetClienteSelectAllCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised only when a handler is attached.
                RaiseEvent GetClienteSelectAllCompleted(Me, New GetClienteSelectAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A paged query. The filter text, the page number and the page size are sent in that
        ''' order, for example {"ana", 3, 20} for page 3 of 20 rows.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetClientesPaginadosFront", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetClientesPaginadosFront(ByVal filtroTexto As String, ByVal paginaActual As Integer, ByVal tamanoPagina As Integer) As System.Data.DataSet
            ' No range check happens here, so a zero or negative paginaActual or tamanoPagina is
            ' sent unchanged and the service decides what it means.
            Dim results() As Object = Me.Invoke("GetClientesPaginadosFront", New Object() {filtroTexto, paginaActual, tamanoPagina})
            ' Nothing is returned when the result element is absent.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetClientesPaginadosFrontAsync(ByVal filtroTexto As String, ByVal paginaActual As Integer, ByVal tamanoPagina As Integer)
            ' Convenience form that adds a Nothing state.
            Me.GetClientesPaginadosFrontAsync(filtroTexto, paginaActual, tamanoPagina, Nothing)
        End Sub
        
        Public Overloads Sub GetClientesPaginadosFrontAsync(ByVal filtroTexto As String, ByVal paginaActual As Integer, ByVal tamanoPagina As Integer, ByVal userState As Object)
            If (Me.GetClientesPaginadosFrontOperationCompleted Is Nothing) Then
                Me.GetClientesPaginadosFrontOperationCompleted = AddressOf Me.OnGetClientesPaginadosFrontOperationCompleted
            End If
            ' The order is filter, page, size, the same as the blocking call.
            Me.InvokeAsync("GetClientesPaginadosFront", New Object() {filtroTexto, paginaActual, tamanoPagina}, Me.GetClientesPaginadosFrontOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetClientesPaginadosFrontOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetClientesPaginadosFrontCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetClientesPaginadosFrontCompleted(Me, New GetClientesPaginadosFrontCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A parameterless lookup, built like GetClienteSelectAll.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTipoClienteAll", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTipoClienteAll() As System.Data.DataSet
            ' An empty argument array again.
            Dim results() As Object = Me.Invoke("GetTipoClienteAll", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetTipoClienteAllAsync()
            Me.GetTipoClienteAllAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetTipoClienteAllAsync(ByVal userState As Object)
            If (Me.GetTipoClienteAllOperationCompleted Is Nothing) Then
                Me.GetTipoClienteAllOperationCompleted = AddressOf Me.OnGetTipoClienteAllOperationCompleted
            End If
            ' Queued with the same empty array.
            Me.InvokeAsync("GetTipoClienteAll", New Object(-1) {}, Me.GetTipoClienteAllOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTipoClienteAllOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTipoClienteAllCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the outcome to subscribers.
                RaiseEvent GetTipoClienteAllCompleted(Me, New GetTipoClienteAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Another single CodCliente lookup that returns a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetDiferencialCambiarioCobradoAcumuladoByCliente", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDiferencialCambiarioCobradoAcumuladoByCliente(ByVal CodCliente As String) As System.Data.DataSet
            ' The code is sent as the only argument.
            Dim results() As Object = Me.Invoke("GetDiferencialCambiarioCobradoAcumuladoByCliente", New Object() {CodCliente})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetDiferencialCambiarioCobradoAcumuladoByClienteAsync(ByVal CodCliente As String)
            Me.GetDiferencialCambiarioCobradoAcumuladoByClienteAsync(CodCliente, Nothing)
        End Sub
        
        Public Overloads Sub GetDiferencialCambiarioCobradoAcumuladoByClienteAsync(ByVal CodCliente As String, ByVal userState As Object)
            If (Me.GetDiferencialCambiarioCobradoAcumuladoByClienteOperationCompleted Is Nothing) Then
                ' The delegate is cached on first use.
                Me.GetDiferencialCambiarioCobradoAcumuladoByClienteOperationCompleted = AddressOf Me.OnGetDiferencialCambiarioCobradoAcumuladoByClienteOperationCompleted
            End If
            Me.InvokeAsync("GetDiferencialCambiarioCobradoAcumuladoByCliente", New Object() {CodCliente}, Me.GetDiferencialCambiarioCobradoAcumuladoByClienteOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDiferencialCambiarioCobradoAcumuladoByClienteOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDiferencialCambiarioCobradoAcumuladoByClienteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the outcome in this operation's own args class.
                RaiseEvent GetDiferencialCambiarioCobradoAcumuladoByClienteCompleted(Me, New GetDiferencialCambiarioCobradoAcumuladoByClienteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Two strings in a fixed order, CodCaja then TipoDoc. Swapping the arguments at the call
        ''' site would send each value under the other's element name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetDocumentoFiscalReimpresion", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDocumentoFiscalReimpresion(ByVal CodCaja As String, ByVal TipoDoc As String) As System.Data.DataSet
            ' Array order follows the parameter list: box code first, document type second.
            Dim results() As Object = Me.Invoke("GetDocumentoFiscalReimpresion", New Object() {CodCaja, TipoDoc})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetDocumentoFiscalReimpresionAsync(ByVal CodCaja As String, ByVal TipoDoc As String)
            Me.GetDocumentoFiscalReimpresionAsync(CodCaja, TipoDoc, Nothing)
        End Sub
        
        Public Overloads Sub GetDocumentoFiscalReimpresionAsync(ByVal CodCaja As String, ByVal TipoDoc As String, ByVal userState As Object)
            If (Me.GetDocumentoFiscalReimpresionOperationCompleted Is Nothing) Then
                Me.GetDocumentoFiscalReimpresionOperationCompleted = AddressOf Me.OnGetDocumentoFiscalReimpresionOperationCompleted
            End If
            ' Queued with the same two-element order.
            Me.InvokeAsync("GetDocumentoFiscalReimpresion", New Object() {CodCaja, TipoDoc}, Me.GetDocumentoFiscalReimpresionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDocumentoFiscalReimpresionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDocumentoFiscalReimpresionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDocumentoFiscalReimpresionCompleted(Me, New GetDocumentoFiscalReimpresionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Both Date values are serialized as xs:dateTime with their time part. The Kind of each
        ''' value controls the offset that is written: Utc adds Z, Local adds the machine offset,
        ''' and Unspecified adds none.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetFacturasCopiarPorFecha", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFacturasCopiarPorFecha(ByVal FechaDesde As Date, ByVal FechaHasta As Date) As System.Data.DataSet
            ' FechaDesde comes before FechaHasta. Nothing here checks that the first date is not
            ' after the second.
            Dim results() As Object = Me.Invoke("GetFacturasCopiarPorFecha", New Object() {FechaDesde, FechaHasta})
            ' Yields a DataSet, or Nothing if no result element came back.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetFacturasCopiarPorFechaAsync(ByVal FechaDesde As Date, ByVal FechaHasta As Date)
            Me.GetFacturasCopiarPorFechaAsync(FechaDesde, FechaHasta, Nothing)
        End Sub
        
        Public Overloads Sub GetFacturasCopiarPorFechaAsync(ByVal FechaDesde As Date, ByVal FechaHasta As Date, ByVal userState As Object)
            If (Me.GetFacturasCopiarPorFechaOperationCompleted Is Nothing) Then
                Me.GetFacturasCopiarPorFechaOperationCompleted = AddressOf Me.OnGetFacturasCopiarPorFechaOperationCompleted
            End If
            ' The dates keep their Kind in the queued request too.
            Me.InvokeAsync("GetFacturasCopiarPorFecha", New Object() {FechaDesde, FechaHasta}, Me.GetFacturasCopiarPorFechaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFacturasCopiarPorFechaOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFacturasCopiarPorFechaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFacturasCopiarPorFechaCompleted(Me, New GetFacturasCopiarPorFechaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Three strings. Here the filter comes first and CodCaja second, unlike
        ''' GetDocumentoFiscalReimpresion, where CodCaja leads.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetDocumentoReimpresionBusqueda", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDocumentoReimpresionBusqueda(ByVal Filtro As String, ByVal CodCaja As String, ByVal TipoDoc As String) As System.Data.DataSet
            ' The positions are Filtro, CodCaja, TipoDoc, and each must stay in step with the
            ' parameter list.
            Dim results() As Object = Me.Invoke("GetDocumentoReimpresionBusqueda", New Object() {Filtro, CodCaja, TipoDoc})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetDocumentoReimpresionBusquedaAsync(ByVal Filtro As String, ByVal CodCaja As String, ByVal TipoDoc As String)
            Me.GetDocumentoReimpresionBusquedaAsync(Filtro, CodCaja, TipoDoc, Nothing)
        End Sub
        
        Public Overloads Sub GetDocumentoReimpresionBusquedaAsync(ByVal Filtro As String, ByVal CodCaja As String, ByVal TipoDoc As String, ByVal userState As Object)
            If (Me.GetDocumentoReimpresionBusquedaOperationCompleted Is Nothing) Then
                Me.GetDocumentoReimpresionBusquedaOperationCompleted = AddressOf Me.OnGetDocumentoReimpresionBusquedaOperationCompleted
            End If
            ' The same three-element order for the async request.
            Me.InvokeAsync("GetDocumentoReimpresionBusqueda", New Object() {Filtro, CodCaja, TipoDoc}, Me.GetDocumentoReimpresionBusquedaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDocumentoReimpresionBusquedaOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDocumentoReimpresionBusquedaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the search outcome to handlers.
                RaiseEvent GetDocumentoReimpresionBusquedaCompleted(Me, New GetDocumentoReimpresionBusquedaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Four strings: document number, box, opening code and document type. The operation string
        ''' keeps its own spelling, which must stay identical in the action, the method name and the
        ''' Invoke call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetDocmentoReimpresionByBuscadorEspecifico", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDocmentoReimpresionByBuscadorEspecifico(ByVal NDocumento As String, ByVal Caja As String, ByVal CodApertura As String, ByVal TipoDoc As String) As System.Data.DataSet
            ' The array order is NDocumento, Caja, CodApertura, TipoDoc.
            Dim results() As Object = Me.Invoke("GetDocmentoReimpresionByBuscadorEspecifico", New Object() {NDocumento, Caja, CodApertura, TipoDoc})
            ' Nothing is returned when the result element is missing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetDocmentoReimpresionByBuscadorEspecificoAsync(ByVal NDocumento As String, ByVal Caja As String, ByVal CodApertura As String, ByVal TipoDoc As String)
            ' Forwards the four arguments with a Nothing state token, in the same order as the
            ' blocking call.
            Me.GetDocmentoReimpresionByBuscadorEspecificoAsync(NDocumento, Caja, CodApertura, TipoDoc, Nothing)
        End Sub
        
    End Class
    
End Namespace
