' Client-side proxy methods that call operations of a remote SOAP web service. Each operation is
' offered as a blocking call and as an event-based asynchronous call. Every blocking function
' packs its arguments into an object array in signature order, passes them to the base protocol's
' Invoke under the operation's name, and casts the first result element back to String or DataSet.
' Each asynchronous pair stores a callback delegate on first use and starts InvokeAsync with it,
' and a matching private handler turns the framework's completion arguments into a typed event.
' Option Strict Off allows late binding in this file, though every cast here is written
' explicitly.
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
        ''' The SOAP action and the request and response namespaces in this attribute must match the
        ''' service contract exactly. Literal use with the Wrapped style sends the arguments as
        ''' child elements of one wrapper element named after the operation, serialized by
        ''' XmlSerializer from their declared types. Renaming the function therefore changes what
        ''' goes on the wire unless the attribute and the Invoke string are updated together.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateNCEnviadoASAPConsolidado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateNCEnviadoASAPConsolidado(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String) As String
            ' Invoke finds this method by the name string through reflection and reads its SOAP
            ' attribute and parameter metadata. The string must therefore equal the function's own
            ' name, and the array must follow the parameter order. A SOAP fault reaches the caller
            ' as a SoapException, and a transport failure as a WebException; neither is caught
            ' here.
            Dim results() As Object = Me.Invoke("UpdateNCEnviadoASAPConsolidado", New Object() {NumNota, CodCaja, CodApertura, NumDocERP})
            ' Index 0 holds the operation's return value. A reply whose value is not a String
            ' fails this cast with an InvalidCastException instead of being converted quietly.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This overload passes Nothing as the user state. With no distinct token, a
        ''' completed-event handler cannot tell overlapping calls of this operation apart.
        ''' </summary>
        Public Overloads Sub UpdateNCEnviadoASAPConsolidadoAsync(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String)
            Me.UpdateNCEnviadoASAPConsolidadoAsync(NumNota, CodCaja, CodApertura, NumDocERP, Nothing)
        End Sub
        
        ''' <summary>
        ''' The shorter overload delegates to this one. userState can be any caller object; it comes
        ''' back untouched with the completion, so a handler can match a reply to the call that
        ''' produced it.
        ''' </summary>
        Public Overloads Sub UpdateNCEnviadoASAPConsolidadoAsync(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String, ByVal userState As Object)
            ' The delegate is created only on the first asynchronous call and reused afterwards.
            ' Every later call of this operation therefore reports to the same private handler,
            ' whichever thread started it.
            If (Me.UpdateNCEnviadoASAPConsolidadoOperationCompleted Is Nothing) Then
                Me.UpdateNCEnviadoASAPConsolidadoOperationCompleted = AddressOf Me.OnUpdateNCEnviadoASAPConsolidadoOperationCompleted
            End If
            ' InvokeAsync returns at once and the callback runs later through the synchronization
            ' context captured at this call. In a UI application, the completed event therefore
            ' fires on the thread that made the call and not on a worker thread.
            Me.InvokeAsync("UpdateNCEnviadoASAPConsolidado", New Object() {NumNota, CodCaja, CodApertura, NumDocERP}, Me.UpdateNCEnviadoASAPConsolidadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This handler runs when the asynchronous call ends, whether it succeeded, failed or was
        ''' cancelled. The base protocol passes its InvokeCompletedEventArgs in as arg.
        ''' </summary>
        Private Sub OnUpdateNCEnviadoASAPConsolidadoOperationCompleted(ByVal arg As Object)
            ' UpdateNCEnviadoASAPConsolidadoCompletedEvent is the hidden backing delegate that
            ' Visual Basic generates for the event. When nobody has subscribed, no event arguments
            ' are built and the reply is simply dropped.
            If (Not (Me.UpdateNCEnviadoASAPConsolidadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error and Cancelled are forwarded exactly as received. A subscriber
                ' must check Error and Cancelled before relying on any returned value, because a
                ' failed call still raises this event.
                RaiseEvent UpdateNCEnviadoASAPConsolidadoCompleted(Me, New UpdateNCEnviadoASAPConsolidadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The DataSet travels as XmlSerializer output, with its schema and diffgram inside the
        ''' request body. The message therefore grows with the number of rows and tables it holds.
        ''' The two branch strings follow as separate elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateUpdateNotaCreditoConsolidado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateUpdateNotaCreditoConsolidado(ByVal NotaCredito As System.Data.DataSet, ByVal IDSucursal As String, ByVal Sucursal As String) As String
            ' The order NotaCredito, IDSucursal, Sucursal must stay aligned with the parameter
            ' list. Swapping the two strings would still compile and still reach the service, but
            ' each value would arrive under the other's element name.
            Dim results() As Object = Me.Invoke("CreateUpdateNotaCreditoConsolidado", New Object() {NotaCredito, IDSucursal, Sucursal})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CreateUpdateNotaCreditoConsolidadoAsync(ByVal NotaCredito As System.Data.DataSet, ByVal IDSucursal As String, ByVal Sucursal As String)
            Me.CreateUpdateNotaCreditoConsolidadoAsync(NotaCredito, IDSucursal, Sucursal, Nothing)
        End Sub
        
        ''' <summary>
        ''' This overload follows the same lazy setup as the first operation. Each operation keeps
        ''' its own delegate field, so the handler of one operation never receives another
        ''' operation's completion.
        ''' </summary>
        Public Overloads Sub CreateUpdateNotaCreditoConsolidadoAsync(ByVal NotaCredito As System.Data.DataSet, ByVal IDSucursal As String, ByVal Sucursal As String, ByVal userState As Object)
            If (Me.CreateUpdateNotaCreditoConsolidadoOperationCompleted Is Nothing) Then
                Me.CreateUpdateNotaCreditoConsolidadoOperationCompleted = AddressOf Me.OnCreateUpdateNotaCreditoConsolidadoOperationCompleted
            End If
            Me.InvokeAsync("CreateUpdateNotaCreditoConsolidado", New Object() {NotaCredito, IDSucursal, Sucursal}, Me.CreateUpdateNotaCreditoConsolidadoOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateUpdateNotaCreditoConsolidadoOperationCompleted(ByVal arg As Object)
            ' The same subscriber check applies here. The first element of the forwarded Results
            ' array is the String that the service returned.
            If (Not (Me.CreateUpdateNotaCreditoConsolidadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateUpdateNotaCreditoConsolidadoCompleted(Me, New CreateUpdateNotaCreditoConsolidadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Existencia is a Decimal, which XmlSerializer writes in invariant culture. For example,
        ''' 1234.5 is sent as 1234.5 whatever decimal separator the local machine uses, and no
        ''' binary floating-point rounding is involved.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateExistenciaConsolidado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateExistenciaConsolidado(ByVal CodArticulo As String, ByVal CodigoAlmacen As String, ByVal Existencia As Decimal, ByVal IDSucursal As String) As String
            ' Existencia is boxed into the Object array. The box keeps the Decimal type, which
            ' matches the parameter metadata that Invoke uses to serialize this position.
            Dim results() As Object = Me.Invoke("UpdateExistenciaConsolidado", New Object() {CodArticulo, CodigoAlmacen, Existencia, IDSucursal})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the state, so concurrent stock updates share one indistinguishable
        ''' completion path.
        ''' </summary>
        Public Overloads Sub UpdateExistenciaConsolidadoAsync(ByVal CodArticulo As String, ByVal CodigoAlmacen As String, ByVal Existencia As Decimal, ByVal IDSucursal As String)
            Me.UpdateExistenciaConsolidadoAsync(CodArticulo, CodigoAlmacen, Existencia, IDSucursal, Nothing)
        End Sub
        
        Public Overloads Sub UpdateExistenciaConsolidadoAsync(ByVal CodArticulo As String, ByVal CodigoAlmacen As String, ByVal Existencia As Decimal, ByVal IDSucursal As String, ByVal userState As Object)
            If (Me.UpdateExistenciaConsolidadoOperationCompleted Is Nothing) Then
                Me.UpdateExistenciaConsolidadoOperationCompleted = AddressOf Me.OnUpdateExistenciaConsolidadoOperationCompleted
            End If
            Me.InvokeAsync("UpdateExistenciaConsolidado", New Object() {CodArticulo, CodigoAlmacen, Existencia, IDSucursal}, Me.UpdateExistenciaConsolidadoOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateExistenciaConsolidadoOperationCompleted(ByVal arg As Object)
            ' The same guarded forwarding applies here. The event is skipped when no handler is
            ' attached, so a fire-and-forget stock update discards its result string.
            If (Not (Me.UpdateExistenciaConsolidadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateExistenciaConsolidadoCompleted(Me, New UpdateExistenciaConsolidadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Both warehouse lists are plain strings. Any separator or format they need is decided by
        ''' the service and is not checked on this side, so an empty string is sent as it is.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetTraslados2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetTraslados2K8(ByVal ListaAlmacenesOrigen As String, ByVal ListaAlmacenesDestino As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("ProfitGetTraslados2K8", New Object() {ListaAlmacenesOrigen, ListaAlmacenesDestino})
            ' The reply is deserialized into a new DataSet. A nil result gives Nothing, so callers
            ' should test the value before reading its Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ProfitGetTraslados2K8Async(ByVal ListaAlmacenesOrigen As String, ByVal ListaAlmacenesDestino As String)
            Me.ProfitGetTraslados2K8Async(ListaAlmacenesOrigen, ListaAlmacenesDestino, Nothing)
        End Sub
        
        Public Overloads Sub ProfitGetTraslados2K8Async(ByVal ListaAlmacenesOrigen As String, ByVal ListaAlmacenesDestino As String, ByVal userState As Object)
            If (Me.ProfitGetTraslados2K8OperationCompleted Is Nothing) Then
                Me.ProfitGetTraslados2K8OperationCompleted = AddressOf Me.OnProfitGetTraslados2K8OperationCompleted
            End If
            ' Same asynchronous start. The two list strings are captured in the array at this
            ' point, together with the caller's state token.
            Me.InvokeAsync("ProfitGetTraslados2K8", New Object() {ListaAlmacenesOrigen, ListaAlmacenesDestino}, Me.ProfitGetTraslados2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitGetTraslados2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitGetTraslados2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitGetTraslados2K8Completed(Me, New ProfitGetTraslados2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetTrasladoRenglones2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetTrasladoRenglones2K8(ByVal TrasNum As Integer) As System.Data.DataSet
            ' TrasNum is an Integer, so it is limited to the 32-bit signed range. It is boxed into
            ' the array and written as an xsd:int element.
            Dim results() As Object = Me.Invoke("ProfitGetTrasladoRenglones2K8", New Object() {TrasNum})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ProfitGetTrasladoRenglones2K8Async(ByVal TrasNum As Integer)
            Me.ProfitGetTrasladoRenglones2K8Async(TrasNum, Nothing)
        End Sub
        
        Public Overloads Sub ProfitGetTrasladoRenglones2K8Async(ByVal TrasNum As Integer, ByVal userState As Object)
            If (Me.ProfitGetTrasladoRenglones2K8OperationCompleted Is Nothing) Then
                Me.ProfitGetTrasladoRenglones2K8OperationCompleted = AddressOf Me.OnProfitGetTrasladoRenglones2K8OperationCompleted
            End If
            ' Same lazy callback pattern, keyed to this operation's own delegate field.
            Me.InvokeAsync("ProfitGetTrasladoRenglones2K8", New Object() {TrasNum}, Me.ProfitGetTrasladoRenglones2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitGetTrasladoRenglones2K8OperationCompleted(ByVal arg As Object)
            ' The forwarded Results hold a DataSet at index 0 when the call succeeded.
            If (Not (Me.ProfitGetTrasladoRenglones2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitGetTrasladoRenglones2K8Completed(Me, New ProfitGetTrasladoRenglones2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a single DataSet. Because of the wrapped style, its content goes inside a
        ''' DatosTraslado element within the operation wrapper.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateTrasladoProfit2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateTrasladoProfit2K8(ByVal DatosTraslado As System.Data.DataSet) As String
            Dim results() As Object = Me.Invoke("CreateTrasladoProfit2K8", New Object() {DatosTraslado})
            ' The reply is a String and is handed back unchanged. What counts as success in that
            ' text is defined by the service.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CreateTrasladoProfit2K8Async(ByVal DatosTraslado As System.Data.DataSet)
            Me.CreateTrasladoProfit2K8Async(DatosTraslado, Nothing)
        End Sub
        
        Public Overloads Sub CreateTrasladoProfit2K8Async(ByVal DatosTraslado As System.Data.DataSet, ByVal userState As Object)
            If (Me.CreateTrasladoProfit2K8OperationCompleted Is Nothing) Then
                Me.CreateTrasladoProfit2K8OperationCompleted = AddressOf Me.OnCreateTrasladoProfit2K8OperationCompleted
            End If
            Me.InvokeAsync("CreateTrasladoProfit2K8", New Object() {DatosTraslado}, Me.CreateTrasladoProfit2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateTrasladoProfit2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateTrasladoProfit2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateTrasladoProfit2K8Completed(Me, New CreateTrasladoProfit2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Combines the Integer TrasNum with the TipoAlmacen string. The order of the two in the
        ''' array below must match this signature.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateTrasladoProfit2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateTrasladoProfit2K8(ByVal TrasNum As Integer, ByVal TipoAlmacen As String) As String
            Dim results() As Object = Me.Invoke("UpdateTrasladoProfit2K8", New Object() {TrasNum, TipoAlmacen})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UpdateTrasladoProfit2K8Async(ByVal TrasNum As Integer, ByVal TipoAlmacen As String)
            Me.UpdateTrasladoProfit2K8Async(TrasNum, TipoAlmacen, Nothing)
        End Sub
        
        Public Overloads Sub UpdateTrasladoProfit2K8Async(ByVal TrasNum As Integer, ByVal TipoAlmacen As String, ByVal userState As Object)
            If (Me.UpdateTrasladoProfit2K8OperationCompleted Is Nothing) Then
                Me.UpdateTrasladoProfit2K8OperationCompleted = AddressOf Me.OnUpdateTrasladoProfit2K8OperationCompleted
            End If
            ' Both arguments and userState go through the same asynchronous path as the other
            ' operations.
            Me.InvokeAsync("UpdateTrasladoProfit2K8", New Object() {TrasNum, TipoAlmacen}, Me.UpdateTrasladoProfit2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateTrasladoProfit2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateTrasladoProfit2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateTrasladoProfit2K8Completed(Me, New UpdateTrasladoProfit2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This has the same signature as CreateTrasladoProfit2K8. Only the operation string and
        ''' the SOAP action tell them apart, so both must be edited together when either one
        ''' changes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateTrasladoOrigenProfit2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateTrasladoOrigenProfit2K8(ByVal DatosTraslado As System.Data.DataSet) As String
            Dim results() As Object = Me.Invoke("CreateTrasladoOrigenProfit2K8", New Object() {DatosTraslado})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CreateTrasladoOrigenProfit2K8Async(ByVal DatosTraslado As System.Data.DataSet)
            Me.CreateTrasladoOrigenProfit2K8Async(DatosTraslado, Nothing)
        End Sub
        
        Public Overloads Sub CreateTrasladoOrigenProfit2K8Async(ByVal DatosTraslado As System.Data.DataSet, ByVal userState As Object)
            If (Me.CreateTrasladoOrigenProfit2K8OperationCompleted Is Nothing) Then
                Me.CreateTrasladoOrigenProfit2K8OperationCompleted = AddressOf Me.OnCreateTrasladoOrigenProfit2K8OperationCompleted
            End If
            ' Same asynchronous start, using this operation's own callback field and not the one
            ' for the plain transfer.
            Me.InvokeAsync("CreateTrasladoOrigenProfit2K8", New Object() {DatosTraslado}, Me.CreateTrasladoOrigenProfit2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateTrasladoOrigenProfit2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateTrasladoOrigenProfit2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateTrasladoOrigenProfit2K8Completed(Me, New CreateTrasladoOrigenProfit2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one DataSet named Datos and returns the service's String reply, following the same
        ''' single-argument pattern as the create calls.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/SincronizarEntradaTransaccionalProfit2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SincronizarEntradaTransaccionalProfit2K8(ByVal Datos As System.Data.DataSet) As String
            Dim results() As Object = Me.Invoke("SincronizarEntradaTransaccionalProfit2K8", New Object() {Datos})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SincronizarEntradaTransaccionalProfit2K8Async(ByVal Datos As System.Data.DataSet)
            Me.SincronizarEntradaTransaccionalProfit2K8Async(Datos, Nothing)
        End Sub
        
        Public Overloads Sub SincronizarEntradaTransaccionalProfit2K8Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            If (Me.SincronizarEntradaTransaccionalProfit2K8OperationCompleted Is Nothing) Then
                Me.SincronizarEntradaTransaccionalProfit2K8OperationCompleted = AddressOf Me.OnSincronizarEntradaTransaccionalProfit2K8OperationCompleted
            End If
            ' Same lazy delegate and InvokeAsync pattern, with only the DataSet and the state
            ' token in the call.
            Me.InvokeAsync("SincronizarEntradaTransaccionalProfit2K8", New Object() {Datos}, Me.SincronizarEntradaTransaccionalProfit2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnSincronizarEntradaTransaccionalProfit2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.SincronizarEntradaTransaccionalProfit2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SincronizarEntradaTransaccionalProfit2K8Completed(Me, New SincronizarEntradaTransaccionalProfit2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes one warehouse list string and returns a DataSet. It mirrors the transfer query,
        ''' but with a single list.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetFacturasCompra2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetFacturasCompra2K8(ByVal ListaAlmacenes As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("ProfitGetFacturasCompra2K8", New Object() {ListaAlmacenes})
            ' As with the other queries, a nil reply becomes Nothing, and a non-DataSet reply
            ' fails the cast.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ProfitGetFacturasCompra2K8Async(ByVal ListaAlmacenes As String)
            Me.ProfitGetFacturasCompra2K8Async(ListaAlmacenes, Nothing)
        End Sub
        
        Public Overloads Sub ProfitGetFacturasCompra2K8Async(ByVal ListaAlmacenes As String, ByVal userState As Object)
            If (Me.ProfitGetFacturasCompra2K8OperationCompleted Is Nothing) Then
                Me.ProfitGetFacturasCompra2K8OperationCompleted = AddressOf Me.OnProfitGetFacturasCompra2K8OperationCompleted
            End If
            Me.InvokeAsync("ProfitGetFacturasCompra2K8", New Object() {ListaAlmacenes}, Me.ProfitGetFacturasCompra2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitGetFacturasCompra2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitGetFacturasCompra2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitGetFacturasCompra2K8Completed(Me, New ProfitGetFacturasCompra2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the purchase-invoice DataSet as its only argument and returns the String that the
        ''' service produces.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateFacturaCompraProfit2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateFacturaCompraProfit2K8(ByVal DatosFactCompra As System.Data.DataSet) As String
            Dim results() As Object = Me.Invoke("CreateFacturaCompraProfit2K8", New Object() {DatosFactCompra})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CreateFacturaCompraProfit2K8Async(ByVal DatosFactCompra As System.Data.DataSet)
            Me.CreateFacturaCompraProfit2K8Async(DatosFactCompra, Nothing)
        End Sub
        
        Public Overloads Sub CreateFacturaCompraProfit2K8Async(ByVal DatosFactCompra As System.Data.DataSet, ByVal userState As Object)
            If (Me.CreateFacturaCompraProfit2K8OperationCompleted Is Nothing) Then
                Me.CreateFacturaCompraProfit2K8OperationCompleted = AddressOf Me.OnCreateFacturaCompraProfit2K8OperationCompleted
            End If
            ' Same asynchronous start; the completed event gets its arguments from the matching
            ' private handler below.
            Me.InvokeAsync("CreateFacturaCompraProfit2K8", New Object() {DatosFactCompra}, Me.CreateFacturaCompraProfit2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateFacturaCompraProfit2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateFacturaCompraProfit2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateFacturaCompraProfit2K8Completed(Me, New CreateFacturaCompraProfit2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a DataSet named Datos, with the same wire shape as the other single-DataSet
        ''' operations. Only the action name routes it on the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateFacturaCompraProfit2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateFacturaCompraProfit2K8(ByVal Datos As System.Data.DataSet) As String
            Dim results() As Object = Me.Invoke("UpdateFacturaCompraProfit2K8", New Object() {Datos})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UpdateFacturaCompraProfit2K8Async(ByVal Datos As System.Data.DataSet)
            Me.UpdateFacturaCompraProfit2K8Async(Datos, Nothing)
        End Sub
        
        Public Overloads Sub UpdateFacturaCompraProfit2K8Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            If (Me.UpdateFacturaCompraProfit2K8OperationCompleted Is Nothing) Then
                Me.UpdateFacturaCompraProfit2K8OperationCompleted = AddressOf Me.OnUpdateFacturaCompraProfit2K8OperationCompleted
            End If
            ' Same asynchronous start, with its own callback field for this operation.
            Me.InvokeAsync("UpdateFacturaCompraProfit2K8", New Object() {Datos}, Me.UpdateFacturaCompraProfit2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateFacturaCompraProfit2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateFacturaCompraProfit2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateFacturaCompraProfit2K8Completed(Me, New UpdateFacturaCompraProfit2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a warehouse list string and returns a DataSet. The handling of Nothing and casts
        ''' is the same as in the other query functions.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetDevolucionesProveedor2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetDevolucionesProveedor2K8(ByVal ListaAlmacenes As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("ProfitGetDevolucionesProveedor2K8", New Object() {ListaAlmacenes})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ProfitGetDevolucionesProveedor2K8Async(ByVal ListaAlmacenes As String)
            Me.ProfitGetDevolucionesProveedor2K8Async(ListaAlmacenes, Nothing)
        End Sub
        
        Public Overloads Sub ProfitGetDevolucionesProveedor2K8Async(ByVal ListaAlmacenes As String, ByVal userState As Object)
            If (Me.ProfitGetDevolucionesProveedor2K8OperationCompleted Is Nothing) Then
                Me.ProfitGetDevolucionesProveedor2K8OperationCompleted = AddressOf Me.OnProfitGetDevolucionesProveedor2K8OperationCompleted
            End If
            ' Same lazy callback creation, then an InvokeAsync with the single list argument.
            Me.InvokeAsync("ProfitGetDevolucionesProveedor2K8", New Object() {ListaAlmacenes}, Me.ProfitGetDevolucionesProveedor2K8OperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitGetDevolucionesProveedor2K8OperationCompleted(ByVal arg As Object)
            If (Not (Me.ProfitGetDevolucionesProveedor2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitGetDevolucionesProveedor2K8Completed(Me, New ProfitGetDevolucionesProveedor2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The parameter is named DatosTraslado, but it is sent under the
        ''' CreateDevolucionProveedor2K8 action. The service sees the element name, so renaming the
        ''' parameter changes the request XML.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateDevolucionProveedor2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateDevolucionProveedor2K8(ByVal DatosTraslado As System.Data.DataSet) As String
            Dim results() As Object = Me.Invoke("CreateDevolucionProveedor2K8", New Object() {DatosTraslado})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CreateDevolucionProveedor2K8Async(ByVal DatosTraslado As System.Data.DataSet)
            Me.CreateDevolucionProveedor2K8Async(DatosTraslado, Nothing)
        End Sub
        
        Public Overloads Sub CreateDevolucionProveedor2K8Async(ByVal DatosTraslado As System.Data.DataSet, ByVal userState As Object)
            If (Me.CreateDevolucionProveedor2K8OperationCompleted Is Nothing) Then
                Me.CreateDevolucionProveedor2K8OperationCompleted = AddressOf Me.OnCreateDevolucionProveedor2K8OperationCompleted
            End If
            ' Starts the asynchronous return call and hands the state token through. Completion is
            ' routed to OnCreateDevolucionProveedor2K8OperationCompleted through the delegate
            ' stored above.
            Me.InvokeAsync("CreateDevolucionProveedor2K8", New Object() {DatosTraslado}, Me.CreateDevolucionProveedor2K8OperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
