' Calls remote SOAP operations from a client proxy class and returns menu-item data sets,
' donation-campaign data sets, and yes/no answers about serials checked by article, warehouse and
' order. Each operation has a blocking function that passes its name and a positional argument
' array to the inherited Invoke and casts the first returned element. It also has a pair of Async
' subs, where the short form passes Nothing as userState to the long form. The long form stores a
' callback delegate in a per-operation field the first time it runs, then starts InvokeAsync. When
' the reply arrives, a private On...OperationCompleted handler wraps the base class's
' InvokeCompletedEventArgs in an operation-specific args object and raises the matching Completed
' event. Every operation is marked to send the AutorizationTokenValue member as a SOAP header, so
' whatever that member holds when a call starts goes out with that request.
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
        ''' userState is passed through untouched and comes back in the completion event's args, so
        ''' a caller that starts several calls can tell their replies apart.
        ''' </summary>
        Public Overloads Sub GetAllMenuItemsComponentesAsync(ByVal userState As Object)
            ' The callback delegate is built only on the first asynchronous call; later calls find
            ' the field already set and reuse the same delegate for the life of this proxy
            ' instance.
            If (Me.GetAllMenuItemsComponentesOperationCompleted Is Nothing) Then
                Me.GetAllMenuItemsComponentesOperationCompleted = AddressOf Me.OnGetAllMenuItemsComponentesOperationCompleted
            End If
            ' New Object(-1) {} is a zero-length array (upper bound -1 gives 0 elements), matching
            ' an operation that takes no parameters; InvokeAsync returns at once and the reply is
            ' delivered later through the stored callback.
            Me.InvokeAsync("GetAllMenuItemsComponentes", New Object(-1) {}, Me.GetAllMenuItemsComponentesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The base class calls this once the asynchronous call ends, passing the
        ''' InvokeCompletedEventArgs it built for that call as a plain Object.
        ''' </summary>
        Private Sub OnGetAllMenuItemsComponentesOperationCompleted(ByVal arg As Object)
            ' GetAllMenuItemsComponentesCompletedEvent is the backing field Visual Basic creates
            ' for the event; when no handler is attached it is Nothing, and the cast and args
            ' construction are skipped.
            If (Not (Me.GetAllMenuItemsComponentesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A failed or cancelled call still reaches this line: the exception travels in
                ' Error and the flag in Cancelled, so nothing is thrown on this path.
                RaiseEvent GetAllMenuItemsComponentesCompleted(Me, New GetAllMenuItemsComponentesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The header attribute makes the AutorizationTokenValue member go out as a SOAP header on
        ''' this request; Literal use with the Wrapped style means the arguments sit inside one
        ''' element named after the operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetAllMenuItemsSubcomponentes", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllMenuItemsSubcomponentes() As System.Data.DataSet
            ' Invoke blocks until the reply arrives and throws on a SOAP fault or transport
            ' failure; in the returned array, index 0 holds the operation's return value.
            Dim results() As Object = Me.Invoke("GetAllMenuItemsSubcomponentes", New Object(-1) {})
            ' If the service returns no data set, CType of a Nothing element yields Nothing, so
            ' callers must check for Nothing before reading tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Short form of the asynchronous call; with Nothing as userState, the completion args
        ''' carry no caller state.
        ''' </summary>
        Public Overloads Sub GetAllMenuItemsSubcomponentesAsync()
            Me.GetAllMenuItemsSubcomponentesAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetAllMenuItemsSubcomponentesAsync(ByVal userState As Object)
            ' Each operation keeps its own delegate field, so setting up the callback here does
            ' not affect the other operations' callbacks.
            If (Me.GetAllMenuItemsSubcomponentesOperationCompleted Is Nothing) Then
                Me.GetAllMenuItemsSubcomponentesOperationCompleted = AddressOf Me.OnGetAllMenuItemsSubcomponentesOperationCompleted
            End If
            ' The name string has to match the attribute-bearing function above, because the base
            ' class uses it to look up that function's serialization settings.
            Me.InvokeAsync("GetAllMenuItemsSubcomponentes", New Object(-1) {}, Me.GetAllMenuItemsSubcomponentesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives every completion for GetAllMenuItemsSubcomponentes started through the Async
        ''' overloads, whatever userState each call was given.
        ''' </summary>
        Private Sub OnGetAllMenuItemsSubcomponentesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAllMenuItemsSubcomponentesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args object receives the raw Results array, not the cast value; index
                ' 0 of that array holds the data set.
                RaiseEvent GetAllMenuItemsSubcomponentesCompleted(Me, New GetAllMenuItemsSubcomponentesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same header and document-style SOAP settings as the other operations, applied to the
        ''' GetAllMenuItemsTamannos request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetAllMenuItemsTamannos", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllMenuItemsTamannos() As System.Data.DataSet
            ' The call takes no arguments, so the empty array is sent and only the wrapper element
            ' goes in the request body.
            Dim results() As Object = Me.Invoke("GetAllMenuItemsTamannos", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Delegates to the two-argument overload so the callback setup lives in one place.
        ''' </summary>
        Public Overloads Sub GetAllMenuItemsTamannosAsync()
            Me.GetAllMenuItemsTamannosAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Any object, including Nothing, is accepted as userState here; it is not inspected before
        ''' the call starts.
        ''' </summary>
        Public Overloads Sub GetAllMenuItemsTamannosAsync(ByVal userState As Object)
            If (Me.GetAllMenuItemsTamannosOperationCompleted Is Nothing) Then
                Me.GetAllMenuItemsTamannosOperationCompleted = AddressOf Me.OnGetAllMenuItemsTamannosOperationCompleted
            End If
            Me.InvokeAsync("GetAllMenuItemsTamannos", New Object(-1) {}, Me.GetAllMenuItemsTamannosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Unwraps the base class's generic completion data into the args type declared for
        ''' GetAllMenuItemsTamannosCompleted.
        ''' </summary>
        Private Sub OnGetAllMenuItemsTamannosOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAllMenuItemsTamannosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers attached after the call started still receive this event, because the
                ' backing field is read only when the reply arrives.
                RaiseEvent GetAllMenuItemsTamannosCompleted(Me, New GetAllMenuItemsTamannosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' GetAllMenuItemsExtras follows the same pattern: a blocking function, two Async overloads
        ''' and one completion handler sharing a delegate field.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetAllMenuItemsExtras", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllMenuItemsExtras() As System.Data.DataSet
            ' Any exception from the service surfaces here in the caller's thread, unlike the
            ' Async path where it is carried in the event args.
            Dim results() As Object = Me.Invoke("GetAllMenuItemsExtras", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetAllMenuItemsExtrasAsync()
            Me.GetAllMenuItemsExtrasAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Several GetAllMenuItemsExtras calls can be started back to back; they all share one
        ''' callback, and userState tells their results apart.
        ''' </summary>
        Public Overloads Sub GetAllMenuItemsExtrasAsync(ByVal userState As Object)
            If (Me.GetAllMenuItemsExtrasOperationCompleted Is Nothing) Then
                Me.GetAllMenuItemsExtrasOperationCompleted = AddressOf Me.OnGetAllMenuItemsExtrasOperationCompleted
            End If
            ' Arguments, callback and userState are handed over together; the request is sent in
            ' the background.
            Me.InvokeAsync("GetAllMenuItemsExtras", New Object(-1) {}, Me.GetAllMenuItemsExtrasOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This only forwards completion data; it does not cast or validate the returned data set.
        ''' </summary>
        Private Sub OnGetAllMenuItemsExtrasOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAllMenuItemsExtrasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raising the event with Me as sender lets one handler serve several proxy
                ' instances.
                RaiseEvent GetAllMenuItemsExtrasCompleted(Me, New GetAllMenuItemsExtrasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' GetAllMenuItemsQuitar also carries the AutorizationTokenValue header and uses the
        ''' operation name as its SOAPAction suffix.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetAllMenuItemsQuitar", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllMenuItemsQuitar() As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetAllMenuItemsQuitar", New Object(-1) {})
            ' The cast assumes the reply element deserialized to a DataSet; with Option Strict Off
            ' this conversion is checked only at run time.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetAllMenuItemsQuitarAsync()
            Me.GetAllMenuItemsQuitarAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of GetAllMenuItemsQuitar; the result is read from the completion event, not
        ''' returned.
        ''' </summary>
        Public Overloads Sub GetAllMenuItemsQuitarAsync(ByVal userState As Object)
            If (Me.GetAllMenuItemsQuitarOperationCompleted Is Nothing) Then
                Me.GetAllMenuItemsQuitarOperationCompleted = AddressOf Me.OnGetAllMenuItemsQuitarOperationCompleted
            End If
            ' The empty argument array is sent, because the remote operation takes no parameters.
            Me.InvokeAsync("GetAllMenuItemsQuitar", New Object(-1) {}, Me.GetAllMenuItemsQuitarOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The cast to InvokeCompletedEventArgs happens only inside the guard, so a proxy with no
        ''' subscribers does no work on completion.
        ''' </summary>
        Private Sub OnGetAllMenuItemsQuitarOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAllMenuItemsQuitarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllMenuItemsQuitarCompleted(Me, New GetAllMenuItemsQuitarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' GetAllMenuItemsBebidas is another parameterless query returning a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetAllMenuItemsBebidas", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllMenuItemsBebidas() As System.Data.DataSet
            ' The operation name passed here is what ties this call to its SOAP attributes.
            Dim results() As Object = Me.Invoke("GetAllMenuItemsBebidas", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetAllMenuItemsBebidasAsync()
            Me.GetAllMenuItemsBebidasAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate stored in GetAllMenuItemsBebidasOperationCompleted points at
        ''' OnGetAllMenuItemsBebidasOperationCompleted below.
        ''' </summary>
        Public Overloads Sub GetAllMenuItemsBebidasAsync(ByVal userState As Object)
            If (Me.GetAllMenuItemsBebidasOperationCompleted Is Nothing) Then
                Me.GetAllMenuItemsBebidasOperationCompleted = AddressOf Me.OnGetAllMenuItemsBebidasOperationCompleted
            End If
            Me.InvokeAsync("GetAllMenuItemsBebidas", New Object(-1) {}, Me.GetAllMenuItemsBebidasOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetAllMenuItemsBebidasCompleted with the outcome of one asynchronous call.
        ''' </summary>
        Private Sub OnGetAllMenuItemsBebidasOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAllMenuItemsBebidasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllMenuItemsBebidasCompleted(Me, New GetAllMenuItemsBebidasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' GetCampaniasDonacionesActivasSelectAll returns a DataSet from a parameterless operation,
        ''' with the same header and binding settings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetCampaniasDonacionesActivasSelectAll", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCampaniasDonacionesActivasSelectAll() As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetCampaniasDonacionesActivasSelectAll", New Object(-1) {})
            ' As with the menu-item queries, a null return value from the service reaches the
            ' caller as Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetCampaniasDonacionesActivasSelectAllAsync()
            Me.GetCampaniasDonacionesActivasSelectAllAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' The userState given here comes back unchanged as UserState in
        ''' GetCampaniasDonacionesActivasSelectAllCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub GetCampaniasDonacionesActivasSelectAllAsync(ByVal userState As Object)
            If (Me.GetCampaniasDonacionesActivasSelectAllOperationCompleted Is Nothing) Then
                Me.GetCampaniasDonacionesActivasSelectAllOperationCompleted = AddressOf Me.OnGetCampaniasDonacionesActivasSelectAllOperationCompleted
            End If
            Me.InvokeAsync("GetCampaniasDonacionesActivasSelectAll", New Object(-1) {}, Me.GetCampaniasDonacionesActivasSelectAllOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The event args are built from the base class's completion data even when Error is set,
        ''' so handlers must check Error before using Results.
        ''' </summary>
        Private Sub OnGetCampaniasDonacionesActivasSelectAllOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCampaniasDonacionesActivasSelectAllCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCampaniasDonacionesActivasSelectAllCompleted(Me, New GetCampaniasDonacionesActivasSelectAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the first operation in this class with a parameter; Codigo is serialized as a
        ''' child element of the wrapper element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetCampaniaDonacionSelectByCodigo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCampaniaDonacionSelectByCodigo(ByVal Codigo As String) As System.Data.DataSet
            ' The single-element array carries Codigo in position 0; a Nothing Codigo is still
            ' placed in the array and sent.
            Dim results() As Object = Me.Invoke("GetCampaniaDonacionSelectByCodigo", New Object() {Codigo})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Short form that forwards Codigo with a Nothing userState.
        ''' </summary>
        Public Overloads Sub GetCampaniaDonacionSelectByCodigoAsync(ByVal Codigo As String)
            Me.GetCampaniaDonacionSelectByCodigoAsync(Codigo, Nothing)
        End Sub
        
        Public Overloads Sub GetCampaniaDonacionSelectByCodigoAsync(ByVal Codigo As String, ByVal userState As Object)
            If (Me.GetCampaniaDonacionSelectByCodigoOperationCompleted Is Nothing) Then
                Me.GetCampaniaDonacionSelectByCodigoOperationCompleted = AddressOf Me.OnGetCampaniaDonacionSelectByCodigoOperationCompleted
            End If
            ' The argument array here must match, element for element, the one built in the
            ' blocking function above, or the two paths would send different requests.
            Me.InvokeAsync("GetCampaniaDonacionSelectByCodigo", New Object() {Codigo}, Me.GetCampaniaDonacionSelectByCodigoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards completion data for the lookup by Codigo; which Codigo was sent is not kept, so
        ''' callers that need it must pass it as userState.
        ''' </summary>
        Private Sub OnGetCampaniaDonacionSelectByCodigoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCampaniaDonacionSelectByCodigoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCampaniaDonacionSelectByCodigoCompleted(Me, New GetCampaniaDonacionSelectByCodigoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' UpdateSerialDisponible sends four values and returns a Boolean; the order CodArticulo,
        ''' Almacen, CodSerial, Disponible matches the parameter list the serializer maps by
        ''' position.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateSerialDisponible", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateSerialDisponible(ByVal CodArticulo As String, ByVal Almacen As String, ByVal CodSerial As String, ByVal Disponible As Boolean) As Boolean
            ' Disponible is boxed into the Object array; for example, ("A1", "01", "S9", True) is
            ' sent as {"A1", "01", "S9", True}.
            Dim results() As Object = Me.Invoke("UpdateSerialDisponible", New Object() {CodArticulo, Almacen, CodSerial, Disponible})
            ' CType of Nothing to Boolean gives False under Visual Basic conversion rules, so an
            ' absent return value reads as False, the same as a real False.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Passes all four values through with a Nothing userState.
        ''' </summary>
        Public Overloads Sub UpdateSerialDisponibleAsync(ByVal CodArticulo As String, ByVal Almacen As String, ByVal CodSerial As String, ByVal Disponible As Boolean)
            Me.UpdateSerialDisponibleAsync(CodArticulo, Almacen, CodSerial, Disponible, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes after the four operation arguments and is never sent to the service.
        ''' </summary>
        Public Overloads Sub UpdateSerialDisponibleAsync(ByVal CodArticulo As String, ByVal Almacen As String, ByVal CodSerial As String, ByVal Disponible As Boolean, ByVal userState As Object)
            If (Me.UpdateSerialDisponibleOperationCompleted Is Nothing) Then
                Me.UpdateSerialDisponibleOperationCompleted = AddressOf Me.OnUpdateSerialDisponibleOperationCompleted
            End If
            ' Same four-element array and order as the blocking call; changing the order in only
            ' one place would make the two paths disagree.
            Me.InvokeAsync("UpdateSerialDisponible", New Object() {CodArticulo, Almacen, CodSerial, Disponible}, Me.UpdateSerialDisponibleOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' UpdateSerialDisponibleCompletedEventArgs receives the raw Results; the Boolean sits at
        ''' index 0.
        ''' </summary>
        Private Sub OnUpdateSerialDisponibleOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateSerialDisponibleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateSerialDisponibleCompleted(Me, New UpdateSerialDisponibleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' CheckSerial_Disponible takes only a serial code and returns a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CheckSerial_Disponible", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckSerial_Disponible(ByVal CodSerial As String) As Boolean
            Dim results() As Object = Me.Invoke("CheckSerial_Disponible", New Object() {CodSerial})
            ' An absent or nil return element converts to False here, which cannot be told apart
            ' from a real False answer.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub CheckSerial_DisponibleAsync(ByVal CodSerial As String)
            Me.CheckSerial_DisponibleAsync(CodSerial, Nothing)
        End Sub
        
        ''' <summary>
        ''' One shared delegate serves every CheckSerial_Disponible call started on this proxy.
        ''' </summary>
        Public Overloads Sub CheckSerial_DisponibleAsync(ByVal CodSerial As String, ByVal userState As Object)
            If (Me.CheckSerial_DisponibleOperationCompleted Is Nothing) Then
                Me.CheckSerial_DisponibleOperationCompleted = AddressOf Me.OnCheckSerial_DisponibleOperationCompleted
            End If
            ' CodSerial goes in position 0 of a one-element array, as in the blocking call.
            Me.InvokeAsync("CheckSerial_Disponible", New Object() {CodSerial}, Me.CheckSerial_DisponibleOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises CheckSerial_DisponibleCompleted once per finished asynchronous call.
        ''' </summary>
        Private Sub OnCheckSerial_DisponibleOperationCompleted(ByVal arg As Object)
            If (Not (Me.CheckSerial_DisponibleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckSerial_DisponibleCompleted(Me, New CheckSerial_DisponibleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' VerificaSerialDisponibleByCodArticulo narrows the serial check to one article;
        ''' CodArticulo is sent first and CodSerial second.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/VerificaSerialDisponibleByCodArticulo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function VerificaSerialDisponibleByCodArticulo(ByVal CodArticulo As String, ByVal CodSerial As String) As Boolean
            Dim results() As Object = Me.Invoke("VerificaSerialDisponibleByCodArticulo", New Object() {CodArticulo, CodSerial})
            ' The Boolean conversion follows the same rules as the other serial checks, so Nothing
            ' becomes False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub VerificaSerialDisponibleByCodArticuloAsync(ByVal CodArticulo As String, ByVal CodSerial As String)
            Me.VerificaSerialDisponibleByCodArticuloAsync(CodArticulo, CodSerial, Nothing)
        End Sub
        
        ''' <summary>
        ''' Both codes and the userState are forwarded; the codes travel in the request and
        ''' userState stays local.
        ''' </summary>
        Public Overloads Sub VerificaSerialDisponibleByCodArticuloAsync(ByVal CodArticulo As String, ByVal CodSerial As String, ByVal userState As Object)
            If (Me.VerificaSerialDisponibleByCodArticuloOperationCompleted Is Nothing) Then
                Me.VerificaSerialDisponibleByCodArticuloOperationCompleted = AddressOf Me.OnVerificaSerialDisponibleByCodArticuloOperationCompleted
            End If
            ' Argument order {CodArticulo, CodSerial} mirrors the blocking function.
            Me.InvokeAsync("VerificaSerialDisponibleByCodArticulo", New Object() {CodArticulo, CodSerial}, Me.VerificaSerialDisponibleByCodArticuloOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The completion handler for the article-level serial check; its guard and copy steps are
        ''' the same as in the other handlers.
        ''' </summary>
        Private Sub OnVerificaSerialDisponibleByCodArticuloOperationCompleted(ByVal arg As Object)
            If (Not (Me.VerificaSerialDisponibleByCodArticuloCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent VerificaSerialDisponibleByCodArticuloCompleted(Me, New VerificaSerialDisponibleByCodArticuloCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Adds a warehouse code; the order sent is CodArticulo, CodAlmacen, CodSerial.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/VerificaSerialDisponibleByCodArticuloAlmacen", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function VerificaSerialDisponibleByCodArticuloAlmacen(ByVal CodArticulo As String, ByVal CodAlmacen As String, ByVal CodSerial As String) As Boolean
            ' A three-element array in parameter order; for example, ("A1", "02", "S9") is sent as
            ' {"A1", "02", "S9"}.
            Dim results() As Object = Me.Invoke("VerificaSerialDisponibleByCodArticuloAlmacen", New Object() {CodArticulo, CodAlmacen, CodSerial})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub VerificaSerialDisponibleByCodArticuloAlmacenAsync(ByVal CodArticulo As String, ByVal CodAlmacen As String, ByVal CodSerial As String)
            Me.VerificaSerialDisponibleByCodArticuloAlmacenAsync(CodArticulo, CodAlmacen, CodSerial, Nothing)
        End Sub
        
        ''' <summary>
        ''' The long form stores the callback on first use and then starts the request with the same
        ''' three arguments as the blocking call.
        ''' </summary>
        Public Overloads Sub VerificaSerialDisponibleByCodArticuloAlmacenAsync(ByVal CodArticulo As String, ByVal CodAlmacen As String, ByVal CodSerial As String, ByVal userState As Object)
            If (Me.VerificaSerialDisponibleByCodArticuloAlmacenOperationCompleted Is Nothing) Then
                Me.VerificaSerialDisponibleByCodArticuloAlmacenOperationCompleted = AddressOf Me.OnVerificaSerialDisponibleByCodArticuloAlmacenOperationCompleted
            End If
            ' Swapping CodAlmacen and CodSerial here would still compile, because all three are
            ' strings, but it would send the wrong values.
            Me.InvokeAsync("VerificaSerialDisponibleByCodArticuloAlmacen", New Object() {CodArticulo, CodAlmacen, CodSerial}, Me.VerificaSerialDisponibleByCodArticuloAlmacenOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises VerificaSerialDisponibleByCodArticuloAlmacenCompleted with the outcome of the
        ''' three-argument check.
        ''' </summary>
        Private Sub OnVerificaSerialDisponibleByCodArticuloAlmacenOperationCompleted(ByVal arg As Object)
            If (Not (Me.VerificaSerialDisponibleByCodArticuloAlmacenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent VerificaSerialDisponibleByCodArticuloAlmacenCompleted(Me, New VerificaSerialDisponibleByCodArticuloAlmacenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes an extra NumPedido after the article, warehouse and serial codes; the four strings
        ''' are sent in that order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/VerificaSerialDisponibleExcluyendoNumPedido", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function VerificaSerialDisponibleExcluyendoNumPedido(ByVal CodArticulo As String, ByVal CodAlmacen As String, ByVal CodSerial As String, ByVal NumPedido As String) As Boolean
            ' NumPedido goes last in the array, matching its position in the parameter list.
            Dim results() As Object = Me.Invoke("VerificaSerialDisponibleExcluyendoNumPedido", New Object() {CodArticulo, CodAlmacen, CodSerial, NumPedido})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub VerificaSerialDisponibleExcluyendoNumPedidoAsync(ByVal CodArticulo As String, ByVal CodAlmacen As String, ByVal CodSerial As String, ByVal NumPedido As String)
            Me.VerificaSerialDisponibleExcluyendoNumPedidoAsync(CodArticulo, CodAlmacen, CodSerial, NumPedido, Nothing)
        End Sub
        
        ''' <summary>
        ''' All four string arguments plus userState; only the four strings reach the service.
        ''' </summary>
        Public Overloads Sub VerificaSerialDisponibleExcluyendoNumPedidoAsync(ByVal CodArticulo As String, ByVal CodAlmacen As String, ByVal CodSerial As String, ByVal NumPedido As String, ByVal userState As Object)
            If (Me.VerificaSerialDisponibleExcluyendoNumPedidoOperationCompleted Is Nothing) Then
                Me.VerificaSerialDisponibleExcluyendoNumPedidoOperationCompleted = AddressOf Me.OnVerificaSerialDisponibleExcluyendoNumPedidoOperationCompleted
            End If
            ' Argument order here matches the blocking call exactly.
            Me.InvokeAsync("VerificaSerialDisponibleExcluyendoNumPedido", New Object() {CodArticulo, CodAlmacen, CodSerial, NumPedido}, Me.VerificaSerialDisponibleExcluyendoNumPedidoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards completion data for the order-aware serial check to its event.
        ''' </summary>
        Private Sub OnVerificaSerialDisponibleExcluyendoNumPedidoOperationCompleted(ByVal arg As Object)
            If (Not (Me.VerificaSerialDisponibleExcluyendoNumPedidoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent VerificaSerialDisponibleExcluyendoNumPedidoCompleted(Me, New VerificaSerialDisponibleExcluyendoNumPedidoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' CheckSerial takes an article code, not a serial code, despite the name, and returns a
        ''' Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CheckSerial", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckSerial(ByVal CodArticulo As String) As Boolean
            ' CodArticulo is the only argument, sent in position 0.
            Dim results() As Object = Me.Invoke("CheckSerial", New Object() {CodArticulo})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub CheckSerialAsync(ByVal CodArticulo As String)
            Me.CheckSerialAsync(CodArticulo, Nothing)
        End Sub
        
        ''' <summary>
        ''' Delegate set up once, then the single-argument request starts without waiting for the
        ''' reply.
        ''' </summary>
        Public Overloads Sub CheckSerialAsync(ByVal CodArticulo As String, ByVal userState As Object)
            If (Me.CheckSerialOperationCompleted Is Nothing) Then
                Me.CheckSerialOperationCompleted = AddressOf Me.OnCheckSerialOperationCompleted
            End If
            Me.InvokeAsync("CheckSerial", New Object() {CodArticulo}, Me.CheckSerialOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises CheckSerialCompleted; with no handler attached, the reply is dropped.
        ''' </summary>
        Private Sub OnCheckSerialOperationCompleted(ByVal arg As Object)
            If (Not (Me.CheckSerialCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckSerialCompleted(Me, New CheckSerialCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' IsSerialExists takes Serial before CodAlmacen, the reverse of
        ''' VerificaSerialDisponibleByCodArticuloAlmacen, so callers moving between the two must
        ''' reorder their arguments.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/IsSerialExists", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IsSerialExists(ByVal CodArticulo As String, ByVal Serial As String, ByVal CodAlmacen As String) As Boolean
            ' The array keeps that order: {CodArticulo, Serial, CodAlmacen}.
            Dim results() As Object = Me.Invoke("IsSerialExists", New Object() {CodArticulo, Serial, CodAlmacen})
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards the three codes with a Nothing userState.
        ''' </summary>
        Public Overloads Sub IsSerialExistsAsync(ByVal CodArticulo As String, ByVal Serial As String, ByVal CodAlmacen As String)
            Me.IsSerialExistsAsync(CodArticulo, Serial, CodAlmacen, Nothing)
        End Sub
        
        ''' <summary>
        ''' Stores OnIsSerialExistsOperationCompleted in IsSerialExistsOperationCompleted on first
        ''' use, then starts the request.
        ''' </summary>
        Public Overloads Sub IsSerialExistsAsync(ByVal CodArticulo As String, ByVal Serial As String, ByVal CodAlmacen As String, ByVal userState As Object)
            If (Me.IsSerialExistsOperationCompleted Is Nothing) Then
                Me.IsSerialExistsOperationCompleted = AddressOf Me.OnIsSerialExistsOperationCompleted
            End If
            ' The same three-element order as the blocking IsSerialExists call is kept for the
            ' asynchronous request.
            Me.InvokeAsync("IsSerialExists", New Object() {CodArticulo, Serial, CodAlmacen}, Me.IsSerialExistsOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
