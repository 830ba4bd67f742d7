' Client-side SOAP calls to a remote web service, one group per operation named after
' devoluciones, compuestos, notas de recepción, ajustes, integration settings, client lookup by
' Rif and pending facturas. Each group pairs a blocking function with an async overload pair. The
' blocking function hands the operation name and an argument array to Invoke and casts the first
' result. The async overload without a state forwards Nothing, and the other lazily stores its
' private completion handler as a SendOrPostCallback in a per-operation field before calling
' InvokeAsync. When the call ends, that handler wraps results, error, cancel flag and user state
' in an operation-specific args object and raises the matching Completed event, but only when a
' handler is attached.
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
        
        ''' <summary>
        ''' Completion callback for the CreateDevolucionProveedor2K8 async call; InvokeAsync calls
        ''' it through the stored SendOrPostCallback with the outcome boxed as Object, so the
        ''' signature must stay (ByVal arg As Object).
        ''' </summary>
        Private Sub OnCreateDevolucionProveedor2K8OperationCompleted(ByVal arg As Object)
            ' CreateDevolucionProveedor2K8CompletedEvent is the hidden delegate field Visual Basic
            ' creates for the event; testing it first means no event args object is built when
            ' nobody subscribed.
            If (Not (Me.CreateDevolucionProveedor2K8CompletedEvent) Is Nothing) Then
                ' InvokeAsync passes an InvokeCompletedEventArgs to its callback, so this
                ' conversion succeeds; wiring the handler to any other source would raise
                ' InvalidCastException here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values are copied from the framework args as they are; Results is the
                ' array of return values, Error holds the exception if the call failed, and
                ' UserState is the object given to the Async overload.
                RaiseEvent CreateDevolucionProveedor2K8Completed(Me, New CreateDevolucionProveedor2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateDevolucionProveedorProfit2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateDevolucionProveedorProfit2K8(ByVal Datos As System.Data.DataSet) As String
            ' Invoke finds the SOAP metadata of this function by the name string, so the string
            ' must equal the function's own name; renaming one without the other breaks the call.
            ' The attribute above supplies the SOAPAction, literal encoding and wrapped style, so
            ' the DataSet travels inside an element named after the operation. The call blocks
            ' until the reply arrives, and a server fault surfaces as a SoapException.
            Dim results() As Object = Me.Invoke("UpdateDevolucionProveedorProfit2K8", New Object() {Datos})
            ' results(0) is the operation's return value; a reply without a value yields Nothing,
            ' which CType passes through to the caller unchanged.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateDevolucionProveedorProfit2K8Async(ByVal Datos As System.Data.DataSet)
            ' Forwards Nothing as userState, so the later
            ' UpdateDevolucionProveedorProfit2K8Completed event reports UserState as Nothing.
            Me.UpdateDevolucionProveedorProfit2K8Async(Datos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateDevolucionProveedorProfit2K8Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            ' The callback delegate is built only on the first async call of this operation on
            ' this proxy instance and reused afterwards.
            If (Me.UpdateDevolucionProveedorProfit2K8OperationCompleted Is Nothing) Then
                Me.UpdateDevolucionProveedorProfit2K8OperationCompleted = AddressOf Me.OnUpdateDevolucionProveedorProfit2K8OperationCompleted
            End If
            ' InvokeAsync returns at once; the callback is posted through the synchronization
            ' context current when this line runs, so in a Windows Forms caller the Completed
            ' event fires on the UI thread.
            Me.InvokeAsync("UpdateDevolucionProveedorProfit2K8", New Object() {Datos}, Me.UpdateDevolucionProveedorProfit2K8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the framework's completion data for UpdateDevolucionProveedorProfit2K8 into its
        ''' typed event.
        ''' </summary>
        Private Sub OnUpdateDevolucionProveedorProfit2K8OperationCompleted(ByVal arg As Object)
            ' Skips all work when no handler is attached to
            ' UpdateDevolucionProveedorProfit2K8Completed.
            If (Not (Me.UpdateDevolucionProveedorProfit2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateDevolucionProveedorProfit2K8Completed(Me, New UpdateDevolucionProveedorProfit2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetGeneracionCompuestos2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetGeneracionCompuestos2K8(ByVal ListaAlmacenes As String) As System.Data.DataSet
            ' ListaAlmacenes goes as a single string element; this code neither splits nor checks
            ' it, so any list format is whatever the service accepts.
            Dim results() As Object = Me.Invoke("ProfitGetGeneracionCompuestos2K8", New Object() {ListaAlmacenes})
            ' The reply's DataSet is deserialized with its schema and rows; an empty reply gives
            ' Nothing, so callers should test before reading Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProfitGetGeneracionCompuestos2K8Async(ByVal ListaAlmacenes As String)
            ' Short form of the async call; the event will carry UserState Nothing.
            Me.ProfitGetGeneracionCompuestos2K8Async(ListaAlmacenes, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProfitGetGeneracionCompuestos2K8Async(ByVal ListaAlmacenes As String, ByVal userState As Object)
            ' Lazy setup of the SendOrPostCallback for ProfitGetGeneracionCompuestos2K8, done once
            ' per proxy instance.
            If (Me.ProfitGetGeneracionCompuestos2K8OperationCompleted Is Nothing) Then
                Me.ProfitGetGeneracionCompuestos2K8OperationCompleted = AddressOf Me.OnProfitGetGeneracionCompuestos2K8OperationCompleted
            End If
            ' The argument array holds one element, ListaAlmacenes, in the same position as the
            ' blocking function's parameter.
            Me.InvokeAsync("ProfitGetGeneracionCompuestos2K8", New Object() {ListaAlmacenes}, Me.ProfitGetGeneracionCompuestos2K8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when ProfitGetGeneracionCompuestos2K8 ends, whether it succeeded, failed or was
        ''' cancelled; all three cases arrive through the same args.
        ''' </summary>
        Private Sub OnProfitGetGeneracionCompuestos2K8OperationCompleted(ByVal arg As Object)
            ' No subscriber, no event and no args allocation.
            If (Not (Me.ProfitGetGeneracionCompuestos2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitGetGeneracionCompuestos2K8Completed(Me, New ProfitGetGeneracionCompuestos2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetGeneracionCompuestosRenglones2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetGeneracionCompuestosRenglones2K8(ByVal GeneNum As Integer) As System.Data.DataSet
            ' GeneNum is serialized as an XML integer, e.g. 15 becomes a GeneNum element holding
            ' the text 15 inside the wrapper element named
            ' ProfitGetGeneracionCompuestosRenglones2K8.
            Dim results() As Object = Me.Invoke("ProfitGetGeneracionCompuestosRenglones2K8", New Object() {GeneNum})
            ' Returns the DataSet from the reply as it is, or Nothing if the reply carries none.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProfitGetGeneracionCompuestosRenglones2K8Async(ByVal GeneNum As Integer)
            ' Delegates to the two-argument overload with no user state.
            Me.ProfitGetGeneracionCompuestosRenglones2K8Async(GeneNum, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProfitGetGeneracionCompuestosRenglones2K8Async(ByVal GeneNum As Integer, ByVal userState As Object)
            ' Creates the delegate for
            ' OnProfitGetGeneracionCompuestosRenglones2K8OperationCompleted the first time only.
            If (Me.ProfitGetGeneracionCompuestosRenglones2K8OperationCompleted Is Nothing) Then
                Me.ProfitGetGeneracionCompuestosRenglones2K8OperationCompleted = AddressOf Me.OnProfitGetGeneracionCompuestosRenglones2K8OperationCompleted
            End If
            ' GeneNum is boxed into the Object array; Invoke and InvokeAsync match array positions
            ' to the parameters in order.
            Me.InvokeAsync("ProfitGetGeneracionCompuestosRenglones2K8", New Object() {GeneNum}, Me.ProfitGetGeneracionCompuestosRenglones2K8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ProfitGetGeneracionCompuestosRenglones2K8Completed with the outcome of the async
        ''' call.
        ''' </summary>
        Private Sub OnProfitGetGeneracionCompuestosRenglones2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitGetGeneracionCompuestosRenglones2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitGetGeneracionCompuestosRenglones2K8Completed(Me, New ProfitGetGeneracionCompuestosRenglones2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateGeneracionCompuestosProfit2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateGeneracionCompuestosProfit2K8(ByVal DatosCompuestos As System.Data.DataSet) As String
            ' Sends DatosCompuestos as the only SOAP parameter; the whole DataSet, schema
            ' included, is written into the request body.
            Dim results() As Object = Me.Invoke("CreateGeneracionCompuestosProfit2K8", New Object() {DatosCompuestos})
            ' The string reply is returned unchanged; what it signals is decided by the service.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CreateGeneracionCompuestosProfit2K8Async(ByVal DatosCompuestos As System.Data.DataSet)
            ' No user state is attached to this call.
            Me.CreateGeneracionCompuestosProfit2K8Async(DatosCompuestos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CreateGeneracionCompuestosProfit2K8Async(ByVal DatosCompuestos As System.Data.DataSet, ByVal userState As Object)
            ' Reuses the same callback delegate across calls once it exists.
            If (Me.CreateGeneracionCompuestosProfit2K8OperationCompleted Is Nothing) Then
                Me.CreateGeneracionCompuestosProfit2K8OperationCompleted = AddressOf Me.OnCreateGeneracionCompuestosProfit2K8OperationCompleted
            End If
            ' Starts the non-blocking request for CreateGeneracionCompuestosProfit2K8 and returns
            ' without waiting.
            Me.InvokeAsync("CreateGeneracionCompuestosProfit2K8", New Object() {DatosCompuestos}, Me.CreateGeneracionCompuestosProfit2K8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler that builds CreateGeneracionCompuestosProfit2K8CompletedEventArgs
        ''' from the framework args.
        ''' </summary>
        Private Sub OnCreateGeneracionCompuestosProfit2K8OperationCompleted(ByVal arg As Object)
            ' The event is raised only when at least one handler is attached.
            If (Not (Me.CreateGeneracionCompuestosProfit2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateGeneracionCompuestosProfit2K8Completed(Me, New CreateGeneracionCompuestosProfit2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateGeneracionCompuestosProfit2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateGeneracionCompuestosProfit2K8(ByVal GeneNum As Integer) As String
            ' Takes only an Integer key; the operation name string must keep matching this
            ' function's name for Invoke to find its metadata.
            Dim results() As Object = Me.Invoke("UpdateGeneracionCompuestosProfit2K8", New Object() {GeneNum})
            ' An absent string in the reply comes back as Nothing, not as an empty string.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateGeneracionCompuestosProfit2K8Async(ByVal GeneNum As Integer)
            ' Forwards with userState Nothing.
            Me.UpdateGeneracionCompuestosProfit2K8Async(GeneNum, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateGeneracionCompuestosProfit2K8Async(ByVal GeneNum As Integer, ByVal userState As Object)
            ' First async call on this instance stores the handler delegate for
            ' UpdateGeneracionCompuestosProfit2K8.
            If (Me.UpdateGeneracionCompuestosProfit2K8OperationCompleted Is Nothing) Then
                Me.UpdateGeneracionCompuestosProfit2K8OperationCompleted = AddressOf Me.OnUpdateGeneracionCompuestosProfit2K8OperationCompleted
            End If
            ' Passing a user state lets a caller tell several pending
            ' UpdateGeneracionCompuestosProfit2K8 calls apart in the event, since UserState is
            ' echoed back.
            Me.InvokeAsync("UpdateGeneracionCompuestosProfit2K8", New Object() {GeneNum}, Me.UpdateGeneracionCompuestosProfit2K8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Relays the outcome of UpdateGeneracionCompuestosProfit2K8 to its Completed event.
        ''' </summary>
        Private Sub OnUpdateGeneracionCompuestosProfit2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateGeneracionCompuestosProfit2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateGeneracionCompuestosProfit2K8Completed(Me, New UpdateGeneracionCompuestosProfit2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetNotaRecepcion2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetNotaRecepcion2K8(ByVal ListaAlmacenes As String) As System.Data.DataSet
            ' Same single-string request shape as ProfitGetGeneracionCompuestos2K8, but sent as
            ' the ProfitGetNotaRecepcion2K8 operation with its own SOAPAction.
            Dim results() As Object = Me.Invoke("ProfitGetNotaRecepcion2K8", New Object() {ListaAlmacenes})
            ' The DataSet from the reply, or Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProfitGetNotaRecepcion2K8Async(ByVal ListaAlmacenes As String)
            ' Short overload; UserState will be Nothing.
            Me.ProfitGetNotaRecepcion2K8Async(ListaAlmacenes, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProfitGetNotaRecepcion2K8Async(ByVal ListaAlmacenes As String, ByVal userState As Object)
            ' Builds the ProfitGetNotaRecepcion2K8 callback once and keeps it in its own field,
            ' separate from other operations.
            If (Me.ProfitGetNotaRecepcion2K8OperationCompleted Is Nothing) Then
                Me.ProfitGetNotaRecepcion2K8OperationCompleted = AddressOf Me.OnProfitGetNotaRecepcion2K8OperationCompleted
            End If
            ' Queues the request; results arrive only through ProfitGetNotaRecepcion2K8Completed.
            Me.InvokeAsync("ProfitGetNotaRecepcion2K8", New Object() {ListaAlmacenes}, Me.ProfitGetNotaRecepcion2K8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the async outcome of ProfitGetNotaRecepcion2K8 in its typed args.
        ''' </summary>
        Private Sub OnProfitGetNotaRecepcion2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitGetNotaRecepcion2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitGetNotaRecepcion2K8Completed(Me, New ProfitGetNotaRecepcion2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateNotaRecepcionProfit2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateNotaRecepcionProfit2K8(ByVal DatosFactCompra As System.Data.DataSet) As String
            ' DatosFactCompra is sent as the single DataSet parameter of
            ' CreateNotaRecepcionProfit2K8; the parameter name here does not change the wire
            ' format, which the attribute and the function name fix.
            Dim results() As Object = Me.Invoke("CreateNotaRecepcionProfit2K8", New Object() {DatosFactCompra})
            ' Returns the service's string reply as it is.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CreateNotaRecepcionProfit2K8Async(ByVal DatosFactCompra As System.Data.DataSet)
            ' No state object is passed.
            Me.CreateNotaRecepcionProfit2K8Async(DatosFactCompra, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CreateNotaRecepcionProfit2K8Async(ByVal DatosFactCompra As System.Data.DataSet, ByVal userState As Object)
            ' The delegate field stays Nothing until the first async call of this operation.
            If (Me.CreateNotaRecepcionProfit2K8OperationCompleted Is Nothing) Then
                Me.CreateNotaRecepcionProfit2K8OperationCompleted = AddressOf Me.OnCreateNotaRecepcionProfit2K8OperationCompleted
            End If
            ' Non-blocking start of CreateNotaRecepcionProfit2K8.
            Me.InvokeAsync("CreateNotaRecepcionProfit2K8", New Object() {DatosFactCompra}, Me.CreateNotaRecepcionProfit2K8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises CreateNotaRecepcionProfit2K8Completed when someone listens.
        ''' </summary>
        Private Sub OnCreateNotaRecepcionProfit2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateNotaRecepcionProfit2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateNotaRecepcionProfit2K8Completed(Me, New CreateNotaRecepcionProfit2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateNotaRecepcionProfit2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateNotaRecepcionProfit2K8(ByVal Datos As System.Data.DataSet) As String
            ' Blocking call that sends Datos and waits for the UpdateNotaRecepcionProfit2K8 reply.
            Dim results() As Object = Me.Invoke("UpdateNotaRecepcionProfit2K8", New Object() {Datos})
            ' Nothing is returned when the reply has no string value.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateNotaRecepcionProfit2K8Async(ByVal Datos As System.Data.DataSet)
            ' Forwards with no user state.
            Me.UpdateNotaRecepcionProfit2K8Async(Datos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateNotaRecepcionProfit2K8Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            ' One delegate per operation per proxy, created lazily.
            If (Me.UpdateNotaRecepcionProfit2K8OperationCompleted Is Nothing) Then
                Me.UpdateNotaRecepcionProfit2K8OperationCompleted = AddressOf Me.OnUpdateNotaRecepcionProfit2K8OperationCompleted
            End If
            ' Starts UpdateNotaRecepcionProfit2K8 asynchronously with the caller's state.
            Me.InvokeAsync("UpdateNotaRecepcionProfit2K8", New Object() {Datos}, Me.UpdateNotaRecepcionProfit2K8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for UpdateNotaRecepcionProfit2K8.
        ''' </summary>
        Private Sub OnUpdateNotaRecepcionProfit2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateNotaRecepcionProfit2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateNotaRecepcionProfit2K8Completed(Me, New UpdateNotaRecepcionProfit2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetAjustes2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetAjustes2K8(ByVal ListaAlmacenes As String) As System.Data.DataSet
            ' Third operation taking ListaAlmacenes as one string; the same list value can be sent
            ' here as to the other list-based reads.
            Dim results() As Object = Me.Invoke("ProfitGetAjustes2K8", New Object() {ListaAlmacenes})
            ' The DataSet from the reply, or Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProfitGetAjustes2K8Async(ByVal ListaAlmacenes As String)
            ' Short form; UserState Nothing.
            Me.ProfitGetAjustes2K8Async(ListaAlmacenes, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProfitGetAjustes2K8Async(ByVal ListaAlmacenes As String, ByVal userState As Object)
            ' Lazy creation of the ProfitGetAjustes2K8 callback delegate.
            If (Me.ProfitGetAjustes2K8OperationCompleted Is Nothing) Then
                Me.ProfitGetAjustes2K8OperationCompleted = AddressOf Me.OnProfitGetAjustes2K8OperationCompleted
            End If
            ' Returns immediately; the outcome comes through ProfitGetAjustes2K8Completed.
            Me.InvokeAsync("ProfitGetAjustes2K8", New Object() {ListaAlmacenes}, Me.ProfitGetAjustes2K8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds ProfitGetAjustes2K8CompletedEventArgs and raises the event.
        ''' </summary>
        Private Sub OnProfitGetAjustes2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitGetAjustes2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitGetAjustes2K8Completed(Me, New ProfitGetAjustes2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateAjusteProfit2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateAjusteProfit2K8(ByVal DatosAjustes As System.Data.DataSet) As String
            ' Sends DatosAjustes as the sole DataSet argument of CreateAjusteProfit2K8.
            Dim results() As Object = Me.Invoke("CreateAjusteProfit2K8", New Object() {DatosAjustes})
            ' The string reply, unchanged.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CreateAjusteProfit2K8Async(ByVal DatosAjustes As System.Data.DataSet)
            ' Forwards with userState Nothing.
            Me.CreateAjusteProfit2K8Async(DatosAjustes, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CreateAjusteProfit2K8Async(ByVal DatosAjustes As System.Data.DataSet, ByVal userState As Object)
            ' Delegate for the CreateAjusteProfit2K8 completion is set up on first use.
            If (Me.CreateAjusteProfit2K8OperationCompleted Is Nothing) Then
                Me.CreateAjusteProfit2K8OperationCompleted = AddressOf Me.OnCreateAjusteProfit2K8OperationCompleted
            End If
            ' Non-blocking start; the argument array mirrors the blocking call's.
            Me.InvokeAsync("CreateAjusteProfit2K8", New Object() {DatosAjustes}, Me.CreateAjusteProfit2K8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Relays the CreateAjusteProfit2K8 outcome.
        ''' </summary>
        Private Sub OnCreateAjusteProfit2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateAjusteProfit2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateAjusteProfit2K8Completed(Me, New CreateAjusteProfit2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateAjustesProfit2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateAjustesProfit2K8(ByVal Datos As System.Data.DataSet) As String
            ' Operation name is plural here (UpdateAjustesProfit2K8) while the create call is
            ' singular; the string must match this function's name exactly, not the create one.
            Dim results() As Object = Me.Invoke("UpdateAjustesProfit2K8", New Object() {Datos})
            ' Returns the string reply or Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateAjustesProfit2K8Async(ByVal Datos As System.Data.DataSet)
            ' No user state supplied.
            Me.UpdateAjustesProfit2K8Async(Datos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateAjustesProfit2K8Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            ' Stores the UpdateAjustesProfit2K8 handler delegate the first time through.
            If (Me.UpdateAjustesProfit2K8OperationCompleted Is Nothing) Then
                Me.UpdateAjustesProfit2K8OperationCompleted = AddressOf Me.OnUpdateAjustesProfit2K8OperationCompleted
            End If
            ' Starts UpdateAjustesProfit2K8 without blocking.
            Me.InvokeAsync("UpdateAjustesProfit2K8", New Object() {Datos}, Me.UpdateAjustesProfit2K8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises UpdateAjustesProfit2K8Completed with the copied outcome.
        ''' </summary>
        Private Sub OnUpdateAjustesProfit2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateAjustesProfit2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateAjustesProfit2K8Completed(Me, New UpdateAjustesProfit2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetParametrizacionIntegracion", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetParametrizacionIntegracion() As System.Data.DataSet
            ' New Object(-1) {} is a zero-length array (upper bound -1), so the wrapped request
            ' element carries no child parameters.
            Dim results() As Object = Me.Invoke("GetParametrizacionIntegracion", New Object(-1) {})
            ' The DataSet from the reply, or Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetParametrizacionIntegracionAsync()
            ' Forwards to the overload that takes only userState, passing Nothing.
            Me.GetParametrizacionIntegracionAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetParametrizacionIntegracionAsync(ByVal userState As Object)
            ' The parameterless operation still needs its own callback field, created once.
            If (Me.GetParametrizacionIntegracionOperationCompleted Is Nothing) Then
                Me.GetParametrizacionIntegracionOperationCompleted = AddressOf Me.OnGetParametrizacionIntegracionOperationCompleted
            End If
            ' The same empty argument array as the blocking call is used for the async request.
            Me.InvokeAsync("GetParametrizacionIntegracion", New Object(-1) {}, Me.GetParametrizacionIntegracionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for GetParametrizacionIntegracion.
        ''' </summary>
        Private Sub OnGetParametrizacionIntegracionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetParametrizacionIntegracionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetParametrizacionIntegracionCompleted(Me, New GetParametrizacionIntegracionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetClienteSelectRif", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetClienteSelectRif(ByVal Rif As String) As System.Data.DataSet
            ' Rif is sent as one string element; this code applies no trimming or format check
            ' before sending.
            Dim results() As Object = Me.Invoke("GetClienteSelectRif", New Object() {Rif})
            ' Returns the DataSet from the reply; a lookup with no match still depends on the
            ' service for whether that is Nothing or an empty table.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetClienteSelectRifAsync(ByVal Rif As String)
            ' Short form with no user state.
            Me.GetClienteSelectRifAsync(Rif, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetClienteSelectRifAsync(ByVal Rif As String, ByVal userState As Object)
            ' Lazily binds OnGetClienteSelectRifOperationCompleted as the callback.
            If (Me.GetClienteSelectRifOperationCompleted Is Nothing) Then
                Me.GetClienteSelectRifOperationCompleted = AddressOf Me.OnGetClienteSelectRifOperationCompleted
            End If
            ' Async lookup by Rif; the result arrives in GetClienteSelectRifCompleted.
            Me.InvokeAsync("GetClienteSelectRif", New Object() {Rif}, Me.GetClienteSelectRifOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetClienteSelectRifCompleted if anyone is subscribed.
        ''' </summary>
        Private Sub OnGetClienteSelectRifOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetClienteSelectRifCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetClienteSelectRifCompleted(Me, New GetClienteSelectRifCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitIntegrarCliente2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitIntegrarCliente2K8(ByVal Datos As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet) As String
            ' Two DataSets are sent, and their order in the array must match the parameter order
            ' Datos then DatosConfiguracion, because Invoke maps array positions to parameters.
            Dim results() As Object = Me.Invoke("ProfitIntegrarCliente2K8", New Object() {Datos, DatosConfiguracion})
            ' The string reply from ProfitIntegrarCliente2K8.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProfitIntegrarCliente2K8Async(ByVal Datos As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet)
            ' Passes both DataSets through with userState Nothing.
            Me.ProfitIntegrarCliente2K8Async(Datos, DatosConfiguracion, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProfitIntegrarCliente2K8Async(ByVal Datos As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet, ByVal userState As Object)
            ' First async call creates the ProfitIntegrarCliente2K8 callback delegate.
            If (Me.ProfitIntegrarCliente2K8OperationCompleted Is Nothing) Then
                Me.ProfitIntegrarCliente2K8OperationCompleted = AddressOf Me.OnProfitIntegrarCliente2K8OperationCompleted
            End If
            ' The argument order matches the blocking call's array.
            Me.InvokeAsync("ProfitIntegrarCliente2K8", New Object() {Datos, DatosConfiguracion}, Me.ProfitIntegrarCliente2K8OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Relays the ProfitIntegrarCliente2K8 outcome to its event.
        ''' </summary>
        Private Sub OnProfitIntegrarCliente2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitIntegrarCliente2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitIntegrarCliente2K8Completed(Me, New ProfitIntegrarCliente2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetFacturasPorEnviarProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFacturasPorEnviarProfit() As System.Data.DataSet
            ' Another parameterless read, again sent with a zero-length argument array.
            Dim results() As Object = Me.Invoke("GetFacturasPorEnviarProfit", New Object(-1) {})
            ' The DataSet from the reply, or Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetFacturasPorEnviarProfitAsync()
            ' Forwards to the userState overload with Nothing, so the later event carries no
            ' state.
            Me.GetFacturasPorEnviarProfitAsync(Nothing)
        End Sub
        
    End Class
    
End Namespace
