' Wraps a remote SOAP service's operations, each in up to three shapes: a blocking function, a
' pair of async starters, and a private completion callback. The blocking function passes its
' operation name and an argument array to Invoke, which sends the request and returns an object
' array; element 0 is cast to String or DataSet. Each async starter first stores a completion
' delegate in a per-operation field, then calls InvokeAsync. On completion the framework calls
' that delegate, which repackages the generic InvokeCompletedEventArgs into operation-specific
' args and raises the matching Completed event. Every operation-name string must equal the name of
' the attributed synchronous function, and every argument array must follow that function's
' parameter order.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.ComponentModel

Namespace ServicioP2K8
Partial Public Class P2K8WS
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

    ''' <summary>
    ''' Completion callback for ProfitGetPedidosOrCotizacionDsALL: the framework hands it the
    ''' finished call's InvokeCompletedEventArgs typed as Object. It copies Results, Error,
    ''' Cancelled and UserState into the operation-specific args so handlers can read a typed
    ''' result.
    ''' </summary>
    Private Sub OnProfitGetPedidosOrCotizacionDsALLOperationCompleted(ByVal arg As Object)
        ' ProfitGetPedidosOrCotizacionDsALLCompletedEvent is the hidden backing field Visual Basic
        ' creates for the event. When no handler is attached it is Nothing, and the outcome,
        ' including any Error, is dropped without being raised. The check runs at completion time,
        ' so a handler attached after the call started still receives it.
        If (Not (Me.ProfitGetPedidosOrCotizacionDsALLCompletedEvent) Is Nothing) Then
            ' CType throws InvalidCastException if arg is not an InvokeCompletedEventArgs; the
            ' framework passes that type to completion callbacks.
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent ProfitGetPedidosOrCotizacionDsALLCompleted(Me, New ProfitGetPedidosOrCotizacionDsALLCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    ''' <summary>
    ''' The attribute sets the SOAPAction header and the XML namespace of the request and response
    ''' wrapper elements. With Literal use and Wrapped style, the arguments are written as child
    ''' elements named after the parameters, inside an element named after the operation. Renaming a
    ''' parameter or changing its type therefore changes the message the service receives.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdatePedidosOrCotizacionEnviadoAKLKProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function UpdatePedidosOrCotizacionEnviadoAKLKProfit(ByVal NumFactura As Integer, ByVal CodCliente As String, ByVal Caso As String, ByVal SubCaso As String) As String
        ' Invoke finds the method with this name on the proxy class, reads its attribute and
        ' parameter list, serializes the array by position, and blocks until the reply arrives. A
        ' SOAP fault from the service surfaces as a SoapException. If the function is renamed,
        ' this string must be renamed with it.
        Dim results() As Object = Me.Invoke("UpdatePedidosOrCotizacionEnviadoAKLKProfit", New Object() {NumFactura, CodCliente, Caso, SubCaso})
        ' Index 0 of the returned array holds the operation's return value; further elements would
        ' hold only out or ByRef parameters, and this signature has none.
        Return CType(results(0), String)
    End Function

    ''' <summary>
    ''' Passes Nothing as userState. Whatever userState is given comes back as UserState on the
    ''' completed event, which lets one handler tell overlapping calls apart.
    ''' </summary>
    Public Overloads Sub UpdatePedidosOrCotizacionEnviadoAKLKProfitAsync(ByVal NumFactura As Integer, ByVal CodCliente As String, ByVal Caso As String, ByVal SubCaso As String)
        Me.UpdatePedidosOrCotizacionEnviadoAKLKProfitAsync(NumFactura, CodCliente, Caso, SubCaso, Nothing)
    End Sub

    Public Overloads Sub UpdatePedidosOrCotizacionEnviadoAKLKProfitAsync(ByVal NumFactura As Integer, ByVal CodCliente As String, ByVal Caso As String, ByVal SubCaso As String, ByVal userState As Object)
        ' The delegate is created on the first async call only and then reused, so every call of
        ' this operation shares one callback instance kept in this field.
        If (Me.UpdatePedidosOrCotizacionEnviadoAKLKProfitOperationCompleted Is Nothing) Then
            Me.UpdatePedidosOrCotizacionEnviadoAKLKProfitOperationCompleted = AddressOf Me.OnUpdatePedidosOrCotizacionEnviadoAKLKProfitOperationCompleted
        End If
        ' Returns without waiting. InvokeAsync captures the caller's synchronization context, so
        ' the callback, and with it the Completed event, runs on that context; in a forms
        ' application that is the UI thread.
        Me.InvokeAsync("UpdatePedidosOrCotizacionEnviadoAKLKProfit", New Object() {NumFactura, CodCliente, Caso, SubCaso}, Me.UpdatePedidosOrCotizacionEnviadoAKLKProfitOperationCompleted, userState)
    End Sub

    Private Sub OnUpdatePedidosOrCotizacionEnviadoAKLKProfitOperationCompleted(ByVal arg As Object)
        ' Same guard as the other callbacks: with no subscriber to
        ' UpdatePedidosOrCotizacionEnviadoAKLKProfitCompleted, the reply string and any error are
        ' discarded.
        If (Not (Me.UpdatePedidosOrCotizacionEnviadoAKLKProfitCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent UpdatePedidosOrCotizacionEnviadoAKLKProfitCompleted(Me, New UpdatePedidosOrCotizacionEnviadoAKLKProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    ''' <summary>
    ''' The DataSet argument is serialized with its schema and data into one element of the request;
    ''' the reply is read back as a single string.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/InsertFacturaEnEsperaPedidoCotizacionProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function InsertFacturaEnEsperaPedidoCotizacionProfit(ByVal DsALL As System.Data.DataSet) As String
        ' The one-element array matches the single parameter. If a parameter is added to the
        ' signature, this array and the async starter's array must both gain it in the same
        ' position.
        Dim results() As Object = Me.Invoke("InsertFacturaEnEsperaPedidoCotizacionProfit", New Object() {DsALL})
        Return CType(results(0), String)
    End Function

    ''' <summary>
    ''' Forwards to the userState overload with Nothing, so a handler cannot tell calls made through
    ''' this overload apart.
    ''' </summary>
    Public Overloads Sub InsertFacturaEnEsperaPedidoCotizacionProfitAsync(ByVal DsALL As System.Data.DataSet)
        Me.InsertFacturaEnEsperaPedidoCotizacionProfitAsync(DsALL, Nothing)
    End Sub

    Public Overloads Sub InsertFacturaEnEsperaPedidoCotizacionProfitAsync(ByVal DsALL As System.Data.DataSet, ByVal userState As Object)
        If (Me.InsertFacturaEnEsperaPedidoCotizacionProfitOperationCompleted Is Nothing) Then
            Me.InsertFacturaEnEsperaPedidoCotizacionProfitOperationCompleted = AddressOf Me.OnInsertFacturaEnEsperaPedidoCotizacionProfitOperationCompleted
        End If
        ' The stored delegate is passed as the callback and userState as the token, the same
        ' arrangement as every other async starter in this class.
        Me.InvokeAsync("InsertFacturaEnEsperaPedidoCotizacionProfit", New Object() {DsALL}, Me.InsertFacturaEnEsperaPedidoCotizacionProfitOperationCompleted, userState)
    End Sub

    Private Sub OnInsertFacturaEnEsperaPedidoCotizacionProfitOperationCompleted(ByVal arg As Object)
        If (Not (Me.InsertFacturaEnEsperaPedidoCotizacionProfitCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Results holds the reply as element 0 even when the typed args are built; handlers
            ' should check Error and Cancelled before reading the result.
            RaiseEvent InsertFacturaEnEsperaPedidoCotizacionProfitCompleted(Me, New InsertFacturaEnEsperaPedidoCotizacionProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    ''' <summary>
    ''' FechaMinima is declared Integer, so it travels as an XML integer rather than a date; the
    ''' caller must encode the limit in whatever integer form the service compares against.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetFacturasSincronizar", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function ProfitGetFacturasSincronizar(ByVal FechaMinima As Integer, ByVal IdSucursal As String, ByVal Caso As String, ByVal SubCaso As String) As System.Data.DataSet
        ' The array order FechaMinima, IdSucursal, Caso, SubCaso mirrors the signature; Invoke
        ' pairs values with parameter names by position only.
        Dim results() As Object = Me.Invoke("ProfitGetFacturasSincronizar", New Object() {FechaMinima, IdSucursal, Caso, SubCaso})
        ' The reply element was already deserialized according to the function's DataSet return
        ' type; the cast only exposes it with that type.
        Return CType(results(0), System.Data.DataSet)
    End Function

    Public Overloads Sub ProfitGetFacturasSincronizarAsync(ByVal FechaMinima As Integer, ByVal IdSucursal As String, ByVal Caso As String, ByVal SubCaso As String)
        Me.ProfitGetFacturasSincronizarAsync(FechaMinima, IdSucursal, Caso, SubCaso, Nothing)
    End Sub

    Public Overloads Sub ProfitGetFacturasSincronizarAsync(ByVal FechaMinima As Integer, ByVal IdSucursal As String, ByVal Caso As String, ByVal SubCaso As String, ByVal userState As Object)
        If (Me.ProfitGetFacturasSincronizarOperationCompleted Is Nothing) Then
            Me.ProfitGetFacturasSincronizarOperationCompleted = AddressOf Me.OnProfitGetFacturasSincronizarOperationCompleted
        End If
        Me.InvokeAsync("ProfitGetFacturasSincronizar", New Object() {FechaMinima, IdSucursal, Caso, SubCaso}, Me.ProfitGetFacturasSincronizarOperationCompleted, userState)
    End Sub

    Private Sub OnProfitGetFacturasSincronizarOperationCompleted(ByVal arg As Object)
        If (Not (Me.ProfitGetFacturasSincronizarCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent ProfitGetFacturasSincronizarCompleted(Me, New ProfitGetFacturasSincronizarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    ''' <summary>
    ''' NumFactura is a String here, while UpdateFacturaEnviadoAKLKProfit takes it as Integer. Each
    ''' signature fixes the XML type sent, so a value passed to both must be converted for one of
    ''' them.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetFacturasProfitDsALL", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function ProfitGetFacturasProfitDsALL(ByVal NumFactura As String, ByVal IdSucursal As String, ByVal Caso As String, ByVal SubCaso As String, ByVal Moneda As String) As System.Data.DataSet
        ' Five values, with Moneda last; all are strings, so a swap in this array would compile
        ' but send each value under another parameter's element name.
        Dim results() As Object = Me.Invoke("ProfitGetFacturasProfitDsALL", New Object() {NumFactura, IdSucursal, Caso, SubCaso, Moneda})
        Return CType(results(0), System.Data.DataSet)
    End Function

    Public Overloads Sub ProfitGetFacturasProfitDsALLAsync(ByVal NumFactura As String, ByVal IdSucursal As String, ByVal Caso As String, ByVal SubCaso As String, ByVal Moneda As String)
        Me.ProfitGetFacturasProfitDsALLAsync(NumFactura, IdSucursal, Caso, SubCaso, Moneda, Nothing)
    End Sub

    ''' <summary>
    ''' userState follows the five operation arguments and is kept out of the argument array; it
    ''' only tags the call for the completed event.
    ''' </summary>
    Public Overloads Sub ProfitGetFacturasProfitDsALLAsync(ByVal NumFactura As String, ByVal IdSucursal As String, ByVal Caso As String, ByVal SubCaso As String, ByVal Moneda As String, ByVal userState As Object)
        If (Me.ProfitGetFacturasProfitDsALLOperationCompleted Is Nothing) Then
            Me.ProfitGetFacturasProfitDsALLOperationCompleted = AddressOf Me.OnProfitGetFacturasProfitDsALLOperationCompleted
        End If
        Me.InvokeAsync("ProfitGetFacturasProfitDsALL", New Object() {NumFactura, IdSucursal, Caso, SubCaso, Moneda}, Me.ProfitGetFacturasProfitDsALLOperationCompleted, userState)
    End Sub

    Private Sub OnProfitGetFacturasProfitDsALLOperationCompleted(ByVal arg As Object)
        If (Not (Me.ProfitGetFacturasProfitDsALLCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent ProfitGetFacturasProfitDsALLCompleted(Me, New ProfitGetFacturasProfitDsALLCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    ''' <summary>
    ''' Same shape as InsertFacturaEnEsperaPedidoCotizacionProfit, with a different operation name
    ''' and action. The proxy treats both alike; only the name and action sent distinguish them to
    ''' the service.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/InsertFacturaRealizadaProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function InsertFacturaRealizadaProfit(ByVal DsALL As System.Data.DataSet) As String
        Dim results() As Object = Me.Invoke("InsertFacturaRealizadaProfit", New Object() {DsALL})
        Return CType(results(0), String)
    End Function

    Public Overloads Sub InsertFacturaRealizadaProfitAsync(ByVal DsALL As System.Data.DataSet)
        Me.InsertFacturaRealizadaProfitAsync(DsALL, Nothing)
    End Sub

    Public Overloads Sub InsertFacturaRealizadaProfitAsync(ByVal DsALL As System.Data.DataSet, ByVal userState As Object)
        If (Me.InsertFacturaRealizadaProfitOperationCompleted Is Nothing) Then
            Me.InsertFacturaRealizadaProfitOperationCompleted = AddressOf Me.OnInsertFacturaRealizadaProfitOperationCompleted
        End If
        Me.InvokeAsync("InsertFacturaRealizadaProfit", New Object() {DsALL}, Me.InsertFacturaRealizadaProfitOperationCompleted, userState)
    End Sub

    Private Sub OnInsertFacturaRealizadaProfitOperationCompleted(ByVal arg As Object)
        If (Not (Me.InsertFacturaRealizadaProfitCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent InsertFacturaRealizadaProfitCompleted(Me, New InsertFacturaRealizadaProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateFacturaEnviadoAKLKProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function UpdateFacturaEnviadoAKLKProfit(ByVal NumFactura As Integer, ByVal CodCliente As String, ByVal Caso As String, ByVal SubCaso As String) As String
        ' NumFactura is sent as an Integer here; values outside the Int32 range cannot be
        ' represented by this signature.
        Dim results() As Object = Me.Invoke("UpdateFacturaEnviadoAKLKProfit", New Object() {NumFactura, CodCliente, Caso, SubCaso})
        Return CType(results(0), String)
    End Function

    Public Overloads Sub UpdateFacturaEnviadoAKLKProfitAsync(ByVal NumFactura As Integer, ByVal CodCliente As String, ByVal Caso As String, ByVal SubCaso As String)
        Me.UpdateFacturaEnviadoAKLKProfitAsync(NumFactura, CodCliente, Caso, SubCaso, Nothing)
    End Sub

    Public Overloads Sub UpdateFacturaEnviadoAKLKProfitAsync(ByVal NumFactura As Integer, ByVal CodCliente As String, ByVal Caso As String, ByVal SubCaso As String, ByVal userState As Object)
        If (Me.UpdateFacturaEnviadoAKLKProfitOperationCompleted Is Nothing) Then
            Me.UpdateFacturaEnviadoAKLKProfitOperationCompleted = AddressOf Me.OnUpdateFacturaEnviadoAKLKProfitOperationCompleted
        End If
        Me.InvokeAsync("UpdateFacturaEnviadoAKLKProfit", New Object() {NumFactura, CodCliente, Caso, SubCaso}, Me.UpdateFacturaEnviadoAKLKProfitOperationCompleted, userState)
    End Sub

    Private Sub OnUpdateFacturaEnviadoAKLKProfitOperationCompleted(ByVal arg As Object)
        If (Not (Me.UpdateFacturaEnviadoAKLKProfitCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent UpdateFacturaEnviadoAKLKProfitCompleted(Me, New UpdateFacturaEnviadoAKLKProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetNotasEntregaHDRConsolidado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function GetNotasEntregaHDRConsolidado() As System.Data.DataSet
        ' New Object(-1) {} creates an array with upper bound -1, meaning zero elements, which
        ' matches the parameterless signature; the request wrapper element is sent with no
        ' children.
        Dim results() As Object = Me.Invoke("GetNotasEntregaHDRConsolidado", New Object(-1) {})
        Return CType(results(0), System.Data.DataSet)
    End Function

    Public Overloads Sub GetNotasEntregaHDRConsolidadoAsync()
        Me.GetNotasEntregaHDRConsolidadoAsync(Nothing)
    End Sub

    ''' <summary>
    ''' The only argument is userState; the operation itself takes none.
    ''' </summary>
    Public Overloads Sub GetNotasEntregaHDRConsolidadoAsync(ByVal userState As Object)
        If (Me.GetNotasEntregaHDRConsolidadoOperationCompleted Is Nothing) Then
            Me.GetNotasEntregaHDRConsolidadoOperationCompleted = AddressOf Me.OnGetNotasEntregaHDRConsolidadoOperationCompleted
        End If
        ' Uses the same empty argument array as the synchronous call, so both forms send identical
        ' requests.
        Me.InvokeAsync("GetNotasEntregaHDRConsolidado", New Object(-1) {}, Me.GetNotasEntregaHDRConsolidadoOperationCompleted, userState)
    End Sub

    Private Sub OnGetNotasEntregaHDRConsolidadoOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetNotasEntregaHDRConsolidadoCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetNotasEntregaHDRConsolidadoCompleted(Me, New GetNotasEntregaHDRConsolidadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTablasNotasEntregaByCodigoConsolidado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function GetTablasNotasEntregaByCodigoConsolidado(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
        ' Three strings in signature order: NDocumento, CodCaja, CodApertura.
        Dim results() As Object = Me.Invoke("GetTablasNotasEntregaByCodigoConsolidado", New Object() {NDocumento, CodCaja, CodApertura})
        Return CType(results(0), System.Data.DataSet)
    End Function

    Public Overloads Sub GetTablasNotasEntregaByCodigoConsolidadoAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String)
        Me.GetTablasNotasEntregaByCodigoConsolidadoAsync(NDocumento, CodCaja, CodApertura, Nothing)
    End Sub

    Public Overloads Sub GetTablasNotasEntregaByCodigoConsolidadoAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
        If (Me.GetTablasNotasEntregaByCodigoConsolidadoOperationCompleted Is Nothing) Then
            Me.GetTablasNotasEntregaByCodigoConsolidadoOperationCompleted = AddressOf Me.OnGetTablasNotasEntregaByCodigoConsolidadoOperationCompleted
        End If
        ' The arguments are built into a new array on each call, so later changes to the caller's
        ' variables do not affect a request already started.
        Me.InvokeAsync("GetTablasNotasEntregaByCodigoConsolidado", New Object() {NDocumento, CodCaja, CodApertura}, Me.GetTablasNotasEntregaByCodigoConsolidadoOperationCompleted, userState)
    End Sub

    Private Sub OnGetTablasNotasEntregaByCodigoConsolidadoOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetTablasNotasEntregaByCodigoConsolidadoCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetTablasNotasEntregaByCodigoConsolidadoCompleted(Me, New GetTablasNotasEntregaByCodigoConsolidadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    ''' <summary>
    ''' Sends three DataSets in one request, each as its own element named after its parameter.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitIntegrarNotaEntrega2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function ProfitIntegrarNotaEntrega2K8(ByVal DatosFactura As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet) As String
        ' All three arguments are DataSets, so putting DatosCliente first in this array would
        ' compile but send the client data under the DatosFactura element.
        Dim results() As Object = Me.Invoke("ProfitIntegrarNotaEntrega2K8", New Object() {DatosFactura, DatosCliente, DatosConfiguracion})
        Return CType(results(0), String)
    End Function

    Public Overloads Sub ProfitIntegrarNotaEntrega2K8Async(ByVal DatosFactura As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet)
        Me.ProfitIntegrarNotaEntrega2K8Async(DatosFactura, DatosCliente, DatosConfiguracion, Nothing)
    End Sub

    Public Overloads Sub ProfitIntegrarNotaEntrega2K8Async(ByVal DatosFactura As System.Data.DataSet, ByVal DatosCliente As System.Data.DataSet, ByVal DatosConfiguracion As System.Data.DataSet, ByVal userState As Object)
        If (Me.ProfitIntegrarNotaEntrega2K8OperationCompleted Is Nothing) Then
            Me.ProfitIntegrarNotaEntrega2K8OperationCompleted = AddressOf Me.OnProfitIntegrarNotaEntrega2K8OperationCompleted
        End If
        ' The array order here must stay identical to the synchronous call's array.
        Me.InvokeAsync("ProfitIntegrarNotaEntrega2K8", New Object() {DatosFactura, DatosCliente, DatosConfiguracion}, Me.ProfitIntegrarNotaEntrega2K8OperationCompleted, userState)
    End Sub

    Private Sub OnProfitIntegrarNotaEntrega2K8OperationCompleted(ByVal arg As Object)
        If (Not (Me.ProfitIntegrarNotaEntrega2K8CompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent ProfitIntegrarNotaEntrega2K8Completed(Me, New ProfitIntegrarNotaEntrega2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateNotaEntregaEnviadoASAPConsolidadoProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function UpdateNotaEntregaEnviadoASAPConsolidadoProfit(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String) As String
        ' NumDocERP is the fourth element; its position, not its variable name, decides which
        ' request element receives it.
        Dim results() As Object = Me.Invoke("UpdateNotaEntregaEnviadoASAPConsolidadoProfit", New Object() {NumFactura, CodCaja, CodApertura, NumDocERP})
        Return CType(results(0), String)
    End Function

    Public Overloads Sub UpdateNotaEntregaEnviadoASAPConsolidadoProfitAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String)
        Me.UpdateNotaEntregaEnviadoASAPConsolidadoProfitAsync(NumFactura, CodCaja, CodApertura, NumDocERP, Nothing)
    End Sub

    Public Overloads Sub UpdateNotaEntregaEnviadoASAPConsolidadoProfitAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NumDocERP As String, ByVal userState As Object)
        If (Me.UpdateNotaEntregaEnviadoASAPConsolidadoProfitOperationCompleted Is Nothing) Then
            Me.UpdateNotaEntregaEnviadoASAPConsolidadoProfitOperationCompleted = AddressOf Me.OnUpdateNotaEntregaEnviadoASAPConsolidadoProfitOperationCompleted
        End If
        ' The callback delegate is shared across calls, so concurrent calls of this operation are
        ' distinguished only by the userState each one passes.
        Me.InvokeAsync("UpdateNotaEntregaEnviadoASAPConsolidadoProfit", New Object() {NumFactura, CodCaja, CodApertura, NumDocERP}, Me.UpdateNotaEntregaEnviadoASAPConsolidadoProfitOperationCompleted, userState)
    End Sub

    Private Sub OnUpdateNotaEntregaEnviadoASAPConsolidadoProfitOperationCompleted(ByVal arg As Object)
        If (Not (Me.UpdateNotaEntregaEnviadoASAPConsolidadoProfitCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent UpdateNotaEntregaEnviadoASAPConsolidadoProfitCompleted(Me, New UpdateNotaEntregaEnviadoASAPConsolidadoProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateLogErrorIntegradorNotaEntrega", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function UpdateLogErrorIntegradorNotaEntrega(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal LogErrorIntegrador As String) As String
        ' LogErrorIntegrador is sent as a plain string element; the XML serializer escapes any
        ' markup characters it contains.
        Dim results() As Object = Me.Invoke("UpdateLogErrorIntegradorNotaEntrega", New Object() {NumFactura, CodCaja, CodApertura, LogErrorIntegrador})
        Return CType(results(0), String)
    End Function

    Public Overloads Sub UpdateLogErrorIntegradorNotaEntregaAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal LogErrorIntegrador As String)
        Me.UpdateLogErrorIntegradorNotaEntregaAsync(NumFactura, CodCaja, CodApertura, LogErrorIntegrador, Nothing)
    End Sub

    Public Overloads Sub UpdateLogErrorIntegradorNotaEntregaAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal LogErrorIntegrador As String, ByVal userState As Object)
        If (Me.UpdateLogErrorIntegradorNotaEntregaOperationCompleted Is Nothing) Then
            Me.UpdateLogErrorIntegradorNotaEntregaOperationCompleted = AddressOf Me.OnUpdateLogErrorIntegradorNotaEntregaOperationCompleted
        End If
        ' Starts the call without waiting; the reply string arrives through
        ' UpdateLogErrorIntegradorNotaEntregaCompleted, or is lost if nothing subscribes.
        Me.InvokeAsync("UpdateLogErrorIntegradorNotaEntrega", New Object() {NumFactura, CodCaja, CodApertura, LogErrorIntegrador}, Me.UpdateLogErrorIntegradorNotaEntregaOperationCompleted, userState)
    End Sub

    Private Sub OnUpdateLogErrorIntegradorNotaEntregaOperationCompleted(ByVal arg As Object)
        If (Not (Me.UpdateLogErrorIntegradorNotaEntregaCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent UpdateLogErrorIntegradorNotaEntregaCompleted(Me, New UpdateLogErrorIntegradorNotaEntregaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTablasNotasEntregaIntegrada", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function GetTablasNotasEntregaIntegrada(ByVal NDocumento As String, ByVal IdSucursal As String) As System.Data.DataSet
        ' Two-element array matching NDocumento and IdSucursal in order.
        Dim results() As Object = Me.Invoke("GetTablasNotasEntregaIntegrada", New Object() {NDocumento, IdSucursal})
        Return CType(results(0), System.Data.DataSet)
    End Function

    Public Overloads Sub GetTablasNotasEntregaIntegradaAsync(ByVal NDocumento As String, ByVal IdSucursal As String)
        Me.GetTablasNotasEntregaIntegradaAsync(NDocumento, IdSucursal, Nothing)
    End Sub

    Public Overloads Sub GetTablasNotasEntregaIntegradaAsync(ByVal NDocumento As String, ByVal IdSucursal As String, ByVal userState As Object)
        If (Me.GetTablasNotasEntregaIntegradaOperationCompleted Is Nothing) Then
            Me.GetTablasNotasEntregaIntegradaOperationCompleted = AddressOf Me.OnGetTablasNotasEntregaIntegradaOperationCompleted
        End If
        ' Same lazily stored delegate and token pattern as the other starters.
        Me.InvokeAsync("GetTablasNotasEntregaIntegrada", New Object() {NDocumento, IdSucursal}, Me.GetTablasNotasEntregaIntegradaOperationCompleted, userState)
    End Sub

    Private Sub OnGetTablasNotasEntregaIntegradaOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetTablasNotasEntregaIntegradaCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetTablasNotasEntregaIntegradaCompleted(Me, New GetTablasNotasEntregaIntegradaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetParametrizacionSelectAll", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function GetParametrizacionSelectAll() As System.Data.DataSet
        ' Empty argument array again, matching the parameterless signature; the result is a
        ' DataSet.
        Dim results() As Object = Me.Invoke("GetParametrizacionSelectAll", New Object(-1) {})
        Return CType(results(0), System.Data.DataSet)
    End Function

    ''' <summary>
    ''' Forwards with Nothing as userState; the completed event then reports Nothing as UserState.
    ''' </summary>
    Public Overloads Sub GetParametrizacionSelectAllAsync()
        Me.GetParametrizacionSelectAllAsync(Nothing)
    End Sub

End Class

End Namespace
