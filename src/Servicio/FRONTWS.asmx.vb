' Wraps a remote SOAP service as a client. Each remote operation has three parts: a blocking
' method that calls Invoke and casts the first returned value, two Async overloads that start the
' call through InvokeAsync, and a private handler that turns the untyped completion into a typed
' Completed event. All three operations send the AutorizationTokenValue member as a SOAP header of
' type AutorizationToken, so that member has to be filled before any call the service checks.
' Asynchronous outcomes reach callers through the CompletedEventArgs classes. In each of those
' classes, Result rethrows a stored error or cancellation before it reads element 0 of the results
' array.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.ComponentModel

Namespace Servicio

Partial Public Class FRONTWS
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' The SOAP action and the request and response namespaces must match the service contract
    ''' exactly, or the request is rejected or the reply is not recognised. The header attribute
    ''' makes the AutorizationTokenValue member travel with this call.
    ''' </summary>
    <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/GetListaFacturasByCodCajaNC", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetListaFacturasByCodCajaNC(ByVal NFactura As String, ByVal CodCaja As String) As System.Data.DataSet
        ' Invoke blocks until the reply arrives and finds this method's SOAP metadata by the name
        ' string, so the string must equal the method name. The argument array is serialized by
        ' position, so its order must follow the parameter list. A SOAP fault comes out of this
        ' line as an exception.
        Dim results() As Object = Me.Invoke("GetListaFacturasByCodCajaNC", New Object() {NFactura, CodCaja})
        ' The reply is element 0. CType gives Nothing when the service returns no DataSet, and
        ' throws InvalidCastException if the element holds some other type.
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    ''' <summary>
    ''' This overload passes Nothing as the userState, so the Completed event carries Nothing as
    ''' UserState and handlers cannot tell two concurrent calls of this operation apart.
    ''' </summary>
    Public Overloads Sub GetListaFacturasByCodCajaNCAsync(ByVal NFactura As String, ByVal CodCaja As String)
        Me.GetListaFacturasByCodCajaNCAsync(NFactura, CodCaja, Nothing)
    End Sub
    
    ''' <summary>
    ''' The result comes back through the GetListaFacturasByCodCajaNCCompleted event instead of a
    ''' return value, and userState is handed back unchanged in the event's UserState.
    ''' </summary>
    Public Overloads Sub GetListaFacturasByCodCajaNCAsync(ByVal NFactura As String, ByVal CodCaja As String, ByVal userState As Object)
        ' The callback delegate is created on first use and kept in a field, so later calls reuse
        ' the same SendOrPostCallback instead of building a new one.
        If (Me.GetListaFacturasByCodCajaNCOperationCompleted Is Nothing) Then
            Me.GetListaFacturasByCodCajaNCOperationCompleted = AddressOf Me.OnGetListaFacturasByCodCajaNCOperationCompleted
        End If
        ' InvokeAsync returns at once. When the reply, a fault or a cancellation arrives, it calls
        ' the stored callback with an InvokeCompletedEventArgs.
        Me.InvokeAsync("GetListaFacturasByCodCajaNC", New Object() {NFactura, CodCaja}, Me.GetListaFacturasByCodCajaNCOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' Converts the untyped completion from InvokeAsync into the typed
    ''' GetListaFacturasByCodCajaNCCompleted event.
    ''' </summary>
    Private Sub OnGetListaFacturasByCodCajaNCOperationCompleted(ByVal arg As Object)
        ' With no subscriber, the outcome is dropped silently, and so is any error.
        If (Not (Me.GetListaFacturasByCodCajaNCCompletedEvent) Is Nothing) Then
            ' The cast holds because InvokeAsync passes its callback an InvokeCompletedEventArgs.
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Results, Error, Cancelled and UserState are copied into the typed args, so
            ' subscribers read a DataSet from Result instead of indexing an object array.
            RaiseEvent GetListaFacturasByCodCajaNCCompleted(Me, New GetListaFacturasByCodCajaNCCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' This operation uses the same header and the same wrapped document/literal binding as the
    ''' invoice lookup. It takes five DataSets and six Boolean flags and returns a String.
    ''' </summary>
    <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/CreateUpdateNotaCreditoTrans", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function CreateUpdateNotaCreditoTrans(ByVal DatosNotaCredito As System.Data.DataSet, ByVal DatosFactura As System.Data.DataSet, ByVal DatosReintegro As System.Data.DataSet, ByVal Denominacion As System.Data.DataSet, ByVal DatosAnticipo As System.Data.DataSet, ByVal NoFiscal As Boolean, ByVal Manual As Boolean, ByVal FormaLibre As Boolean, ByVal SaldoAFavorDelCliente As Boolean, ByVal CerrarFacturaPendiente As Boolean, ByVal ContabilizarFecha As Boolean) As String
        ' The eleven values go out in declaration order. Swapping two of the Boolean flags would
        ' still compile, but each flag would then be sent under the other's element.
        Dim results() As Object = Me.Invoke("CreateUpdateNotaCreditoTrans", New Object() {DatosNotaCredito, DatosFactura, DatosReintegro, Denominacion, DatosAnticipo, NoFiscal, Manual, FormaLibre, SaldoAFavorDelCliente, CerrarFacturaPendiente, ContabilizarFecha})
        ' The String reply is element 0 of the results array. A missing reply casts to Nothing.
        Return CType(results(0),String)
    End Function
    
    ''' <summary>
    ''' Forwards to the full overload with a Nothing userState, which makes overlapping calls
    ''' indistinguishable in the Completed event.
    ''' </summary>
    Public Overloads Sub CreateUpdateNotaCreditoTransAsync(ByVal DatosNotaCredito As System.Data.DataSet, ByVal DatosFactura As System.Data.DataSet, ByVal DatosReintegro As System.Data.DataSet, ByVal Denominacion As System.Data.DataSet, ByVal DatosAnticipo As System.Data.DataSet, ByVal NoFiscal As Boolean, ByVal Manual As Boolean, ByVal FormaLibre As Boolean, ByVal SaldoAFavorDelCliente As Boolean, ByVal CerrarFacturaPendiente As Boolean, ByVal ContabilizarFecha As Boolean)
        Me.CreateUpdateNotaCreditoTransAsync(DatosNotaCredito, DatosFactura, DatosReintegro, Denominacion, DatosAnticipo, NoFiscal, Manual, FormaLibre, SaldoAFavorDelCliente, CerrarFacturaPendiente, ContabilizarFecha, Nothing)
    End Sub
    
    ''' <summary>
    ''' Uses the same lazy-callback pattern as the other operations but with its own delegate field,
    ''' so completions of different operations never reach the wrong handler.
    ''' </summary>
    Public Overloads Sub CreateUpdateNotaCreditoTransAsync(ByVal DatosNotaCredito As System.Data.DataSet, ByVal DatosFactura As System.Data.DataSet, ByVal DatosReintegro As System.Data.DataSet, ByVal Denominacion As System.Data.DataSet, ByVal DatosAnticipo As System.Data.DataSet, ByVal NoFiscal As Boolean, ByVal Manual As Boolean, ByVal FormaLibre As Boolean, ByVal SaldoAFavorDelCliente As Boolean, ByVal CerrarFacturaPendiente As Boolean, ByVal ContabilizarFecha As Boolean, ByVal userState As Object)
        If (Me.CreateUpdateNotaCreditoTransOperationCompleted Is Nothing) Then
            Me.CreateUpdateNotaCreditoTransOperationCompleted = AddressOf Me.OnCreateUpdateNotaCreditoTransOperationCompleted
        End If
        ' This argument array must list the values in the same order as the synchronous method,
        ' because both are serialized against the same method metadata.
        Me.InvokeAsync("CreateUpdateNotaCreditoTrans", New Object() {DatosNotaCredito, DatosFactura, DatosReintegro, Denominacion, DatosAnticipo, NoFiscal, Manual, FormaLibre, SaldoAFavorDelCliente, CerrarFacturaPendiente, ContabilizarFecha}, Me.CreateUpdateNotaCreditoTransOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' Raises CreateUpdateNotaCreditoTransCompleted only when some handler is attached.
    ''' </summary>
    Private Sub OnCreateUpdateNotaCreditoTransOperationCompleted(ByVal arg As Object)
        If (Not (Me.CreateUpdateNotaCreditoTransCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Subscribers should check Error and Cancelled before they use the String, or let
            ' Result rethrow the failure.
            RaiseEvent CreateUpdateNotaCreditoTransCompleted(Me, New CreateUpdateNotaCreditoTransCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Sends four values, three Strings and the Manual flag, and receives a String. It carries the
    ''' same AutorizationTokenValue header as the other two operations.
    ''' </summary>
    <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.example/UpdateCorrelativoCajaNotaCredito", RequestNamespace:="http://www.norvalor.example/", ResponseNamespace:="http://www.norvalor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function UpdateCorrelativoCajaNotaCredito(ByVal CodCaja As String, ByVal NumActualNCPOS As String, ByVal NumActualNCFiscal As String, ByVal Manual As Boolean) As String
        ' The order CodCaja, NumActualNCPOS, NumActualNCFiscal, Manual must match the parameter
        ' list, because the values are mapped to request elements by position.
        Dim results() As Object = Me.Invoke("UpdateCorrelativoCajaNotaCredito", New Object() {CodCaja, NumActualNCPOS, NumActualNCFiscal, Manual})
        ' Element 0 is cast to String. If the service returned nothing, this yields Nothing rather
        ' than an empty string.
        Return CType(results(0),String)
    End Function
    
    ''' <summary>
    ''' Same as the full overload with Nothing as userState.
    ''' </summary>
    Public Overloads Sub UpdateCorrelativoCajaNotaCreditoAsync(ByVal CodCaja As String, ByVal NumActualNCPOS As String, ByVal NumActualNCFiscal As String, ByVal Manual As Boolean)
        Me.UpdateCorrelativoCajaNotaCreditoAsync(CodCaja, NumActualNCPOS, NumActualNCFiscal, Manual, Nothing)
    End Sub
    
    Public Overloads Sub UpdateCorrelativoCajaNotaCreditoAsync(ByVal CodCaja As String, ByVal NumActualNCPOS As String, ByVal NumActualNCFiscal As String, ByVal Manual As Boolean, ByVal userState As Object)
        ' The delegate field is filled once and reused for every later asynchronous call of this
        ' operation.
        If (Me.UpdateCorrelativoCajaNotaCreditoOperationCompleted Is Nothing) Then
            Me.UpdateCorrelativoCajaNotaCreditoOperationCompleted = AddressOf Me.OnUpdateCorrelativoCajaNotaCreditoOperationCompleted
        End If
        ' The call is identified by userState, and passing that same object to CancelAsync aborts
        ' it.
        Me.InvokeAsync("UpdateCorrelativoCajaNotaCredito", New Object() {CodCaja, NumActualNCPOS, NumActualNCFiscal, Manual}, Me.UpdateCorrelativoCajaNotaCreditoOperationCompleted, userState)
    End Sub
    
    Private Sub OnUpdateCorrelativoCajaNotaCreditoOperationCompleted(ByVal arg As Object)
        ' If nothing handles UpdateCorrelativoCajaNotaCreditoCompleted, the completion, including
        ' any failure, is ignored.
        If (Not (Me.UpdateCorrelativoCajaNotaCreditoCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The error and cancellation flag travel with the args, so Result on a failed call
            ' throws instead of returning a value.
            RaiseEvent UpdateCorrelativoCajaNotaCreditoCompleted(Me, New UpdateCorrelativoCajaNotaCreditoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Hides the base member under the same signature and forwards to it. The pending asynchronous
    ''' call started with this exact userState object is aborted, and its handler sees Cancelled set
    ''' to True.
    ''' </summary>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        MyBase.CancelAsync(userState)
    End Sub
    
    Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
        ' A missing URL counts as not local, so it never reaches the Uri constructor.
        If ((url Is Nothing)  _
                    OrElse (url Is String.Empty)) Then
            Return false
        End If
        ' The Uri constructor throws UriFormatException for a relative or malformed string, so
        ' such input propagates as an exception rather than returning False.
        Dim wsUri As System.Uri = New System.Uri(url)
        ' Port is the explicit port or the scheme default. An https address on localhost without a
        ' port therefore resolves to 443 and fails the test.
        If ((wsUri.Port >= 1024)  _
                    AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
            Return true
        End If
        Return false
    End Function
End Class

''' <summary>
''' This is the SOAP header type behind the AutorizationTokenValue member that all three operations
''' send. The XmlRoot namespace must equal the service's namespace for the header element to be
''' recognised. IsNullable False means the root is never written as a nil element.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9363.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.norvalor.example/"),  _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.norvalor.example/", IsNullable:=false)>  _
Public Class AutorizationToken
    Inherits System.Web.Services.Protocols.SoapHeader
    
    ''' <summary>
    ''' Backing store for Token, which is serialized as a Token child element of the header.
    ''' </summary>
    Private tokenField As String
    
    ''' <summary>
    ''' Keeps attributes on the header element that match no property, so they are not lost when the
    ''' header is read and written again.
    ''' </summary>
    Private anyAttrField() As System.Xml.XmlAttribute
    
    Public Property Token() As String
        Get
            Return Me.tokenField
        End Get
        Set
            Me.tokenField = value
        End Set
    End Property
    
    ''' <summary>
    ''' On deserialization, XmlAnyAttribute gathers every unmatched attribute into this array, and
    ''' on serialization it writes them back onto the element.
    ''' </summary>
    <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
    Public Property AnyAttr() As System.Xml.XmlAttribute()
        Get
            Return Me.anyAttrField
        End Get
        Set
            Me.anyAttrField = value
        End Set
    End Property
End Class

''' <summary>
''' Completion data for an asynchronous call whose reply is a String. It stores the raw results
''' array here, and the base class keeps the error, the cancellation flag and the caller's
''' userState.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetImagenXMLCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' The raw values returned by the operation. Element 0 is the reply, and the array may be
    ''' Nothing when the call failed.
    ''' </summary>
    Private results() As Object
    
    ''' <summary>
    ''' Declared Friend, so only code in this assembly builds these args, normally from an
    ''' InvokeCompletedEventArgs.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            ' Throws TargetInvocationException wrapping Error when the call failed, or
            ' InvalidOperationException when it was cancelled, so the array below is never read in
            ' those cases.
            Me.RaiseExceptionIfNecessary
            ' Casts element 0 to String. InvalidCastException follows if the service sent another
            ' type.
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Same layout as the other completion args but typed for a DataSet reply. Result reaches the array
''' only after RaiseExceptionIfNecessary has passed.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetMotivosCambioPrecioActivosCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As System.Data.DataSet
        Get
            Me.RaiseExceptionIfNecessary
            ' A Nothing element comes back as Nothing, not as an empty DataSet, so callers must
            ' test it before reading tables.
            Return CType(Me.results(0),System.Data.DataSet)
        End Get
    End Property
End Class

''' <summary>
''' DataSet-typed completion args. Reading Result on a failed call throws, so a handler that only
''' logs failures should read Error first.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetMotivosDescuentosActivosCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As System.Data.DataSet
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),System.Data.DataSet)
        End Get
    End Property
End Class

''' <summary>
''' String-typed completion args. UserState, inherited from the base class, is whatever object the
''' caller passed to the Async overload.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class CreateAuditoriaCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    ''' <summary>
    ''' Hands the error, cancellation flag and userState to AsyncCompletedEventArgs, which exposes
    ''' them as Error, Cancelled and UserState. Only the results array is kept here.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Wraps a String reply. Result casts element 0 and throws InvalidCastException if the element
''' holds any other type.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class CreateAuditoriaVentasFueraExistenciaCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' String-result wrapper. Result has no side effects beyond the error check, so reading it twice
''' returns the same element.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class DeleteAuditoriaVentasExisCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Holds a String reply together with the base completion state. Result is only usable when Error
''' is Nothing and Cancelled is False.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class CreateAuditoriaCalificacionAutopagoCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Completion args for a String reply. A cancelled call makes Result throw
''' InvalidOperationException instead of returning Nothing.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class CreateAuditoriaDetalladaCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Completion args for a DataSet reply, built the same way as the other DataSet variants.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetBuscarCtaMerchantCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As System.Data.DataSet
        Get
            Me.RaiseExceptionIfNecessary
            ' The DataSet is returned exactly as the results array holds it. Nothing here creates
            ' or fills one.
            Return CType(Me.results(0),System.Data.DataSet)
        End Get
    End Property
End Class

''' <summary>
''' String-typed completion args. If the call failed, reading Result rethrows the error wrapped in
''' TargetInvocationException, and the original error is in InnerException.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class CreateUpdateRespuestaMerchantCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' DataSet-typed completion args. Check Cancelled before touching Result so that a user-cancelled
''' call is not treated as an error.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetBancosMerchantSelectAllCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As System.Data.DataSet
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),System.Data.DataSet)
        End Get
    End Property
End Class

''' <summary>
''' Carries a String reply. The results array is read only through Result, after the base-class
''' error check.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetClienteApiEcommerceCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' String-result completion args with the same failure behaviour as the other String variants:
''' Result throws on an error or a cancellation.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetFacturasApiEcommerceCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' DataSet-result completion args. Error and UserState come from the base class and are available
''' even when Result would throw.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetPagosEsperaEcommerceCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As System.Data.DataSet
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),System.Data.DataSet)
        End Get
    End Property
End Class

''' <summary>
''' Completion args whose Result is a DataSet taken from element 0 of the reply.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetViajesEcommerceCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As System.Data.DataSet
        Get
            Me.RaiseExceptionIfNecessary
            ' An empty element gives Nothing, and an element of the wrong type throws
            ' InvalidCastException at this cast.
            Return CType(Me.results(0),System.Data.DataSet)
        End Get
    End Property
End Class

''' <summary>
''' String-typed completion args. The error check runs on every read of Result, not just the first.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class MarcarViajeEntregadoEcommerceCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Holds a String reply. Cancellation and failure both surface as exceptions from Result.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class UpdateViajeEcommerceCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' String-result completion args. Handlers can use UserState to match this completion to the call
''' that started it.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ConfirmarFacturacionEcommerceCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Completion args typed for a String reply, read from element 0 once the base-class check has
''' passed.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetFacturasApiODOOCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' String-typed completion args. A Nothing reply stays Nothing after the cast.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class DeleteFacturasEnEsperaOddoCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Completion args for a String reply, with the error and cancellation state kept in the base
''' class.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class EnviarFacturaApiODOOCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' DataSet-typed completion args. Result returns the stored object itself, so changes a handler
''' makes to it are seen by anyone else reading Result.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetMenuSubcategoriasCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As System.Data.DataSet
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),System.Data.DataSet)
        End Get
    End Property
End Class

''' <summary>
''' Completion args for a DataSet reply. Result rethrows a failure before it performs the cast.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetMenuCategoriasCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As System.Data.DataSet
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),System.Data.DataSet)
        End Get
    End Property
End Class

''' <summary>
''' DataSet-result completion args built from the results array, error, cancellation flag and
''' userState.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetMenuItemTodosCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As System.Data.DataSet
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),System.Data.DataSet)
        End Get
    End Property
End Class

''' <summary>
''' Carries a String reply. A failed call exposes its exception through Error, and Result throws it
''' wrapped.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetNextMesaNumberCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Result is typed Object and returns element 0 without a cast, so no InvalidCastException can come
''' from here. Callers convert the value themselves.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class UpdateMesaDisponibleCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As Object
        Get
            Me.RaiseExceptionIfNecessary
            ' Returned as stored, so any type test or conversion is left to the caller.
            Return Me.results(0)
        End Get
    End Property
End Class

''' <summary>
''' Same as UpdateMesaDisponibleCompletedEventArgs: an untyped Result that still rethrows an error
''' or a cancellation before reading the array.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class UpdateMesaDisponibleGeneralCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As Object
        Get
            Me.RaiseExceptionIfNecessary
            ' Element 0 is handed back as a plain Object. It is Nothing when the reply carried no
            ' value.
            Return Me.results(0)
        End Get
    End Property
End Class

End Namespace
