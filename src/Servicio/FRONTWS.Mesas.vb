' Wraps a set of SOAP operations as typed Visual Basic calls built on the Invoke and InvokeAsync
' methods of SoapHttpClientProtocol. Every operation follows one pattern. A synchronous function
' packs its parameters into an object array in signature order, calls Invoke with the operation
' name and returns the first element of the reply array. A short async overload forwards to a
' longer one with a Nothing userState, and the longer one creates a cached completion callback on
' first use and calls InvokeAsync. A private handler then turns the base-class completion
' arguments into an operation-specific Completed event.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Servicio
    
    Partial Public Class FRONTWS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Every call in this client sends the SOAP header taken from the member whose name is
        ''' given in this string. The name is looked up by reflection at run time, so renaming that
        ''' member without changing the string fails at run time, not at compile time.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pos-service.example/GetMenuCategorias", RequestNamespace:="http://www.pos-service.example/", ResponseNamespace:="http://www.pos-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMenuCategorias(ByVal Nombre As String) As System.Data.DataSet
            ' The object array is matched by position to the parameters of the method named in the
            ' string, so its order must follow the signature above. Swapping two String values
            ' would compile and be sent without any error.
            Dim results() As Object = Me.Invoke("GetMenuCategorias", New Object() {Nombre})
            ' results(0) holds the deserialized return value. CType on Nothing gives Nothing, so
            ' an empty reply reaches the caller as Nothing rather than as an exception. A value of
            ' another type throws InvalidCastException.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards to the two-argument overload. The result still arrives through
        ''' GetMenuCategoriasCompleted, the same event raised for calls started with an explicit
        ''' userState.
        ''' </summary>
        Public Overloads Sub GetMenuCategoriasAsync(ByVal Nombre As String)
            ' Passing Nothing as userState means this completion cannot be told apart from other
            ' GetMenuCategorias calls started the same way.
            Me.GetMenuCategoriasAsync(Nombre, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starting a call here does not block and returns nothing. The DataSet reaches the caller
        ''' only through GetMenuCategoriasCompleted, so a handler has to be attached before the call
        ''' finishes for the result to be seen.
        ''' </summary>
        Public Overloads Sub GetMenuCategoriasAsync(ByVal Nombre As String, ByVal userState As Object)
            ' The completion delegate is created on the first asynchronous call and reused for
            ' every later call on this instance.
            If (Me.GetMenuCategoriasOperationCompleted Is Nothing) Then
                ' AddressOf binds to this instance, so the cached delegate always completes on the
                ' proxy object that started the call. If two threads reached this line together,
                ' each would store an equivalent delegate, and the later assignment would change
                ' nothing in behaviour.
                Me.GetMenuCategoriasOperationCompleted = AddressOf Me.OnGetMenuCategoriasOperationCompleted
            End If
            ' InvokeAsync returns at once. The callback is posted through the synchronization
            ' context that is current at this call, so a call started on a Windows Forms thread
            ' raises the Completed event on that thread. A userState other than Nothing must not
            ' match one still pending from an earlier call, or the base class rejects it.
            Me.InvokeAsync("GetMenuCategorias", New Object() {Nombre}, Me.GetMenuCategoriasOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when InvokeAsync finishes, through the callback cached above. The parameter is
        ''' typed Object because the callback delegate takes a single Object, and the base class
        ''' passes its completion arguments through it.
        ''' </summary>
        Private Sub OnGetMenuCategoriasOperationCompleted(ByVal arg As Object)
            ' This reads the hidden backing field that VB creates for the event, so no event
            ' arguments are built when no handler is attached. A finished call with no subscriber
            ' is dropped without notice, including any error it carried.
            If (Not (Me.GetMenuCategoriasCompletedEvent) Is Nothing) Then
                ' The cast relies on this handler being reached only through InvokeAsync, which
                ' supplies an InvokeCompletedEventArgs. Any other object passed in here would
                ' throw InvalidCastException.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are passed through unchanged. A handler must check them
                ' before reading the results, because a failed or cancelled call has no usable
                ' return value.
                RaiseEvent GetMenuCategoriasCompleted(Me, New GetMenuCategoriasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no parameters, so the wrapped request carries only the empty GetMenuItemTodos
        ''' element. The whole result comes back in a single DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pos-service.example/GetMenuItemTodos", RequestNamespace:="http://www.pos-service.example/", ResponseNamespace:="http://www.pos-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMenuItemTodos() As System.Data.DataSet
            ' New Object(-1) {} is a zero-length array, because VB sizes arrays by upper bound. It
            ' matches the empty parameter list of GetMenuItemTodos.
            Dim results() As Object = Me.Invoke("GetMenuItemTodos", New Object(-1) {})
            ' A reply without a DataSet arrives as Nothing. A caller that goes straight to the
            ' Tables collection has to test for Nothing first.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' With no request values, this overload differs from the next one only in passing Nothing
        ''' as userState. Every call started this way therefore carries the same null token.
        ''' </summary>
        Public Overloads Sub GetMenuItemTodosAsync()
            Me.GetMenuItemTodosAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is the only argument here. It is therefore the sole way for a
        ''' GetMenuItemTodosCompleted handler to tell which request a result belongs to.
        ''' </summary>
        Public Overloads Sub GetMenuItemTodosAsync(ByVal userState As Object)
            If (Me.GetMenuItemTodosOperationCompleted Is Nothing) Then
                Me.GetMenuItemTodosOperationCompleted = AddressOf Me.OnGetMenuItemTodosOperationCompleted
            End If
            ' The asynchronous call must send the same empty array as the synchronous one.
            Me.InvokeAsync("GetMenuItemTodos", New Object(-1) {}, Me.GetMenuItemTodosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the base-class Results array unchanged. When the call succeeded, index 0 of
        ''' that array holds the deserialized DataSet.
        ''' </summary>
        Private Sub OnGetMenuItemTodosOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetMenuItemTodosCompletedEvent) Is Nothing) Then
                ' Results, Error, Cancelled and UserState are copied one by one into the
                ' operation-specific arguments, so a handler receives exactly what the base class
                ' reported.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' RaiseEvent runs each attached handler in turn on the thread the completion was
                ' posted to. An exception thrown by one handler stops the handlers attached after
                ' it.
                RaiseEvent GetMenuItemTodosCompleted(Me, New GetMenuItemTodosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The next number is worked out by the service from Tipo. Nothing is computed or cached on
        ''' this side, so each call is a fresh round trip.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pos-service.example/GetNextMesaNumber", RequestNamespace:="http://www.pos-service.example/", ResponseNamespace:="http://www.pos-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNextMesaNumber(ByVal Tipo As String) As String
            Dim results() As Object = Me.Invoke("GetNextMesaNumber", New Object() {Tipo})
            ' A Nothing reply comes back as Nothing, and the String is not parsed here. Any
            ' numeric use needs a conversion by the caller, which must also handle text that is
            ' not a number.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetNextMesaNumberAsync(ByVal Tipo As String)
            Me.GetNextMesaNumberAsync(Tipo, Nothing)
        End Sub
        
        ''' <summary>
        ''' Tipo is the only request value. Concurrent requests, even for different Tipo values, are
        ''' told apart in the Completed event only by the userState given here.
        ''' </summary>
        Public Overloads Sub GetNextMesaNumberAsync(ByVal Tipo As String, ByVal userState As Object)
            If (Me.GetNextMesaNumberOperationCompleted Is Nothing) Then
                Me.GetNextMesaNumberOperationCompleted = AddressOf Me.OnGetNextMesaNumberOperationCompleted
            End If
            ' The single-element array must stay in step with the synchronous call. A second value
            ' added to one array but not the other would send a different request shape from each
            ' path.
            Me.InvokeAsync("GetNextMesaNumber", New Object() {Tipo}, Me.GetNextMesaNumberOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetNextMesaNumberCompleted with the raw Results array. The String reply sits at
        ''' index 0 and holds no usable value when Error is set.
        ''' </summary>
        Private Sub OnGetNextMesaNumberOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetNextMesaNumberCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNextMesaNumberCompleted(Me, New GetNextMesaNumberCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a table id and a flag. The Boolean is written as xs:boolean, so True and False
        ''' travel as the literals true and false whatever the machine culture.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pos-service.example/UpdateMesaDisponible", RequestNamespace:="http://www.pos-service.example/", ResponseNamespace:="http://www.pos-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateMesaDisponible(ByVal MesaId As String, ByVal Disponible As Boolean) As Object
            ' The array accepts any Object, so the compiler does not check that the String and the
            ' Boolean sit in the slots the service expects. Each slot goes out under the element
            ' name of the signature parameter in the same position.
            Dim results() As Object = Me.Invoke("UpdateMesaDisponible", New Object() {MesaId, Disponible})
            ' The raw deserialized value is returned without a cast because the declared type is
            ' Object. Callers must check its runtime type themselves.
            Return results(0)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState. Two such calls pending at once raise
        ''' indistinguishable Completed events unless the caller compares the returned values.
        ''' </summary>
        Public Overloads Sub UpdateMesaDisponibleAsync(ByVal MesaId As String, ByVal Disponible As Boolean)
            Me.UpdateMesaDisponibleAsync(MesaId, Disponible, Nothing)
        End Sub
        
        Public Overloads Sub UpdateMesaDisponibleAsync(ByVal MesaId As String, ByVal Disponible As Boolean, ByVal userState As Object)
            If (Me.UpdateMesaDisponibleOperationCompleted Is Nothing) Then
                ' The delegate is created once per instance and reused, so later calls allocate no
                ' new delegate.
                Me.UpdateMesaDisponibleOperationCompleted = AddressOf Me.OnUpdateMesaDisponibleOperationCompleted
            End If
            ' The argument order must match the synchronous overload exactly. Disponible is boxed
            ' into the array as a Boolean and sent as xs:boolean.
            Me.InvokeAsync("UpdateMesaDisponible", New Object() {MesaId, Disponible}, Me.UpdateMesaDisponibleOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Object-returning operations forward whatever was deserialized at index 0. No cast
        ''' happens anywhere on the asynchronous path either.
        ''' </summary>
        Private Sub OnUpdateMesaDisponibleOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateMesaDisponibleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateMesaDisponibleCompleted(Me, New UpdateMesaDisponibleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Makes the same availability change as UpdateMesaDisponible but also sends NumFactura,
        ''' CodCaja and CodApertura ahead of MesaId. The flag is still the last value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pos-service.example/UpdateMesaDisponibleGeneral", RequestNamespace:="http://www.pos-service.example/", ResponseNamespace:="http://www.pos-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateMesaDisponibleGeneral(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal MesaId As String, ByVal Disponible As Boolean) As Object
            ' Four String values lie side by side in this array. Only their positions decide which
            ' element name each is written under, so reordering them here silently relabels the
            ' data.
            Dim results() As Object = Me.Invoke("UpdateMesaDisponibleGeneral", New Object() {NumFactura, CodCaja, CodApertura, MesaId, Disponible})
            ' Returned uncast, like UpdateMesaDisponible. A reply with no body reaches the caller
            ' as Nothing.
            Return results(0)
        End Function
        
        Public Overloads Sub UpdateMesaDisponibleGeneralAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal MesaId As String, ByVal Disponible As Boolean)
            Me.UpdateMesaDisponibleGeneralAsync(NumFactura, CodCaja, CodApertura, MesaId, Disponible, Nothing)
        End Sub
        
        ''' <summary>
        ''' This is the overload to call when several of these updates may be pending together. Each
        ''' pending call needs its own distinct userState.
        ''' </summary>
        Public Overloads Sub UpdateMesaDisponibleGeneralAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal MesaId As String, ByVal Disponible As Boolean, ByVal userState As Object)
            If (Me.UpdateMesaDisponibleGeneralOperationCompleted Is Nothing) Then
                Me.UpdateMesaDisponibleGeneralOperationCompleted = AddressOf Me.OnUpdateMesaDisponibleGeneralOperationCompleted
            End If
            ' This array must change together with the one in UpdateMesaDisponibleGeneral; the two
            ' are kept in step by hand.
            Me.InvokeAsync("UpdateMesaDisponibleGeneral", New Object() {NumFactura, CodCaja, CodApertura, MesaId, Disponible}, Me.UpdateMesaDisponibleGeneralOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The Results array is passed on as received. A handler reads index 0 only after
        ''' confirming that Error is Nothing and Cancelled is False.
        ''' </summary>
        Private Sub OnUpdateMesaDisponibleGeneralOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateMesaDisponibleGeneralCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateMesaDisponibleGeneralCompleted(Me, New UpdateMesaDisponibleGeneralCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns Object because the reply is passed through untyped. A caller has to inspect its
        ''' runtime type before using it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pos-service.example/SepararMesas", RequestNamespace:="http://www.pos-service.example/", ResponseNamespace:="http://www.pos-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SepararMesas(ByVal Id As String) As Object
            ' Only one Id is sent, so the separation is decided entirely from that value on the
            ' service side.
            Dim results() As Object = Me.Invoke("SepararMesas", New Object() {Id})
            ' results(0) is returned as it is. A reply with no body comes back as Nothing, not as
            ' an exception.
            Return results(0)
        End Function
        
        Public Overloads Sub SepararMesasAsync(ByVal Id As String)
            Me.SepararMesasAsync(Id, Nothing)
        End Sub
        
        ''' <summary>
        ''' Id is the only request value, so the userState given here is the only link between a
        ''' started call and its SepararMesasCompleted event.
        ''' </summary>
        Public Overloads Sub SepararMesasAsync(ByVal Id As String, ByVal userState As Object)
            If (Me.SepararMesasOperationCompleted Is Nothing) Then
                Me.SepararMesasOperationCompleted = AddressOf Me.OnSepararMesasOperationCompleted
            End If
            Me.InvokeAsync("SepararMesas", New Object() {Id}, Me.SepararMesasOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises SepararMesasCompleted only when a handler is attached. Otherwise the outcome of
        ''' the call, including any error, goes unseen.
        ''' </summary>
        Private Sub OnSepararMesasOperationCompleted(ByVal arg As Object)
            If (Not (Me.SepararMesasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SepararMesasCompleted(Me, New SepararMesasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends eight values of four types: Strings, a Date in second place and an Integer last.
        ''' Fecha is written as xs:dateTime, so the Kind of the Date value decides whether an offset
        ''' or a Z suffix appears in the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pos-service.example/CreateAuditoriaMesas", RequestNamespace:="http://www.pos-service.example/", ResponseNamespace:="http://www.pos-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateAuditoriaMesas(ByVal IdUsuario As String, ByVal Fecha As Date, ByVal Accion As String, ByVal Mesa1 As String, ByVal Mesa1Nombre As String, ByVal Mesa2 As String, ByVal Mesa2Nombre As String, ByVal LlaveFactura As Integer) As Object
            ' Mesa1 and Mesa2 sit next to their name strings, so four String values lie side by
            ' side here. A positional mix-up among them compiles cleanly and is recorded as given.
            Dim results() As Object = Me.Invoke("CreateAuditoriaMesas", New Object() {IdUsuario, Fecha, Accion, Mesa1, Mesa1Nombre, Mesa2, Mesa2Nombre, LlaveFactura})
            ' Whatever the service returns for this call is handed back uncast. A caller has to
            ' check its runtime type before use.
            Return results(0)
        End Function
        
        Public Overloads Sub CreateAuditoriaMesasAsync(ByVal IdUsuario As String, ByVal Fecha As Date, ByVal Accion As String, ByVal Mesa1 As String, ByVal Mesa1Nombre As String, ByVal Mesa2 As String, ByVal Mesa2Nombre As String, ByVal LlaveFactura As Integer)
            Me.CreateAuditoriaMesasAsync(IdUsuario, Fecha, Accion, Mesa1, Mesa1Nombre, Mesa2, Mesa2Nombre, LlaveFactura, Nothing)
        End Sub
        
        ''' <summary>
        ''' The same eight values are passed on in the same order. LlaveFactura stays an Integer, so
        ''' only values from -2147483648 to 2147483647 can be sent.
        ''' </summary>
        Public Overloads Sub CreateAuditoriaMesasAsync(ByVal IdUsuario As String, ByVal Fecha As Date, ByVal Accion As String, ByVal Mesa1 As String, ByVal Mesa1Nombre As String, ByVal Mesa2 As String, ByVal Mesa2Nombre As String, ByVal LlaveFactura As Integer, ByVal userState As Object)
            If (Me.CreateAuditoriaMesasOperationCompleted Is Nothing) Then
                Me.CreateAuditoriaMesasOperationCompleted = AddressOf Me.OnCreateAuditoriaMesasOperationCompleted
            End If
            ' Fecha is boxed into the array with its Kind intact, so the asynchronous request
            ' carries the same date text as the synchronous one for the same input.
            Me.InvokeAsync("CreateAuditoriaMesas", New Object() {IdUsuario, Fecha, Accion, Mesa1, Mesa1Nombre, Mesa2, Mesa2Nombre, LlaveFactura}, Me.CreateAuditoriaMesasOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises CreateAuditoriaMesasCompleted with the base-class Error and Cancelled values
        ''' unchanged. A handler that ignores them may read an empty Results array.
        ''' </summary>
        Private Sub OnCreateAuditoriaMesasOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateAuditoriaMesasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateAuditoriaMesasCompleted(Me, New CreateAuditoriaMesasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends nine values, two of them Decimal. Cantidad and Precio are written as xs:decimal
        ''' text with invariant formatting, so a value such as 2.50 keeps its exact digits instead
        ''' of passing through a binary floating type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pos-service.example/CreateAuditoriaPedido", RequestNamespace:="http://www.pos-service.example/", ResponseNamespace:="http://www.pos-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateAuditoriaPedido(ByVal IdUsuario As String, ByVal Fecha As Date, ByVal CodArticulo As String, ByVal Accion As String, ByVal Cantidad As Decimal, ByVal Precio As Decimal, ByVal Comentarios As String, ByVal MesaId As String, ByVal MesaNombre As String) As Object
            ' Nine values are sent in signature order, with CodArticulo before Accion. This is the
            ' reverse of CreateAuditoriaMesas, where Accion comes right after Fecha.
            Dim results() As Object = Me.Invoke("CreateAuditoriaPedido", New Object() {IdUsuario, Fecha, CodArticulo, Accion, Cantidad, Precio, Comentarios, MesaId, MesaNombre})
            Return results(0)
        End Function
        
        ''' <summary>
        ''' Forwards all nine values with a Nothing userState, in the same order as the synchronous
        ''' call.
        ''' </summary>
        Public Overloads Sub CreateAuditoriaPedidoAsync(ByVal IdUsuario As String, ByVal Fecha As Date, ByVal CodArticulo As String, ByVal Accion As String, ByVal Cantidad As Decimal, ByVal Precio As Decimal, ByVal Comentarios As String, ByVal MesaId As String, ByVal MesaNombre As String)
            Me.CreateAuditoriaPedidoAsync(IdUsuario, Fecha, CodArticulo, Accion, Cantidad, Precio, Comentarios, MesaId, MesaNombre, Nothing)
        End Sub
        
        Public Overloads Sub CreateAuditoriaPedidoAsync(ByVal IdUsuario As String, ByVal Fecha As Date, ByVal CodArticulo As String, ByVal Accion As String, ByVal Cantidad As Decimal, ByVal Precio As Decimal, ByVal Comentarios As String, ByVal MesaId As String, ByVal MesaNombre As String, ByVal userState As Object)
            If (Me.CreateAuditoriaPedidoOperationCompleted Is Nothing) Then
                Me.CreateAuditoriaPedidoOperationCompleted = AddressOf Me.OnCreateAuditoriaPedidoOperationCompleted
            End If
            ' CodArticulo and Accion are adjacent Strings. Swapping them here compiles and sends
            ' each value under the other's element name.
            Me.InvokeAsync("CreateAuditoriaPedido", New Object() {IdUsuario, Fecha, CodArticulo, Accion, Cantidad, Precio, Comentarios, MesaId, MesaNombre}, Me.CreateAuditoriaPedidoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Like the other handlers, this drops the completion when no handler is attached to
        ''' CreateAuditoriaPedidoCompleted.
        ''' </summary>
        Private Sub OnCreateAuditoriaPedidoOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateAuditoriaPedidoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateAuditoriaPedidoCompleted(Me, New CreateAuditoriaPedidoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike UpdateMesaDisponible, this call returns a String and its flag is named EnUso.
        ''' Both take a table id followed by one Boolean, so choosing the wrong one compiles and
        ''' sends without error.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pos-service.example/UpdateEstadoMesa", RequestNamespace:="http://www.pos-service.example/", ResponseNamespace:="http://www.pos-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateEstadoMesa(ByVal MesaId As String, ByVal EnUso As Boolean) As String
            Dim results() As Object = Me.Invoke("UpdateEstadoMesa", New Object() {MesaId, EnUso})
            ' The String reply is returned without inspection. A message from the service that
            ' reports a failure is indistinguishable here from one that reports success.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UpdateEstadoMesaAsync(ByVal MesaId As String, ByVal EnUso As Boolean)
            Me.UpdateEstadoMesaAsync(MesaId, EnUso, Nothing)
        End Sub
        
        ''' <summary>
        ''' MesaId and EnUso are sent in that order, matching the synchronous call. EnUso goes out
        ''' as xs:boolean.
        ''' </summary>
        Public Overloads Sub UpdateEstadoMesaAsync(ByVal MesaId As String, ByVal EnUso As Boolean, ByVal userState As Object)
            If (Me.UpdateEstadoMesaOperationCompleted Is Nothing) Then
                Me.UpdateEstadoMesaOperationCompleted = AddressOf Me.OnUpdateEstadoMesaOperationCompleted
            End If
            Me.InvokeAsync("UpdateEstadoMesa", New Object() {MesaId, EnUso}, Me.UpdateEstadoMesaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises UpdateEstadoMesaCompleted. The String reply sits at index 0 of the forwarded
        ''' Results when the call succeeded.
        ''' </summary>
        Private Sub OnUpdateEstadoMesaOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateEstadoMesaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateEstadoMesaCompleted(Me, New UpdateEstadoMesaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a single Decimal and returns the service's String reply. The value is written with
        ''' invariant formatting, so a machine set to a comma decimal separator still sends 3.5 as
        ''' 3.5.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pos-service.example/SetPrecioDelivery", RequestNamespace:="http://www.pos-service.example/", ResponseNamespace:="http://www.pos-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetPrecioDelivery(ByVal Precio As Decimal) As String
            Dim results() As Object = Me.Invoke("SetPrecioDelivery", New Object() {Precio})
            ' A Nothing reply arrives as Nothing. A reply of any type other than String throws
            ' InvalidCastException in the caller.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SetPrecioDeliveryAsync(ByVal Precio As Decimal)
            Me.SetPrecioDeliveryAsync(Precio, Nothing)
        End Sub
        
        ''' <summary>
        ''' Precio is boxed as a Decimal, so the asynchronous request carries the same xs:decimal
        ''' text as the synchronous one.
        ''' </summary>
        Public Overloads Sub SetPrecioDeliveryAsync(ByVal Precio As Decimal, ByVal userState As Object)
            If (Me.SetPrecioDeliveryOperationCompleted Is Nothing) Then
                Me.SetPrecioDeliveryOperationCompleted = AddressOf Me.OnSetPrecioDeliveryOperationCompleted
            End If
            Me.InvokeAsync("SetPrecioDelivery", New Object() {Precio}, Me.SetPrecioDeliveryOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises SetPrecioDeliveryCompleted only when a handler is attached. The forwarded Results
        ''' hold the String reply at index 0 on success.
        ''' </summary>
        Private Sub OnSetPrecioDeliveryOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetPrecioDeliveryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetPrecioDeliveryCompleted(Me, New SetPrecioDeliveryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends nine values in one request. The two Booleans sit at the third and last positions,
        ''' and five Strings run in sequence from Area to Tipo.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pos-service.example/CreateUpdateMesa", RequestNamespace:="http://www.pos-service.example/", ResponseNamespace:="http://www.pos-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateUpdateMesa(ByVal MesaId As String, ByVal Nombre As String, ByVal Activa As Boolean, ByVal Area As String, ByVal Identificador As String, ByVal Mesa1 As String, ByVal Mesa2 As String, ByVal Tipo As String, ByVal Disponible As Boolean) As Object
            ' With five adjacent Strings from Area to Tipo, this array is where a reordered value
            ' is easiest to miss. Each slot is written under the element name of the matching
            ' signature parameter.
            Dim results() As Object = Me.Invoke("CreateUpdateMesa", New Object() {MesaId, Nombre, Activa, Area, Identificador, Mesa1, Mesa2, Tipo, Disponible})
            ' Returned uncast as Object, so a caller that needs a typed result must convert it
            ' itself.
            Return results(0)
        End Function
        
        Public Overloads Sub CreateUpdateMesaAsync(ByVal MesaId As String, ByVal Nombre As String, ByVal Activa As Boolean, ByVal Area As String, ByVal Identificador As String, ByVal Mesa1 As String, ByVal Mesa2 As String, ByVal Tipo As String, ByVal Disponible As Boolean)
            ' Forwards all nine values unchanged with a Nothing userState.
            Me.CreateUpdateMesaAsync(MesaId, Nombre, Activa, Area, Identificador, Mesa1, Mesa2, Tipo, Disponible, Nothing)
        End Sub
        
        Public Overloads Sub CreateUpdateMesaAsync(ByVal MesaId As String, ByVal Nombre As String, ByVal Activa As Boolean, ByVal Area As String, ByVal Identificador As String, ByVal Mesa1 As String, ByVal Mesa2 As String, ByVal Tipo As String, ByVal Disponible As Boolean, ByVal userState As Object)
            If (Me.CreateUpdateMesaOperationCompleted Is Nothing) Then
                Me.CreateUpdateMesaOperationCompleted = AddressOf Me.OnCreateUpdateMesaOperationCompleted
            End If
            ' The array must list the same nine values in the same order as the synchronous call.
            Me.InvokeAsync("CreateUpdateMesa", New Object() {MesaId, Nombre, Activa, Area, Identificador, Mesa1, Mesa2, Tipo, Disponible}, Me.CreateUpdateMesaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises CreateUpdateMesaCompleted with the untyped reply at index 0 of the forwarded
        ''' Results.
        ''' </summary>
        Private Sub OnCreateUpdateMesaOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateUpdateMesaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateUpdateMesaCompleted(Me, New CreateUpdateMesaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends three String keys in the order NumFactura, CodCaja, CodApertura and returns the
        ''' String reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pos-service.example/DeleteFacturasEnEsperaComentarios", RequestNamespace:="http://www.pos-service.example/", ResponseNamespace:="http://www.pos-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteFacturasEnEsperaComentarios(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String) As String
            ' The reply String is returned without inspection. A failure reported inside it does
            ' not raise an exception here.
            Dim results() As Object = Me.Invoke("DeleteFacturasEnEsperaComentarios", New Object() {NumFactura, CodCaja, CodApertura})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards the three keys unchanged, with Nothing as userState.
        ''' </summary>
        Public Overloads Sub DeleteFacturasEnEsperaComentariosAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.DeleteFacturasEnEsperaComentariosAsync(NumFactura, CodCaja, CodApertura, Nothing)
        End Sub
        
        Public Overloads Sub DeleteFacturasEnEsperaComentariosAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.DeleteFacturasEnEsperaComentariosOperationCompleted Is Nothing) Then
                Me.DeleteFacturasEnEsperaComentariosOperationCompleted = AddressOf Me.OnDeleteFacturasEnEsperaComentariosOperationCompleted
            End If
            ' The three keys go out in the same order as the synchronous call, under the same
            ' element names.
            Me.InvokeAsync("DeleteFacturasEnEsperaComentarios", New Object() {NumFactura, CodCaja, CodApertura}, Me.DeleteFacturasEnEsperaComentariosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises DeleteFacturasEnEsperaComentariosCompleted. A handler has to check Error and
        ''' Cancelled before reading the String at index 0.
        ''' </summary>
        Private Sub OnDeleteFacturasEnEsperaComentariosOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteFacturasEnEsperaComentariosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteFacturasEnEsperaComentariosCompleted(Me, New DeleteFacturasEnEsperaComentariosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pos-service.example/DeleteReceta", RequestNamespace:="http://www.pos-service.example/", ResponseNamespace:="http://www.pos-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteReceta(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String) As String
            ' DeleteReceta takes the same three values in the same order as
            ' DeleteFacturasEnEsperaComentarios. Only the operation name tells the two requests
            ' apart.
            Dim results() As Object = Me.Invoke("DeleteReceta", New Object() {NumFactura, CodCaja, CodApertura})
            ' The cast to String is the only check applied to the reply before it is returned.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub DeleteRecetaAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.DeleteRecetaAsync(NumFactura, CodCaja, CodApertura, Nothing)
        End Sub
        
        Public Overloads Sub DeleteRecetaAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.DeleteRecetaOperationCompleted Is Nothing) Then
                Me.DeleteRecetaOperationCompleted = AddressOf Me.OnDeleteRecetaOperationCompleted
            End If
            ' The array matches DeleteFacturasEnEsperaComentariosAsync value for value. Only the
            ' operation name passed to InvokeAsync selects which request is made.
            Me.InvokeAsync("DeleteReceta", New Object() {NumFactura, CodCaja, CodApertura}, Me.DeleteRecetaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises DeleteRecetaCompleted only when a handler is attached, passing the base-class
        ''' results unchanged.
        ''' </summary>
        Private Sub OnDeleteRecetaOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteRecetaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteRecetaCompleted(Me, New DeleteRecetaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends four Strings: the table id first, then the same three keys the other Delete calls
        ''' use.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pos-service.example/DeleteFacturasEnEsperaMesa", RequestNamespace:="http://www.pos-service.example/", ResponseNamespace:="http://www.pos-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteFacturasEnEsperaMesa(ByVal MesaId As String, ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String) As String
            ' The array puts MesaId first, matching the signature. Moving it to the end to match
            ' the other Delete calls would shift every value by one position.
            Dim results() As Object = Me.Invoke("DeleteFacturasEnEsperaMesa", New Object() {MesaId, NumFactura, CodCaja, CodApertura})
            ' Like the other Delete calls, the String reply is returned uninspected. A Nothing
            ' reply reaches the caller as Nothing.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub DeleteFacturasEnEsperaMesaAsync(ByVal MesaId As String, ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String)
            ' Forwards the four Strings in signature order, with a Nothing userState.
            Me.DeleteFacturasEnEsperaMesaAsync(MesaId, NumFactura, CodCaja, CodApertura, Nothing)
        End Sub
        
        Public Overloads Sub DeleteFacturasEnEsperaMesaAsync(ByVal MesaId As String, ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.DeleteFacturasEnEsperaMesaOperationCompleted Is Nothing) Then
                Me.DeleteFacturasEnEsperaMesaOperationCompleted = AddressOf Me.OnDeleteFacturasEnEsperaMesaOperationCompleted
            End If
            ' The asynchronous array must keep MesaId first as well, or the service receives the
            ' table id in the invoice-number slot.
            Me.InvokeAsync("DeleteFacturasEnEsperaMesa", New Object() {MesaId, NumFactura, CodCaja, CodApertura}, Me.DeleteFacturasEnEsperaMesaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises DeleteFacturasEnEsperaMesaCompleted. The String reply is at index 0 of the
        ''' forwarded Results when Error is Nothing.
        ''' </summary>
        Private Sub OnDeleteFacturasEnEsperaMesaOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteFacturasEnEsperaMesaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteFacturasEnEsperaMesaCompleted(Me, New DeleteFacturasEnEsperaMesaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
