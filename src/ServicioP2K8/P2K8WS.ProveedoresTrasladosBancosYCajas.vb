' A SOAP web service client in which each remote operation can be called in three ways: a blocking
' function that sends the call with Invoke and casts the first reply value, two Async overloads
' that send it with InvokeAsync, and a private callback that turns the completion into a typed
' Completed event. The operations look up suppliers and log errors, read, integrate and mark
' merchandise transfers, and read and synchronize banks, cash boxes and cards. DataSets carry
' tables in both directions, and strings carry the replies. Each operation keeps its own callback
' field, created on its first async call and reused after that, and its own event. A handler must
' be attached to that event by the time the reply arrives, or the result is dropped.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ServicioP2K8
    
    Partial Public Class P2K8WS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateLogErrorIntegradorFactAnuladaProveedor", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateLogErrorIntegradorFactAnuladaProveedor(ByVal NumDoc As String, ByVal IdSucursal As String, ByVal LogErrorIntegrador As String) As String
            ' Invoke looks up the method of this class whose name equals the string, so the string
            ' must change with the function name. It serializes the array items in order into the
            ' wrapped request element, one child element per parameter, each named after its
            ' parameter. It blocks until the reply comes and throws on a SOAP fault or a transport
            ' failure instead of returning. Renaming or reordering parameters therefore changes
            ' the message the service receives.
            Dim results() As Object = Me.Invoke("UpdateLogErrorIntegradorFactAnuladaProveedor", New Object() {NumDoc, IdSucursal, LogErrorIntegrador})
            ' The reply array holds the return value at index 0. CType of a Nothing item yields
            ' Nothing, so a null reply reaches the caller as Nothing rather than as an error.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateLogErrorIntegradorFactAnuladaProveedorAsync(ByVal NumDoc As String, ByVal IdSucursal As String, ByVal LogErrorIntegrador As String)
            ' This overload delegates with Nothing as userState, so the Completed handler sees
            ' Nothing in UserState and cannot tell overlapping calls of this operation apart by
            ' state.
            Me.UpdateLogErrorIntegradorFactAnuladaProveedorAsync(NumDoc, IdSucursal, LogErrorIntegrador, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateLogErrorIntegradorFactAnuladaProveedorAsync(ByVal NumDoc As String, ByVal IdSucursal As String, ByVal LogErrorIntegrador As String, ByVal userState As Object)
            ' The callback delegate is built only on the first async call of this operation and is
            ' kept in the field, so later calls reuse the same instance.
            If (Me.UpdateLogErrorIntegradorFactAnuladaProveedorOperationCompleted Is Nothing) Then
                Me.UpdateLogErrorIntegradorFactAnuladaProveedorOperationCompleted = AddressOf Me.OnUpdateLogErrorIntegradorFactAnuladaProveedorOperationCompleted
            End If
            ' InvokeAsync returns at once. The reply, error or cancellation comes back later
            ' through the callback, which the base class posts through the synchronization context
            ' captured when the call started, so on a UI thread the event is raised on that
            ' thread.
            Me.InvokeAsync("UpdateLogErrorIntegradorFactAnuladaProveedor", New Object() {NumDoc, IdSucursal, LogErrorIntegrador}, Me.UpdateLogErrorIntegradorFactAnuladaProveedorOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once for each finished async call of this operation, whether it succeeded, failed
        ''' or was cancelled.
        ''' </summary>
        Private Sub OnUpdateLogErrorIntegradorFactAnuladaProveedorOperationCompleted(ByVal arg As Object)
            ' The backing delegate of the Completed event is Nothing while no handler is attached.
            ' In that case this check skips building the arguments, and the reply is discarded.
            If (Not (Me.UpdateLogErrorIntegradorFactAnuladaProveedorCompletedEvent) Is Nothing) Then
                ' The base class hands this callback an InvokeCompletedEventArgs, so the cast
                ' matches for calls started by the InvokeAsync above.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed into the operation's own
                ' argument type so handlers get a typed view. Error is not thrown here, so a
                ' failed call still raises the event and the handler has to check it.
                RaiseEvent UpdateLogErrorIntegradorFactAnuladaProveedorCompleted(Me, New UpdateLogErrorIntegradorFactAnuladaProveedorCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetProveedorSelectRif", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProveedorSelectRif(ByVal Rif As String) As System.Data.DataSet
            ' The one-element array supplies the single Rif argument. Invoke pairs items with
            ' parameters by position, so the array length must equal the parameter count.
            Dim results() As Object = Me.Invoke("GetProveedorSelectRif", New Object() {Rif})
            ' The DataSet is rebuilt from the serialized reply, schema and rows, so it is a fresh
            ' object whose tables are whatever the service put in the message.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetProveedorSelectRifAsync(ByVal Rif As String)
            ' Nothing becomes the userState that the GetProveedorSelectRifCompleted handler
            ' receives.
            Me.GetProveedorSelectRifAsync(Rif, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetProveedorSelectRifAsync(ByVal Rif As String, ByVal userState As Object)
            ' Created lazily, like every other operation's callback. Without this assignment
            ' InvokeAsync would get a null callback and no event would ever be raised.
            If (Me.GetProveedorSelectRifOperationCompleted Is Nothing) Then
                Me.GetProveedorSelectRifOperationCompleted = AddressOf Me.OnGetProveedorSelectRifOperationCompleted
            End If
            ' The Sub returns nothing, so the caller must read the DataSet from the Completed
            ' event arguments rather than from this call.
            Me.InvokeAsync("GetProveedorSelectRif", New Object() {Rif}, Me.GetProveedorSelectRifOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProveedorSelectRifOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the lookup result is lost once this check fails.
            If (Not (Me.GetProveedorSelectRifCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetProveedorSelectRifCompleted(Me, New GetProveedorSelectRifCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitIntegrarPrveedor2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitIntegrarPrveedor2K8(ByVal Datos As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet) As String
            ' Both DataSets are serialized whole, schema included, so message size grows with
            ' Datos. Datos must come first and DatosConfiguracion second, matching the parameter
            ' order that Invoke follows.
            Dim results() As Object = Me.Invoke("ProfitIntegrarPrveedor2K8", New Object() {Datos, DatosConfiguracion})
            ' The string reply is what the caller gets back on success. A failure surfaces as an
            ' exception from Invoke, not as a special string produced here.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProfitIntegrarPrveedor2K8Async(ByVal Datos As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet)
            ' Delegates with Nothing as state, so several pending integrations started through
            ' this overload look alike in their Completed handlers.
            Me.ProfitIntegrarPrveedor2K8Async(Datos, DatosConfiguracion, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProfitIntegrarPrveedor2K8Async(ByVal Datos As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet, ByVal userState As Object)
            ' Shared by every async call of this operation, so all their completions run the same
            ' callback.
            If (Me.ProfitIntegrarPrveedor2K8OperationCompleted Is Nothing) Then
                Me.ProfitIntegrarPrveedor2K8OperationCompleted = AddressOf Me.OnProfitIntegrarPrveedor2K8OperationCompleted
            End If
            ' userState is handed through unchanged and returned in the event arguments. That lets
            ' one handler match each reply to the integration that produced it.
            Me.InvokeAsync("ProfitIntegrarPrveedor2K8", New Object() {Datos, DatosConfiguracion}, Me.ProfitIntegrarPrveedor2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitIntegrarPrveedor2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitIntegrarPrveedor2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the string reply through the typed arguments together with any
                ' Error from the call.
                RaiseEvent ProfitIntegrarPrveedor2K8Completed(Me, New ProfitIntegrarPrveedor2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTrasladosMercanciaHDRConsolidadoIntegrar", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTrasladosMercanciaHDRConsolidadoIntegrar() As System.Data.DataSet
            ' New Object(-1) {} declares an upper bound of -1, which in VB gives a zero-length
            ' array. The request element therefore goes out with no children, matching the
            ' parameterless signature.
            Dim results() As Object = Me.Invoke("GetTrasladosMercanciaHDRConsolidadoIntegrar", New Object(-1) {})
            ' The returned DataSet can hold several tables. This proxy does not inspect them; it
            ' only casts the first reply value.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetTrasladosMercanciaHDRConsolidadoIntegrarAsync()
            ' Nothing is the only state this overload can pass, so use the other overload to
            ' distinguish calls.
            Me.GetTrasladosMercanciaHDRConsolidadoIntegrarAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetTrasladosMercanciaHDRConsolidadoIntegrarAsync(ByVal userState As Object)
            ' On the first async call the field is still Nothing and the delegate is created.
            ' Every later call skips this branch.
            If (Me.GetTrasladosMercanciaHDRConsolidadoIntegrarOperationCompleted Is Nothing) Then
                Me.GetTrasladosMercanciaHDRConsolidadoIntegrarOperationCompleted = AddressOf Me.OnGetTrasladosMercanciaHDRConsolidadoIntegrarOperationCompleted
            End If
            ' Uses the same empty array as the blocking call. It must stay empty because Invoke
            ' pairs array items with method parameters by position and this method has none.
            Me.InvokeAsync("GetTrasladosMercanciaHDRConsolidadoIntegrar", New Object(-1) {}, Me.GetTrasladosMercanciaHDRConsolidadoIntegrarOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTrasladosMercanciaHDRConsolidadoIntegrarOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTrasladosMercanciaHDRConsolidadoIntegrarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised on the captured context with the reply wrapped in the operation's own
                ' argument type.
                RaiseEvent GetTrasladosMercanciaHDRConsolidadoIntegrarCompleted(Me, New GetTrasladosMercanciaHDRConsolidadoIntegrarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTablasTrasladosMercanciaConsolidadoIntegrar", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasTrasladosMercanciaConsolidadoIntegrar(ByVal NDocumento As String, ByVal IdSucursal As String) As System.Data.DataSet
            ' Example: calling with NDocumento "A" and IdSucursal "B" builds {"A", "B"}, so item 0
            ' fills NDocumento and item 1 fills IdSucursal. Both are String, so swapped arguments
            ' at the call site compile and are sent swapped.
            Dim results() As Object = Me.Invoke("GetTablasTrasladosMercanciaConsolidadoIntegrar", New Object() {NDocumento, IdSucursal})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetTablasTrasladosMercanciaConsolidadoIntegrarAsync(ByVal NDocumento As String, ByVal IdSucursal As String)
            ' Adds Nothing as the third argument and forwards the two strings in their original
            ' order.
            Me.GetTablasTrasladosMercanciaConsolidadoIntegrarAsync(NDocumento, IdSucursal, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetTablasTrasladosMercanciaConsolidadoIntegrarAsync(ByVal NDocumento As String, ByVal IdSucursal As String, ByVal userState As Object)
            ' The same lazy creation of the callback as in the other operations, kept in a field
            ' of its own.
            If (Me.GetTablasTrasladosMercanciaConsolidadoIntegrarOperationCompleted Is Nothing) Then
                Me.GetTablasTrasladosMercanciaConsolidadoIntegrarOperationCompleted = AddressOf Me.OnGetTablasTrasladosMercanciaConsolidadoIntegrarOperationCompleted
            End If
            ' The two strings are serialized in the order given here, which matches the blocking
            ' call.
            Me.InvokeAsync("GetTablasTrasladosMercanciaConsolidadoIntegrar", New Object() {NDocumento, IdSucursal}, Me.GetTablasTrasladosMercanciaConsolidadoIntegrarOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTablasTrasladosMercanciaConsolidadoIntegrarOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTablasTrasladosMercanciaConsolidadoIntegrarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler receives the DataSet through the typed arguments, or the Error if
                ' the call failed.
                RaiseEvent GetTablasTrasladosMercanciaConsolidadoIntegrarCompleted(Me, New GetTablasTrasladosMercanciaConsolidadoIntegrarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitIntegrarTrasladoMercancia2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitIntegrarTrasladoMercancia2K8(ByVal DatosTraslados As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet) As String
            ' DatosTraslados goes first and DatosConfiguracion second. Both are DataSet, so the
            ' compiler does not catch them being swapped, and the service would get each set under
            ' the other's element name.
            Dim results() As Object = Me.Invoke("ProfitIntegrarTrasladoMercancia2K8", New Object() {DatosTraslados, DatosConfiguracion})
            ' The reply string is returned as is. Interpreting it is up to the caller.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProfitIntegrarTrasladoMercancia2K8Async(ByVal DatosTraslados As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet)
            ' Forwards both DataSets unchanged with Nothing as state.
            Me.ProfitIntegrarTrasladoMercancia2K8Async(DatosTraslados, DatosConfiguracion, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProfitIntegrarTrasladoMercancia2K8Async(ByVal DatosTraslados As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet, ByVal userState As Object)
            ' Without this lazy assignment, the first async integration would start with no
            ' callback, and its completion would never reach
            ' ProfitIntegrarTrasladoMercancia2K8Completed.
            If (Me.ProfitIntegrarTrasladoMercancia2K8OperationCompleted Is Nothing) Then
                Me.ProfitIntegrarTrasladoMercancia2K8OperationCompleted = AddressOf Me.OnProfitIntegrarTrasladoMercancia2K8OperationCompleted
            End If
            ' Returns before the transfer is sent. Any exception from the service shows up later
            ' in the event arguments' Error, not here.
            Me.InvokeAsync("ProfitIntegrarTrasladoMercancia2K8", New Object() {DatosTraslados, DatosConfiguracion}, Me.ProfitIntegrarTrasladoMercancia2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitIntegrarTrasladoMercancia2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitIntegrarTrasladoMercancia2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised even when the integration failed or was cancelled, so handlers must check
                ' Error and Cancelled before using the reply.
                RaiseEvent ProfitIntegrarTrasladoMercancia2K8Completed(Me, New ProfitIntegrarTrasladoMercancia2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateTrasladoMercanciaIntegradoProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateTrasladoMercanciaIntegradoProfit(ByVal NumDoc As String, ByVal IdSucursal As String, ByVal NumDocERP As String) As String
            ' Example: NumDoc "1", IdSucursal "2", NumDocERP "3" become {"1", "2", "3"} at
            ' positions 0, 1 and 2. All three are String, so their order at the call site is the
            ' only thing keeping them in the right elements.
            Dim results() As Object = Me.Invoke("UpdateTrasladoMercanciaIntegradoProfit", New Object() {NumDoc, IdSucursal, NumDocERP})
            ' Returns the service's string reply, or Nothing if the reply is null.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateTrasladoMercanciaIntegradoProfitAsync(ByVal NumDoc As String, ByVal IdSucursal As String, ByVal NumDocERP As String)
            ' Delegates with Nothing as state while keeping the argument order.
            Me.UpdateTrasladoMercanciaIntegradoProfitAsync(NumDoc, IdSucursal, NumDocERP, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateTrasladoMercanciaIntegradoProfitAsync(ByVal NumDoc As String, ByVal IdSucursal As String, ByVal NumDocERP As String, ByVal userState As Object)
            ' Created once per proxy instance and reused by every later call of this operation.
            If (Me.UpdateTrasladoMercanciaIntegradoProfitOperationCompleted Is Nothing) Then
                Me.UpdateTrasladoMercanciaIntegradoProfitOperationCompleted = AddressOf Me.OnUpdateTrasladoMercanciaIntegradoProfitOperationCompleted
            End If
            ' The array order must stay the same as in the blocking call, because both build the
            ' same request message.
            Me.InvokeAsync("UpdateTrasladoMercanciaIntegradoProfit", New Object() {NumDoc, IdSucursal, NumDocERP}, Me.UpdateTrasladoMercanciaIntegradoProfitOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateTrasladoMercanciaIntegradoProfitOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateTrasladoMercanciaIntegradoProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A cancelled call also raises this event, with Cancelled set.
                RaiseEvent UpdateTrasladoMercanciaIntegradoProfitCompleted(Me, New UpdateTrasladoMercanciaIntegradoProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateLogErrorIntegradorTrasladoMercancia", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateLogErrorIntegradorTrasladoMercancia(ByVal NumDoc As String, ByVal IdSucursal As String, ByVal LogErrorIntegrador As String) As String
            ' Same three-string layout as UpdateLogErrorIntegradorFactAnuladaProveedor. The
            ' different method name and SOAPAction route it to a separate operation, so mixing up
            ' the two calls still compiles.
            Dim results() As Object = Me.Invoke("UpdateLogErrorIntegradorTrasladoMercancia", New Object() {NumDoc, IdSucursal, LogErrorIntegrador})
            ' The reply is cast to String. A non-string reply would throw an InvalidCastException
            ' here.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateLogErrorIntegradorTrasladoMercanciaAsync(ByVal NumDoc As String, ByVal IdSucursal As String, ByVal LogErrorIntegrador As String)
            ' Passes Nothing as userState to the full overload.
            Me.UpdateLogErrorIntegradorTrasladoMercanciaAsync(NumDoc, IdSucursal, LogErrorIntegrador, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateLogErrorIntegradorTrasladoMercanciaAsync(ByVal NumDoc As String, ByVal IdSucursal As String, ByVal LogErrorIntegrador As String, ByVal userState As Object)
            ' The lazily created callback is stored per operation, so this method never shares a
            ' delegate with other operations.
            If (Me.UpdateLogErrorIntegradorTrasladoMercanciaOperationCompleted Is Nothing) Then
                Me.UpdateLogErrorIntegradorTrasladoMercanciaOperationCompleted = AddressOf Me.OnUpdateLogErrorIntegradorTrasladoMercanciaOperationCompleted
            End If
            ' The error text travels as the third item, after the document number and branch id.
            Me.InvokeAsync("UpdateLogErrorIntegradorTrasladoMercancia", New Object() {NumDoc, IdSucursal, LogErrorIntegrador}, Me.UpdateLogErrorIntegradorTrasladoMercanciaOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateLogErrorIntegradorTrasladoMercanciaOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateLogErrorIntegradorTrasladoMercanciaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers get the reply or the failure through the typed arguments.
                RaiseEvent UpdateLogErrorIntegradorTrasladoMercanciaCompleted(Me, New UpdateLogErrorIntegradorTrasladoMercanciaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetBancos2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetBancos2K8() As System.Data.DataSet
            ' Sends an empty request; New Object(-1) {} is a zero-length array.
            Dim results() As Object = Me.Invoke("ProfitGetBancos2K8", New Object(-1) {})
            ' The bank tables come back as a DataSet rebuilt from the reply. This proxy does not
            ' check its tables or rows.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProfitGetBancos2K8Async()
            ' Forwards with Nothing as state.
            Me.ProfitGetBancos2K8Async(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProfitGetBancos2K8Async(ByVal userState As Object)
            ' Creates the bank callback on first use only.
            If (Me.ProfitGetBancos2K8OperationCompleted Is Nothing) Then
                Me.ProfitGetBancos2K8OperationCompleted = AddressOf Me.OnProfitGetBancos2K8OperationCompleted
            End If
            ' The empty parameter array matches the blocking call. Adding items would misalign
            ' with the parameterless method.
            Me.InvokeAsync("ProfitGetBancos2K8", New Object(-1) {}, Me.ProfitGetBancos2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitGetBancos2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitGetBancos2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the bank DataSet in the typed arguments, unless Error or
                ' Cancelled is set.
                RaiseEvent ProfitGetBancos2K8Completed(Me, New ProfitGetBancos2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitSincronizarBancos2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarBancos2K8(ByVal Datos As System.Data.DataSet) As String
            ' The single Datos DataSet is serialized whole, schema included, as the only child of
            ' the request element.
            Dim results() As Object = Me.Invoke("ProfitSincronizarBancos2K8", New Object() {Datos})
            ' The string reply is passed back as is. A fault surfaces as an exception from Invoke
            ' instead.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProfitSincronizarBancos2K8Async(ByVal Datos As System.Data.DataSet)
            ' Adds Nothing as state and delegates.
            Me.ProfitSincronizarBancos2K8Async(Datos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProfitSincronizarBancos2K8Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            ' Lazily creates this operation's own callback.
            If (Me.ProfitSincronizarBancos2K8OperationCompleted Is Nothing) Then
                Me.ProfitSincronizarBancos2K8OperationCompleted = AddressOf Me.OnProfitSincronizarBancos2K8OperationCompleted
            End If
            ' Like the blocking call, this sends a one-item array, so the parameter count lines up
            ' with the method.
            Me.InvokeAsync("ProfitSincronizarBancos2K8", New Object() {Datos}, Me.ProfitSincronizarBancos2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitSincronizarBancos2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitSincronizarBancos2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Completed event fires for success, failure and cancellation alike.
                RaiseEvent ProfitSincronizarBancos2K8Completed(Me, New ProfitSincronizarBancos2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetCajas2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetCajas2K8() As System.Data.DataSet
            ' Parameterless request, built with a zero-length array like the other Get operations
            ' without arguments.
            Dim results() As Object = Me.Invoke("ProfitGetCajas2K8", New Object(-1) {})
            ' Returns the cash box DataSet built from the reply, or Nothing if the reply is null.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProfitGetCajas2K8Async()
            ' Delegates with Nothing as state.
            Me.ProfitGetCajas2K8Async(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProfitGetCajas2K8Async(ByVal userState As Object)
            ' This operation's callback is created only on its first async call.
            If (Me.ProfitGetCajas2K8OperationCompleted Is Nothing) Then
                Me.ProfitGetCajas2K8OperationCompleted = AddressOf Me.OnProfitGetCajas2K8OperationCompleted
            End If
            ' Sends no arguments and returns immediately. The result arrives through the Completed
            ' event.
            Me.InvokeAsync("ProfitGetCajas2K8", New Object(-1) {}, Me.ProfitGetCajas2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitGetCajas2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitGetCajas2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the cash box DataSet through the typed arguments.
                RaiseEvent ProfitGetCajas2K8Completed(Me, New ProfitGetCajas2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitSincronizarCajas2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarCajas2K8(ByVal Datos As System.Data.DataSet) As String
            ' Sends Datos as the only argument, serialized whole into the request.
            Dim results() As Object = Me.Invoke("ProfitSincronizarCajas2K8", New Object() {Datos})
            ' Returns the service's string reply unchanged.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProfitSincronizarCajas2K8Async(ByVal Datos As System.Data.DataSet)
            ' Forwards Datos with Nothing as userState.
            Me.ProfitSincronizarCajas2K8Async(Datos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProfitSincronizarCajas2K8Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            ' Lazily creates the callback the same way as for banks and cards, but in its own
            ' field.
            If (Me.ProfitSincronizarCajas2K8OperationCompleted Is Nothing) Then
                Me.ProfitSincronizarCajas2K8OperationCompleted = AddressOf Me.OnProfitSincronizarCajas2K8OperationCompleted
            End If
            ' userState is handed through unchanged so the handler can tell pending
            ' synchronizations apart.
            Me.InvokeAsync("ProfitSincronizarCajas2K8", New Object() {Datos}, Me.ProfitSincronizarCajas2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitSincronizarCajas2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitSincronizarCajas2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised with the reply or the Error of the synchronization.
                RaiseEvent ProfitSincronizarCajas2K8Completed(Me, New ProfitSincronizarCajas2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetTarjetas2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetTarjetas2K8() As System.Data.DataSet
            ' Empty request for the card tables.
            Dim results() As Object = Me.Invoke("ProfitGetTarjetas2K8", New Object(-1) {})
            ' The cast to DataSet throws if the first reply value is some other type, and passes
            ' Nothing through.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProfitGetTarjetas2K8Async()
            ' Delegates with Nothing as state.
            Me.ProfitGetTarjetas2K8Async(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProfitGetTarjetas2K8Async(ByVal userState As Object)
            ' Creates this operation's callback on its first async call.
            If (Me.ProfitGetTarjetas2K8OperationCompleted Is Nothing) Then
                Me.ProfitGetTarjetas2K8OperationCompleted = AddressOf Me.OnProfitGetTarjetas2K8OperationCompleted
            End If
            ' Returns before the reply. Subscribe to ProfitGetTarjetas2K8Completed to receive the
            ' tables.
            Me.InvokeAsync("ProfitGetTarjetas2K8", New Object(-1) {}, Me.ProfitGetTarjetas2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitGetTarjetas2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitGetTarjetas2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the card DataSet through the typed arguments.
                RaiseEvent ProfitGetTarjetas2K8Completed(Me, New ProfitGetTarjetas2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitSincronizarTarjetas2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarTarjetas2K8(ByVal Datos As System.Data.DataSet) As String
            ' Datos is the only parameter and is serialized whole into the request.
            Dim results() As Object = Me.Invoke("ProfitSincronizarTarjetas2K8", New Object() {Datos})
            ' Returns the string reply. A fault surfaces as an exception from Invoke.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProfitSincronizarTarjetas2K8Async(ByVal Datos As System.Data.DataSet)
            ' Forwards Datos with Nothing as state.
            Me.ProfitSincronizarTarjetas2K8Async(Datos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProfitSincronizarTarjetas2K8Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            ' The last operation's callback follows the same lazy pattern as all the others above.
            If (Me.ProfitSincronizarTarjetas2K8OperationCompleted Is Nothing) Then
                Me.ProfitSincronizarTarjetas2K8OperationCompleted = AddressOf Me.OnProfitSincronizarTarjetas2K8OperationCompleted
            End If
            ' Starts the synchronization and returns at once. The string reply arrives through the
            ' Completed event.
            Me.InvokeAsync("ProfitSincronizarTarjetas2K8", New Object() {Datos}, Me.ProfitSincronizarTarjetas2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitSincronizarTarjetas2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitSincronizarTarjetas2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised even when the call failed or was cancelled, so handlers must check Error
                ' and Cancelled before reading the reply.
                RaiseEvent ProfitSincronizarTarjetas2K8Completed(Me, New ProfitSincronizarTarjetas2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
