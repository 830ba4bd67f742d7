' Sends SOAP document/literal requests for a set of remote operations, each exposed as a blocking
' function plus an Async pair. The blocking function calls Invoke and casts the first element of
' the returned object array to DataSet, Boolean or String. The Async overload without userState
' forwards Nothing to the overload with it. That overload creates the operation's
' SendOrPostCallback on first use, keeps it in a per-operation field for reuse, and calls
' InvokeAsync. When the request ends, the base class posts that callback, which wraps the
' InvokeCompletedEventArgs in an operation-specific args type and raises the Completed event only
' if a handler is attached.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ServicioP2K8
    
    Partial Public Class P2K8WS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Starts the request without blocking and returns at once. userState comes back unchanged
        ''' in the completed event and can be passed to CancelAsync. The base class rejects a
        ''' userState that a pending call is already using, so concurrent calls need distinct state
        ''' objects.
        ''' </summary>
        Public Overloads Sub GetParametrizacionSelectAllAsync(ByVal userState As Object)
            ' The callback delegate is created lazily and cached in this field, so repeated calls
            ' reuse one instance instead of allocating a new delegate each time.
            If (Me.GetParametrizacionSelectAllOperationCompleted Is Nothing) Then
                Me.GetParametrizacionSelectAllOperationCompleted = AddressOf Me.OnGetParametrizacionSelectAllOperationCompleted
            End If
            ' New Object(-1) {} is a zero-length array: an upper bound of -1 gives 0 elements,
            ' which matches an operation that takes no parameters.
            Me.InvokeAsync("GetParametrizacionSelectAll", New Object(-1) {}, Me.GetParametrizacionSelectAllOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The base class runs this when the request finishes, through the SynchronizationContext
        ''' captured when InvokeAsync was called. A caller on a UI thread therefore gets its
        ''' handlers back on that thread.
        ''' </summary>
        Private Sub OnGetParametrizacionSelectAllOperationCompleted(ByVal arg As Object)
            ' VB exposes an event's delegate as the event name plus "Event". Testing it for
            ' Nothing skips building the args object when no handler is attached, and the result
            ' is then discarded.
            If (Not (Me.GetParametrizacionSelectAllCompletedEvent) Is Nothing) Then
                ' InvokeAsync always hands its callback an InvokeCompletedEventArgs, so this cast
                ' exposes the Results array, the Error, the Cancelled flag and the caller's
                ' userState.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Failures reach handlers through Error rather than as thrown exceptions. A
                ' handler should check Error and Cancelled before it reads any result.
                RaiseEvent GetParametrizacionSelectAllCompleted(Me, New GetParametrizacionSelectAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Wrapped document/literal: the request body is one element named after the operation in
        ''' the request namespace, with one child per parameter named after that parameter. Renaming
        ''' the function or a parameter changes the XML sent. The first argument is the SOAPAction
        ''' value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetFacturasHDRConsolidado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFacturasHDRConsolidado() As System.Data.DataSet
            ' Invoke finds this function by the name string, builds the request from its
            ' attribute, and blocks until the reply arrives. A SOAP fault returned by the server
            ' surfaces here as a SoapException.
            Dim results() As Object = Me.Invoke("GetFacturasHDRConsolidado", New Object(-1) {})
            ' The return value sits at index 0 of the results array. If that slot is Nothing, the
            ' caller receives Nothing rather than an empty DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards Nothing as the userState, so only one such call should be pending at a time if
        ''' the caller wants to tell completions apart.
        ''' </summary>
        Public Overloads Sub GetFacturasHDRConsolidadoAsync()
            Me.GetFacturasHDRConsolidadoAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Passes the synchronous function's name, so InvokeAsync builds the request from that
        ''' function's SOAP attribute. The string and the function name must change together, or
        ''' both paths stop working.
        ''' </summary>
        Public Overloads Sub GetFacturasHDRConsolidadoAsync(ByVal userState As Object)
            ' The OperationCompleted field is tested before it is set, so the first call pays for
            ' creating the delegate and later calls reuse it.
            If (Me.GetFacturasHDRConsolidadoOperationCompleted Is Nothing) Then
                Me.GetFacturasHDRConsolidadoOperationCompleted = AddressOf Me.OnGetFacturasHDRConsolidadoOperationCompleted
            End If
            Me.InvokeAsync("GetFacturasHDRConsolidado", New Object(-1) {}, Me.GetFacturasHDRConsolidadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the header query. The raised args carry the raw Results array
        ''' from which the DataSet is read.
        ''' </summary>
        Private Sub OnGetFacturasHDRConsolidadoOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the finished response is dropped silently, so a caller that
            ' starts the Async call must attach to the Completed event first.
            If (Not (Me.GetFacturasHDRConsolidadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFacturasHDRConsolidadoCompleted(Me, New GetFacturasHDRConsolidadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No parameter names or order may change here, because each argument becomes a child
        ''' element of the wrapped request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTablasFacturasByCodigoConsolidado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasFacturasByCodigoConsolidado(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' The three strings go into the array in declaration order: NDocumento, CodCaja,
            ' CodApertura. Invoke matches the array to the function's parameters by position, so
            ' swapping two entries sends each value under the wrong element name.
            Dim results() As Object = Me.Invoke("GetTablasFacturasByCodigoConsolidado", New Object() {NDocumento, CodCaja, CodApertura})
            ' Nothing at index 0 becomes a Nothing DataSet for the caller, which should check
            ' before reading Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Adds a Nothing userState and forwards the same three values in the same order.
        ''' </summary>
        Public Overloads Sub GetTablasFacturasByCodigoConsolidadoAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetTablasFacturasByCodigoConsolidadoAsync(NDocumento, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Builds an argument array in the same order as the synchronous call. Both places must be
        ''' edited together if a parameter is added or moved.
        ''' </summary>
        Public Overloads Sub GetTablasFacturasByCodigoConsolidadoAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.GetTablasFacturasByCodigoConsolidadoOperationCompleted Is Nothing) Then
                Me.GetTablasFacturasByCodigoConsolidadoOperationCompleted = AddressOf Me.OnGetTablasFacturasByCodigoConsolidadoOperationCompleted
            End If
            ' The array passed here is what the base class serializes. Changes a caller makes to
            ' these strings after this call do not affect the request, because strings are
            ' immutable.
            Me.InvokeAsync("GetTablasFacturasByCodigoConsolidado", New Object() {NDocumento, CodCaja, CodApertura}, Me.GetTablasFacturasByCodigoConsolidadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raised args come from the Results array of this one call. The userState inside lets a
        ''' handler sharing several requests know which NDocumento it belongs to.
        ''' </summary>
        Private Sub OnGetTablasFacturasByCodigoConsolidadoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTablasFacturasByCodigoConsolidadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTablasFacturasByCodigoConsolidadoCompleted(Me, New GetTablasFacturasByCodigoConsolidadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Four strings map to Factura, Caja, CodApertura and Sucursal. The function adds Sucursal
        ''' to the three values the other lookup operations send.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetFacturaExisteConsolidado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFacturaExisteConsolidado(ByVal Factura As String, ByVal Caja As String, ByVal CodApertura As String, ByVal Sucursal As String) As Boolean
            ' The argument order follows the declaration: Factura, Caja, CodApertura, Sucursal.
            ' For example, calling with "A","1","2","3" sends Factura=A, Caja=1, CodApertura=2,
            ' Sucursal=3.
            Dim results() As Object = Me.Invoke("GetFacturaExisteConsolidado", New Object() {Factura, Caja, CodApertura, Sucursal})
            ' VB's CType turns an Object holding Nothing into False. A reply with no value
            ' therefore reads the same as "does not exist".
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards the four values unchanged with a Nothing userState.
        ''' </summary>
        Public Overloads Sub GetFacturaExisteConsolidadoAsync(ByVal Factura As String, ByVal Caja As String, ByVal CodApertura As String, ByVal Sucursal As String)
            Me.GetFacturaExisteConsolidadoAsync(Factura, Caja, CodApertura, Sucursal, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily caches the completion delegate, then queues the same four-element array the
        ''' synchronous path sends.
        ''' </summary>
        Public Overloads Sub GetFacturaExisteConsolidadoAsync(ByVal Factura As String, ByVal Caja As String, ByVal CodApertura As String, ByVal Sucursal As String, ByVal userState As Object)
            If (Me.GetFacturaExisteConsolidadoOperationCompleted Is Nothing) Then
                Me.GetFacturaExisteConsolidadoOperationCompleted = AddressOf Me.OnGetFacturaExisteConsolidadoOperationCompleted
            End If
            Me.InvokeAsync("GetFacturaExisteConsolidado", New Object() {Factura, Caja, CodApertura, Sucursal}, Me.GetFacturaExisteConsolidadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion for the existence check. The Boolean stays inside Results until the args type
        ''' reads it.
        ''' </summary>
        Private Sub OnGetFacturaExisteConsolidadoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFacturaExisteConsolidadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFacturaExisteConsolidadoCompleted(Me, New GetFacturaExisteConsolidadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a String that the server builds. This client passes it through without
        ''' interpreting it, so any status meaning lives in the calling code.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateFacturaEnviadoASAPConsolidado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateFacturaEnviadoASAPConsolidado(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String) As String
            ' The argument order is NumFactura, CodCaja, CodApertura. The string cast at index 0
            ' yields Nothing if the reply carries no value.
            Dim results() As Object = Me.Invoke("UpdateFacturaEnviadoASAPConsolidado", New Object() {NumFactura, CodCaja, CodApertura})
            ' CType to String performs no parsing. A non-string value in results(0) would fail the
            ' cast with an InvalidCastException.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UpdateFacturaEnviadoASAPConsolidadoAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.UpdateFacturaEnviadoASAPConsolidadoAsync(NumFactura, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy delegate caching as the other operations. Each operation has its own field, so
        ''' callbacks never cross between operations.
        ''' </summary>
        Public Overloads Sub UpdateFacturaEnviadoASAPConsolidadoAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.UpdateFacturaEnviadoASAPConsolidadoOperationCompleted Is Nothing) Then
                Me.UpdateFacturaEnviadoASAPConsolidadoOperationCompleted = AddressOf Me.OnUpdateFacturaEnviadoASAPConsolidadoOperationCompleted
            End If
            Me.InvokeAsync("UpdateFacturaEnviadoASAPConsolidado", New Object() {NumFactura, CodCaja, CodApertura}, Me.UpdateFacturaEnviadoASAPConsolidadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the update's completed event only when subscribed. Otherwise the outcome of the
        ''' update, including any Error, is never observed.
        ''' </summary>
        Private Sub OnUpdateFacturaEnviadoASAPConsolidadoOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateFacturaEnviadoASAPConsolidadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateFacturaEnviadoASAPConsolidadoCompleted(Me, New UpdateFacturaEnviadoASAPConsolidadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The whole DataSet is serialized into the request body, schema included. Request size
        ''' grows with the rows and tables the caller puts in it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateUpdateFacturaTransConsolidado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateUpdateFacturaTransConsolidado(ByVal Factura As System.Data.DataSet, ByVal IDSucursal As String, ByVal Sucursal As String) As String
            ' The DataSet goes first, then IDSucursal and Sucursal, matching the declared
            ' parameters. The array holds the caller's DataSet reference, not a snapshot.
            Dim results() As Object = Me.Invoke("CreateUpdateFacturaTransConsolidado", New Object() {Factura, IDSucursal, Sucursal})
            ' Returns the server's String reply at index 0 unchanged.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The caller keeps the DataSet reference while the request runs. Changing the DataSet
        ''' before serialization happens can alter what is sent.
        ''' </summary>
        Public Overloads Sub CreateUpdateFacturaTransConsolidadoAsync(ByVal Factura As System.Data.DataSet, ByVal IDSucursal As String, ByVal Sucursal As String)
            Me.CreateUpdateFacturaTransConsolidadoAsync(Factura, IDSucursal, Sucursal, Nothing)
        End Sub
        
        ''' <summary>
        ''' The base class serializes the DataSet from this array when it builds the asynchronous
        ''' request, not at the moment the method returns.
        ''' </summary>
        Public Overloads Sub CreateUpdateFacturaTransConsolidadoAsync(ByVal Factura As System.Data.DataSet, ByVal IDSucursal As String, ByVal Sucursal As String, ByVal userState As Object)
            If (Me.CreateUpdateFacturaTransConsolidadoOperationCompleted Is Nothing) Then
                Me.CreateUpdateFacturaTransConsolidadoOperationCompleted = AddressOf Me.OnCreateUpdateFacturaTransConsolidadoOperationCompleted
            End If
            Me.InvokeAsync("CreateUpdateFacturaTransConsolidado", New Object() {Factura, IDSucursal, Sucursal}, Me.CreateUpdateFacturaTransConsolidadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handlers get the server's String through the operation-specific args. Error is set
        ''' instead when serialization or transport fails.
        ''' </summary>
        Private Sub OnCreateUpdateFacturaTransConsolidadoOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateUpdateFacturaTransConsolidadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateUpdateFacturaTransConsolidadoCompleted(Me, New CreateUpdateFacturaTransConsolidadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A parameterless query: the wrapped request element has no children.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTablaCobrosHDRConsolidado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablaCobrosHDRConsolidado() As System.Data.DataSet
            ' The empty array matches the zero parameters. Passing any element here would not fit
            ' the function's signature that Invoke reads.
            Dim results() As Object = Me.Invoke("GetTablaCobrosHDRConsolidado", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Delegates to the userState overload with Nothing.
        ''' </summary>
        Public Overloads Sub GetTablaCobrosHDRConsolidadoAsync()
            Me.GetTablaCobrosHDRConsolidadoAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' The cached callback is shared by every call of this operation. userState is what tells
        ''' the completions apart.
        ''' </summary>
        Public Overloads Sub GetTablaCobrosHDRConsolidadoAsync(ByVal userState As Object)
            If (Me.GetTablaCobrosHDRConsolidadoOperationCompleted Is Nothing) Then
                Me.GetTablaCobrosHDRConsolidadoOperationCompleted = AddressOf Me.OnGetTablaCobrosHDRConsolidadoOperationCompleted
            End If
            Me.InvokeAsync("GetTablaCobrosHDRConsolidado", New Object(-1) {}, Me.GetTablaCobrosHDRConsolidadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the base-class args into the operation's own args type. The DataSet stays at
        ''' Results(0).
        ''' </summary>
        Private Sub OnGetTablaCobrosHDRConsolidadoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTablaCobrosHDRConsolidadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTablaCobrosHDRConsolidadoCompleted(Me, New GetTablaCobrosHDRConsolidadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same three-key lookup shape as the invoice table query, but a distinct SOAPAction and
        ''' operation element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTablaCobrosByCodigoConsolidado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablaCobrosByCodigoConsolidado(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' The order NDocumento, CodCaja, CodApertura must match the declared parameters, since
            ' Invoke maps the array by position.
            Dim results() As Object = Me.Invoke("GetTablaCobrosByCodigoConsolidado", New Object() {NDocumento, CodCaja, CodApertura})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetTablaCobrosByCodigoConsolidadoAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetTablaCobrosByCodigoConsolidadoAsync(NDocumento, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Mirrors the synchronous argument array exactly. If the two diverge, the asynchronous
        ''' call sends different elements than the blocking one.
        ''' </summary>
        Public Overloads Sub GetTablaCobrosByCodigoConsolidadoAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.GetTablaCobrosByCodigoConsolidadoOperationCompleted Is Nothing) Then
                Me.GetTablaCobrosByCodigoConsolidadoOperationCompleted = AddressOf Me.OnGetTablaCobrosByCodigoConsolidadoOperationCompleted
            End If
            Me.InvokeAsync("GetTablaCobrosByCodigoConsolidado", New Object() {NDocumento, CodCaja, CodApertura}, Me.GetTablaCobrosByCodigoConsolidadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Fires only when a handler is attached, and carries Cancelled if CancelAsync was called
        ''' with the same userState.
        ''' </summary>
        Private Sub OnGetTablaCobrosByCodigoConsolidadoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTablaCobrosByCodigoConsolidadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTablaCobrosByCodigoConsolidadoCompleted(Me, New GetTablaCobrosByCodigoConsolidadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Existence check on four keys. Cobro takes the first position where the invoice variant
        ''' has Factura.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetCobroExisteConsolidado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCobroExisteConsolidado(ByVal Cobro As String, ByVal Caja As String, ByVal CodApertura As String, ByVal Sucursal As String) As Boolean
            Dim results() As Object = Me.Invoke("GetCobroExisteConsolidado", New Object() {Cobro, Caja, CodApertura, Sucursal})
            ' An empty reply converts to False through CType, indistinguishable from a real False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub GetCobroExisteConsolidadoAsync(ByVal Cobro As String, ByVal Caja As String, ByVal CodApertura As String, ByVal Sucursal As String)
            Me.GetCobroExisteConsolidadoAsync(Cobro, Caja, CodApertura, Sucursal, Nothing)
        End Sub
        
        ''' <summary>
        ''' Caches the callback once, then starts the four-argument request.
        ''' </summary>
        Public Overloads Sub GetCobroExisteConsolidadoAsync(ByVal Cobro As String, ByVal Caja As String, ByVal CodApertura As String, ByVal Sucursal As String, ByVal userState As Object)
            If (Me.GetCobroExisteConsolidadoOperationCompleted Is Nothing) Then
                Me.GetCobroExisteConsolidadoOperationCompleted = AddressOf Me.OnGetCobroExisteConsolidadoOperationCompleted
            End If
            Me.InvokeAsync("GetCobroExisteConsolidado", New Object() {Cobro, Caja, CodApertura, Sucursal}, Me.GetCobroExisteConsolidadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handler for the existence check. Results(0) holds the Boolean, unless Error is set.
        ''' </summary>
        Private Sub OnGetCobroExisteConsolidadoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCobroExisteConsolidadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCobroExisteConsolidadoCompleted(Me, New GetCobroExisteConsolidadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Three keys are sent and a String comes back. Nothing in this class inspects that string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateCobroEnviadoASAPConsolidado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateCobroEnviadoASAPConsolidado(ByVal NumCobro As String, ByVal CodCaja As String, ByVal CodApertura As String) As String
            ' NumCobro, CodCaja, CodApertura, in declaration order.
            Dim results() As Object = Me.Invoke("UpdateCobroEnviadoASAPConsolidado", New Object() {NumCobro, CodCaja, CodApertura})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UpdateCobroEnviadoASAPConsolidadoAsync(ByVal NumCobro As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.UpdateCobroEnviadoASAPConsolidadoAsync(NumCobro, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' The argument array must stay identical to the one in the blocking function.
        ''' </summary>
        Public Overloads Sub UpdateCobroEnviadoASAPConsolidadoAsync(ByVal NumCobro As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.UpdateCobroEnviadoASAPConsolidadoOperationCompleted Is Nothing) Then
                Me.UpdateCobroEnviadoASAPConsolidadoOperationCompleted = AddressOf Me.OnUpdateCobroEnviadoASAPConsolidadoOperationCompleted
            End If
            Me.InvokeAsync("UpdateCobroEnviadoASAPConsolidado", New Object() {NumCobro, CodCaja, CodApertura}, Me.UpdateCobroEnviadoASAPConsolidadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Without a subscriber, the completion, including any failure, is discarded.
        ''' </summary>
        Private Sub OnUpdateCobroEnviadoASAPConsolidadoOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateCobroEnviadoASAPConsolidadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateCobroEnviadoASAPConsolidadoCompleted(Me, New UpdateCobroEnviadoASAPConsolidadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a whole DataSet plus two strings in one request, so the size depends on the
        ''' DataSet's contents.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateUpdateCobroConsolidado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateUpdateCobroConsolidado(ByVal Cobro As System.Data.DataSet, ByVal IDSucursal As String, ByVal Sucursal As String) As String
            ' The DataSet takes position 0 and the strings follow, matching the wrapped element
            ' order.
            Dim results() As Object = Me.Invoke("CreateUpdateCobroConsolidado", New Object() {Cobro, IDSucursal, Sucursal})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CreateUpdateCobroConsolidadoAsync(ByVal Cobro As System.Data.DataSet, ByVal IDSucursal As String, ByVal Sucursal As String)
            Me.CreateUpdateCobroConsolidadoAsync(Cobro, IDSucursal, Sucursal, Nothing)
        End Sub
        
        ''' <summary>
        ''' The DataSet is read from the array when the base class serializes the request.
        ''' </summary>
        Public Overloads Sub CreateUpdateCobroConsolidadoAsync(ByVal Cobro As System.Data.DataSet, ByVal IDSucursal As String, ByVal Sucursal As String, ByVal userState As Object)
            If (Me.CreateUpdateCobroConsolidadoOperationCompleted Is Nothing) Then
                Me.CreateUpdateCobroConsolidadoOperationCompleted = AddressOf Me.OnCreateUpdateCobroConsolidadoOperationCompleted
            End If
            Me.InvokeAsync("CreateUpdateCobroConsolidado", New Object() {Cobro, IDSucursal, Sucursal}, Me.CreateUpdateCobroConsolidadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The String result or the Error reaches handlers through the typed args.
        ''' </summary>
        Private Sub OnCreateUpdateCobroConsolidadoOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateUpdateCobroConsolidadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateUpdateCobroConsolidadoCompleted(Me, New CreateUpdateCobroConsolidadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A header query with no parameters, returning a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetNCHDRConsolidado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNCHDRConsolidado() As System.Data.DataSet
            ' The zero-length array matches the empty parameter list.
            Dim results() As Object = Me.Invoke("GetNCHDRConsolidado", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetNCHDRConsolidadoAsync()
            Me.GetNCHDRConsolidadoAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazy delegate caching, then the empty argument array.
        ''' </summary>
        Public Overloads Sub GetNCHDRConsolidadoAsync(ByVal userState As Object)
            If (Me.GetNCHDRConsolidadoOperationCompleted Is Nothing) Then
                Me.GetNCHDRConsolidadoOperationCompleted = AddressOf Me.OnGetNCHDRConsolidadoOperationCompleted
            End If
            Me.InvokeAsync("GetNCHDRConsolidado", New Object(-1) {}, Me.GetNCHDRConsolidadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the completed event with the DataSet at Results(0) when subscribed.
        ''' </summary>
        Private Sub OnGetNCHDRConsolidadoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetNCHDRConsolidadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNCHDRConsolidadoCompleted(Me, New GetNCHDRConsolidadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Three-key query whose parameters mirror the invoice and payment table lookups.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTablasNCreditoByCodigoConsolidado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasNCreditoByCodigoConsolidado(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' The array order NDocumento, CodCaja, CodApertura must match the declaration.
            Dim results() As Object = Me.Invoke("GetTablasNCreditoByCodigoConsolidado", New Object() {NDocumento, CodCaja, CodApertura})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetTablasNCreditoByCodigoConsolidadoAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetTablasNCreditoByCodigoConsolidadoAsync(NDocumento, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Must send the same ordered array as the blocking function.
        ''' </summary>
        Public Overloads Sub GetTablasNCreditoByCodigoConsolidadoAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.GetTablasNCreditoByCodigoConsolidadoOperationCompleted Is Nothing) Then
                Me.GetTablasNCreditoByCodigoConsolidadoOperationCompleted = AddressOf Me.OnGetTablasNCreditoByCodigoConsolidadoOperationCompleted
            End If
            Me.InvokeAsync("GetTablasNCreditoByCodigoConsolidado", New Object() {NDocumento, CodCaja, CodApertura}, Me.GetTablasNCreditoByCodigoConsolidadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps Results, Error, Cancelled and userState into the typed args before raising the
        ''' event.
        ''' </summary>
        Private Sub OnGetTablasNCreditoByCodigoConsolidadoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTablasNCreditoByCodigoConsolidadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTablasNCreditoByCodigoConsolidadoCompleted(Me, New GetTablasNCreditoByCodigoConsolidadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Four-key existence check with NC in the first position.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetNCExisteConsolidado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNCExisteConsolidado(ByVal NC As String, ByVal Caja As String, ByVal CodApertura As String, ByVal Sucursal As String) As Boolean
            ' NC, Caja, CodApertura, Sucursal, in declaration order.
            Dim results() As Object = Me.Invoke("GetNCExisteConsolidado", New Object() {NC, Caja, CodApertura, Sucursal})
            ' A reply with no value becomes False through CType.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub GetNCExisteConsolidadoAsync(ByVal NC As String, ByVal Caja As String, ByVal CodApertura As String, ByVal Sucursal As String)
            Me.GetNCExisteConsolidadoAsync(NC, Caja, CodApertura, Sucursal, Nothing)
        End Sub
        
        ''' <summary>
        ''' Caches the callback on first use and starts the four-argument request.
        ''' </summary>
        Public Overloads Sub GetNCExisteConsolidadoAsync(ByVal NC As String, ByVal Caja As String, ByVal CodApertura As String, ByVal Sucursal As String, ByVal userState As Object)
            If (Me.GetNCExisteConsolidadoOperationCompleted Is Nothing) Then
                Me.GetNCExisteConsolidadoOperationCompleted = AddressOf Me.OnGetNCExisteConsolidadoOperationCompleted
            End If
            Me.InvokeAsync("GetNCExisteConsolidado", New Object() {NC, Caja, CodApertura, Sucursal}, Me.GetNCExisteConsolidadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The last completion handler, built the same way as the others: a null check on the event
        ''' delegate, a cast, then the typed event.
        ''' </summary>
        Private Sub OnGetNCExisteConsolidadoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetNCExisteConsolidadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNCExisteConsolidadoCompleted(Me, New GetNCExisteConsolidadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
