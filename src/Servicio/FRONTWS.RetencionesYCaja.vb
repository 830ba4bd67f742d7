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
        Public Overloads Sub CreateComprobanteRetencionISLRAsync(ByVal NumDoc As String, ByVal TipoDoc As String, ByVal Comprobante As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal FechaCompRet As Date, ByVal MontoRetencionDoc As Decimal, ByVal MontoRetencionADevolver As Decimal, ByVal TasaUsd As Decimal, ByVal Usuario As String, ByVal userState As Object)
            ' The completion delegate is built only on the first async call for this operation and
            ' kept in this instance field, so later calls reuse one delegate instead of allocating
            ' a new one each time.
            If (Me.CreateComprobanteRetencionISLROperationCompleted Is Nothing) Then
                ' AddressOf binds to Me, so the callback runs against the same client whose event
                ' handlers were attached; the method takes one Object, the shape InvokeAsync
                ' expects for its callback.
                Me.CreateComprobanteRetencionISLROperationCompleted = AddressOf Me.OnCreateComprobanteRetencionISLROperationCompleted
            End If
            ' The ten values must stay in the order of the operation's declared parameters,
            ' because the base class maps array items to parameters by position; swapping
            ' MontoRetencionDoc and MontoRetencionADevolver would send each amount under the
            ' other's element with no error, since both are Decimal. The call returns at once, and
            ' userState is handed back in the completion args and is the key CancelAsync takes to
            ' cancel this pending call.
            Me.InvokeAsync("CreateComprobanteRetencionISLR", New Object() {NumDoc, TipoDoc, Comprobante, CodCaja, CodApertura, FechaCompRet, MontoRetencionDoc, MontoRetencionADevolver, TasaUsd, Usuario}, Me.CreateComprobanteRetencionISLROperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the base class finishes the request; under the event-based async pattern it is
        ''' posted back through the context captured when InvokeAsync was called, so in a forms
        ''' application it runs on the thread that started the call.
        ''' </summary>
        Private Sub OnCreateComprobanteRetencionISLROperationCompleted(ByVal arg As Object)
            ' CreateComprobanteRetencionISLRCompletedEvent is the hidden backing delegate Visual
            ' Basic generates for the event; when it is Nothing no args are built and the outcome,
            ' including any error, is dropped without a trace.
            If (Not (Me.CreateComprobanteRetencionISLRCompletedEvent) Is Nothing) Then
                ' Error holds a SOAP fault or network failure instead of it being thrown, and
                ' Results holds the response objects when the call succeeded.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState are passed on as received, so a handler should
                ' check Error and Cancelled before it relies on Results.
                RaiseEvent CreateComprobanteRetencionISLRCompleted(Me, New CreateComprobanteRetencionISLRCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pos-backend.example/GetDocumentosPorComprobanteRetMunicipal", RequestNamespace:="http://www.pos-backend.example/", ResponseNamespace:="http://www.pos-backend.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDocumentosPorComprobanteRetMunicipal(ByVal CodCaja As String) As System.Data.DataSet
            ' Invoke blocks the calling thread until the response arrives or the client's Timeout
            ' elapses, and it throws on a SOAP fault or transport failure rather than returning a
            ' value.
            Dim results() As Object = Me.Invoke("GetDocumentosPorComprobanteRetMunicipal", New Object() {CodCaja})
            ' Index 0 holds the operation's return value; if the response carries no DataSet,
            ' results(0) is Nothing and so is the value returned, so callers must check before
            ' reading Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetDocumentosPorComprobanteRetMunicipalAsync(ByVal CodCaja As String)
            ' With Nothing as userState, results from two overlapping calls made through this
            ' overload cannot be told apart in the Completed handler.
            Me.GetDocumentosPorComprobanteRetMunicipalAsync(CodCaja, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetDocumentosPorComprobanteRetMunicipalAsync(ByVal CodCaja As String, ByVal userState As Object)
            ' The cached delegate belongs to this client instance, so two FRONTWS objects each
            ' build and keep their own.
            If (Me.GetDocumentosPorComprobanteRetMunicipalOperationCompleted Is Nothing) Then
                Me.GetDocumentosPorComprobanteRetMunicipalOperationCompleted = AddressOf Me.OnGetDocumentosPorComprobanteRetMunicipalOperationCompleted
            End If
            ' The one-element array puts CodCaja in the first and only parameter position of the
            ' GetDocumentosPorComprobanteRetMunicipal request.
            Me.InvokeAsync("GetDocumentosPorComprobanteRetMunicipal", New Object() {CodCaja}, Me.GetDocumentosPorComprobanteRetMunicipalOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDocumentosPorComprobanteRetMunicipalOperationCompleted(ByVal arg As Object)
            ' A handler must be attached to GetDocumentosPorComprobanteRetMunicipalCompleted
            ' before the async call is started; one added after the call has finished never sees
            ' this DataSet.
            If (Not (Me.GetDocumentosPorComprobanteRetMunicipalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler receives Me as sender, so one handler shared by several clients can
                ' tell which client finished.
                RaiseEvent GetDocumentosPorComprobanteRetMunicipalCompleted(Me, New GetDocumentosPorComprobanteRetMunicipalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pos-backend.example/CreateComprobanteRetencionMunicipal", RequestNamespace:="http://www.pos-backend.example/", ResponseNamespace:="http://www.pos-backend.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateComprobanteRetencionMunicipal(ByVal NumDoc As String, ByVal TipoDoc As String, ByVal Comprobante As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal FechaCompRet As Date, ByVal MontoRetencionDoc As Decimal, ByVal MontoRetencionADevolver As Decimal, ByVal TasaUsd As Decimal, ByVal Usuario As String) As String
            ' Same ten parameters in the same order as the ISLR call; FechaCompRet goes out as an
            ' XML date-time value and the three Decimal amounts as XML decimal values.
            Dim results() As Object = Me.Invoke("CreateComprobanteRetencionMunicipal", New Object() {NumDoc, TipoDoc, Comprobante, CodCaja, CodApertura, FechaCompRet, MontoRetencionDoc, MontoRetencionADevolver, TasaUsd, Usuario})
            ' The answer is a String; a response without a value gives Nothing here, so test for
            ' Nothing before using string members on it.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CreateComprobanteRetencionMunicipalAsync(ByVal NumDoc As String, ByVal TipoDoc As String, ByVal Comprobante As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal FechaCompRet As Date, ByVal MontoRetencionDoc As Decimal, ByVal MontoRetencionADevolver As Decimal, ByVal TasaUsd As Decimal, ByVal Usuario As String)
            ' Passes every argument through in the same order plus Nothing for userState, so both
            ' overloads send identical requests and differ only in what the handler gets back as
            ' UserState.
            Me.CreateComprobanteRetencionMunicipalAsync(NumDoc, TipoDoc, Comprobante, CodCaja, CodApertura, FechaCompRet, MontoRetencionDoc, MontoRetencionADevolver, TasaUsd, Usuario, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CreateComprobanteRetencionMunicipalAsync(ByVal NumDoc As String, ByVal TipoDoc As String, ByVal Comprobante As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal FechaCompRet As Date, ByVal MontoRetencionDoc As Decimal, ByVal MontoRetencionADevolver As Decimal, ByVal TasaUsd As Decimal, ByVal Usuario As String, ByVal userState As Object)
            ' Same one-time delegate caching as the ISLR overload, kept in a separate field so
            ' each operation's completions reach its own callback.
            If (Me.CreateComprobanteRetencionMunicipalOperationCompleted Is Nothing) Then
                Me.CreateComprobanteRetencionMunicipalOperationCompleted = AddressOf Me.OnCreateComprobanteRetencionMunicipalOperationCompleted
            End If
            ' Unlike CreateComprobanteRetencionMunicipal, failures of the request never throw to
            ' the caller of this Sub; they reach the Completed handler as the Error of its args.
            Me.InvokeAsync("CreateComprobanteRetencionMunicipal", New Object() {NumDoc, TipoDoc, Comprobante, CodCaja, CodApertura, FechaCompRet, MontoRetencionDoc, MontoRetencionADevolver, TasaUsd, Usuario}, Me.CreateComprobanteRetencionMunicipalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback for CreateComprobanteRetencionMunicipal only; the delegate passed at
        ''' InvokeAsync decides which On... method the base class calls.
        ''' </summary>
        Private Sub OnCreateComprobanteRetencionMunicipalOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateComprobanteRetencionMunicipalCompletedEvent) Is Nothing) Then
                ' Only InvokeCompletedEventArgs reaches this callback from the base class, so a
                ' plain CType is enough; any other type would throw InvalidCastException on the
                ' completion thread.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState is whatever the caller gave the eleven-argument overload, or Nothing
                ' when the ten-argument overload was used.
                RaiseEvent CreateComprobanteRetencionMunicipalCompleted(Me, New CreateComprobanteRetencionMunicipalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pos-backend.example/GetTipoContribuyentesAll", RequestNamespace:="http://www.pos-backend.example/", ResponseNamespace:="http://www.pos-backend.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTipoContribuyentesAll() As System.Data.DataSet
            ' New Object(-1) {} has upper bound -1, that is zero elements, matching an operation
            ' that takes no parameters, so the wrapped request element is sent with no children.
            Dim results() As Object = Me.Invoke("GetTipoContribuyentesAll", New Object(-1) {})
            ' The DataSet is returned as the service built it; nothing on the client filters or
            ' checks its tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetTipoContribuyentesAllAsync()
            ' The operation takes no parameters, so the only thing this overload supplies is
            ' Nothing for userState.
            Me.GetTipoContribuyentesAllAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetTipoContribuyentesAllAsync(ByVal userState As Object)
            ' The delegate field is tested before each async call, so the first call pays for
            ' creating it and every later call on this instance reuses it.
            If (Me.GetTipoContribuyentesAllOperationCompleted Is Nothing) Then
                Me.GetTipoContribuyentesAllOperationCompleted = AddressOf Me.OnGetTipoContribuyentesAllOperationCompleted
            End If
            ' Reuses the zero-length array form; passing one by mistake would leave the argument
            ' count out of step with the operation's declared parameters.
            Me.InvokeAsync("GetTipoContribuyentesAll", New Object(-1) {}, Me.GetTipoContribuyentesAllOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTipoContribuyentesAllOperationCompleted(ByVal arg As Object)
            ' Without a subscriber to GetTipoContribuyentesAllCompleted the finished call produces
            ' no event and its DataSet is discarded.
            If (Not (Me.GetTipoContribuyentesAllCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Args type is specific to this operation, so a handler for another Completed
                ' event cannot be reused here without matching its signature.
                RaiseEvent GetTipoContribuyentesAllCompleted(Me, New GetTipoContribuyentesAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pos-backend.example/GetRetencionAllByCodigo", RequestNamespace:="http://www.pos-backend.example/", ResponseNamespace:="http://www.pos-backend.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRetencionAllByCodigo(ByVal CodRetencion As String) As System.Data.DataSet
            ' A lookup by one code; the DataSet is whatever the service sends back, with no
            ' client-side check that any row matched CodRetencion.
            Dim results() As Object = Me.Invoke("GetRetencionAllByCodigo", New Object() {CodRetencion})
            ' The result of a call that matched nothing still depends on the service, so a caller
            ' must handle both Nothing and a DataSet with empty tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetRetencionAllByCodigoAsync(ByVal CodRetencion As String)
            ' Forwards to the two-argument overload so both share one completion path and one
            ' cached delegate.
            Me.GetRetencionAllByCodigoAsync(CodRetencion, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetRetencionAllByCodigoAsync(ByVal CodRetencion As String, ByVal userState As Object)
            If (Me.GetRetencionAllByCodigoOperationCompleted Is Nothing) Then
                Me.GetRetencionAllByCodigoOperationCompleted = AddressOf Me.OnGetRetencionAllByCodigoOperationCompleted
            End If
            ' CodRetencion is the only element of the request, at position 0.
            Me.InvokeAsync("GetRetencionAllByCodigo", New Object() {CodRetencion}, Me.GetRetencionAllByCodigoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRetencionAllByCodigoOperationCompleted(ByVal arg As Object)
            ' Handlers of GetRetencionAllByCodigoCompleted see the outcome only when subscribed
            ' before completion, the same ordering rule as the other async calls here.
            If (Not (Me.GetRetencionAllByCodigoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetRetencionAllByCodigoCompleted(Me, New GetRetencionAllByCodigoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pos-backend.example/GetRetencionAllByTipoRet", RequestNamespace:="http://www.pos-backend.example/", ResponseNamespace:="http://www.pos-backend.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRetencionAllByTipoRet(ByVal TipoRet As String, ByVal TipoContribuyente As String) As System.Data.DataSet
            ' TipoRet is first and TipoContribuyente second here, while in
            ' GetRetencionAllByCodCliente TipoRet is second, so copying an argument list between
            ' the two calls would send each value under the wrong element.
            Dim results() As Object = Me.Invoke("GetRetencionAllByTipoRet", New Object() {TipoRet, TipoContribuyente})
            ' Both strings are sent as given; any filtering by TipoRet and TipoContribuyente
            ' happens in the service, not in this method.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetRetencionAllByTipoRetAsync(ByVal TipoRet As String, ByVal TipoContribuyente As String)
            ' Keeps the TipoRet, TipoContribuyente order when forwarding, with Nothing for
            ' userState.
            Me.GetRetencionAllByTipoRetAsync(TipoRet, TipoContribuyente, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetRetencionAllByTipoRetAsync(ByVal TipoRet As String, ByVal TipoContribuyente As String, ByVal userState As Object)
            If (Me.GetRetencionAllByTipoRetOperationCompleted Is Nothing) Then
                Me.GetRetencionAllByTipoRetOperationCompleted = AddressOf Me.OnGetRetencionAllByTipoRetOperationCompleted
            End If
            ' The async request array must hold the same order as the synchronous one, TipoRet at
            ' index 0 and TipoContribuyente at index 1.
            Me.InvokeAsync("GetRetencionAllByTipoRet", New Object() {TipoRet, TipoContribuyente}, Me.GetRetencionAllByTipoRetOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRetencionAllByTipoRetOperationCompleted(ByVal arg As Object)
            ' The result of GetRetencionAllByTipoRet is reported only through
            ' GetRetencionAllByTipoRetCompleted; no value is returned from the Async Sub itself.
            If (Not (Me.GetRetencionAllByTipoRetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetRetencionAllByTipoRetCompleted(Me, New GetRetencionAllByTipoRetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pos-backend.example/GetRetencionAllByCodCliente", RequestNamespace:="http://www.pos-backend.example/", ResponseNamespace:="http://www.pos-backend.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRetencionAllByCodCliente(ByVal CodCliente As String, ByVal TipoRet As String) As System.Data.DataSet
            ' CodCliente goes first and TipoRet second; for example calling with ("A1", "X") sends
            ' CodCliente A1 and TipoRet X, the reverse position of TipoRet in
            ' GetRetencionAllByTipoRet.
            Dim results() As Object = Me.Invoke("GetRetencionAllByCodCliente", New Object() {CodCliente, TipoRet})
            ' The cast works only while the service returns a DataSet; a different response type
            ' would throw InvalidCastException here in the caller's thread.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetRetencionAllByCodClienteAsync(ByVal CodCliente As String, ByVal TipoRet As String)
            Me.GetRetencionAllByCodClienteAsync(CodCliente, TipoRet, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetRetencionAllByCodClienteAsync(ByVal CodCliente As String, ByVal TipoRet As String, ByVal userState As Object)
            If (Me.GetRetencionAllByCodClienteOperationCompleted Is Nothing) Then
                Me.GetRetencionAllByCodClienteOperationCompleted = AddressOf Me.OnGetRetencionAllByCodClienteOperationCompleted
            End If
            ' Same two-element order as the synchronous call, so both paths hit the service with
            ' identical parameters.
            Me.InvokeAsync("GetRetencionAllByCodCliente", New Object() {CodCliente, TipoRet}, Me.GetRetencionAllByCodClienteOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRetencionAllByCodClienteOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the DataSet for this customer lookup is built by the service but
            ' never reaches the client code.
            If (Not (Me.GetRetencionAllByCodClienteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetRetencionAllByCodClienteCompleted(Me, New GetRetencionAllByCodClienteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pos-backend.example/GetCajaSelectCorrelativos", RequestNamespace:="http://www.pos-backend.example/", ResponseNamespace:="http://www.pos-backend.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCajaSelectCorrelativos(ByVal CodCaja As String) As System.Data.DataSet
            ' One of several calls keyed by CodCaja alone; the same CodCaja string passed to
            ' GetCajaSelect, GetCaja_Almacen and the configuration calls selects different data
            ' sets on the service side.
            Dim results() As Object = Me.Invoke("GetCajaSelectCorrelativos", New Object() {CodCaja})
            ' Each call goes over the network afresh; nothing here caches the DataSet, so repeated
            ' calls for the same CodCaja repeat the request.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetCajaSelectCorrelativosAsync(ByVal CodCaja As String)
            Me.GetCajaSelectCorrelativosAsync(CodCaja, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCajaSelectCorrelativosAsync(ByVal CodCaja As String, ByVal userState As Object)
            If (Me.GetCajaSelectCorrelativosOperationCompleted Is Nothing) Then
                Me.GetCajaSelectCorrelativosOperationCompleted = AddressOf Me.OnGetCajaSelectCorrelativosOperationCompleted
            End If
            ' CodCaja is the only parameter, at index 0 of the request array.
            Me.InvokeAsync("GetCajaSelectCorrelativos", New Object() {CodCaja}, Me.GetCajaSelectCorrelativosOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCajaSelectCorrelativosOperationCompleted(ByVal arg As Object)
            ' If the client is used from a thread without a synchronization context, this handler
            ' can run on a thread-pool thread, so any UI work in the handler must marshal back
            ' itself.
            If (Not (Me.GetCajaSelectCorrelativosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCajaSelectCorrelativosCompleted(Me, New GetCajaSelectCorrelativosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pos-backend.example/GetCaja_Almacen", RequestNamespace:="http://www.pos-backend.example/", ResponseNamespace:="http://www.pos-backend.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCaja_Almacen(ByVal CodCaja As String) As System.Data.DataSet
            ' Differs from GetCaja_AlmacenPredeterminado only in the operation name sent; both
            ' take CodCaja and both return a DataSet.
            Dim results() As Object = Me.Invoke("GetCaja_Almacen", New Object() {CodCaja})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetCaja_AlmacenAsync(ByVal CodCaja As String)
            ' Forwards with Nothing as userState to the overload that does the work.
            Me.GetCaja_AlmacenAsync(CodCaja, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCaja_AlmacenAsync(ByVal CodCaja As String, ByVal userState As Object)
            If (Me.GetCaja_AlmacenOperationCompleted Is Nothing) Then
                Me.GetCaja_AlmacenOperationCompleted = AddressOf Me.OnGetCaja_AlmacenOperationCompleted
            End If
            ' The operation name string must match this class's GetCaja_Almacen method exactly,
            ' underscore included, for the base class to find its SOAP attributes.
            Me.InvokeAsync("GetCaja_Almacen", New Object() {CodCaja}, Me.GetCaja_AlmacenOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCaja_AlmacenOperationCompleted(ByVal arg As Object)
            ' Skips building GetCaja_AlmacenCompletedEventArgs when no handler is attached.
            If (Not (Me.GetCaja_AlmacenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCaja_AlmacenCompleted(Me, New GetCaja_AlmacenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pos-backend.example/GetCaja_SerieId_selectAll", RequestNamespace:="http://www.pos-backend.example/", ResponseNamespace:="http://www.pos-backend.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCaja_SerieId_selectAll() As System.Data.DataTable
            ' Returns a DataTable, unlike the DataSet-returning calls in this file; the CType to
            ' DataTable throws InvalidCastException if the deserialized value is of another type.
            Dim results() As Object = Me.Invoke("GetCaja_SerieId_selectAll", New Object(-1) {})
            ' A DataTable result has no Tables collection, so callers switching from the DataSet
            ' calls must read Rows directly.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetCaja_SerieId_selectAllAsync()
            ' Parameterless operation, so this overload only adds Nothing as userState.
            Me.GetCaja_SerieId_selectAllAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCaja_SerieId_selectAllAsync(ByVal userState As Object)
            If (Me.GetCaja_SerieId_selectAllOperationCompleted Is Nothing) Then
                Me.GetCaja_SerieId_selectAllOperationCompleted = AddressOf Me.OnGetCaja_SerieId_selectAllOperationCompleted
            End If
            ' Zero-length argument array, as for GetTipoContribuyentesAll, since the operation has
            ' no parameters.
            Me.InvokeAsync("GetCaja_SerieId_selectAll", New Object(-1) {}, Me.GetCaja_SerieId_selectAllOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCaja_SerieId_selectAllOperationCompleted(ByVal arg As Object)
            ' Handlers get GetCaja_SerieId_selectAllCompletedEventArgs, which carries the
            ' DataTable result rather than a DataSet.
            If (Not (Me.GetCaja_SerieId_selectAllCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCaja_SerieId_selectAllCompleted(Me, New GetCaja_SerieId_selectAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pos-backend.example/GetCajaSelect", RequestNamespace:="http://www.pos-backend.example/", ResponseNamespace:="http://www.pos-backend.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCajaSelect(ByVal CodCaja As String) As System.Data.DataSet
            ' Invoke blocks here too; calling it from a UI thread freezes that thread until the
            ' service answers or the timeout ends the call with an exception.
            Dim results() As Object = Me.Invoke("GetCajaSelect", New Object() {CodCaja})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetCajaSelectAsync(ByVal CodCaja As String)
            ' Forwards with Nothing as userState, so a handler cannot tell which of several
            ' overlapping GetCajaSelect calls it is answering.
            Me.GetCajaSelectAsync(CodCaja, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCajaSelectAsync(ByVal CodCaja As String, ByVal userState As Object)
            If (Me.GetCajaSelectOperationCompleted Is Nothing) Then
                Me.GetCajaSelectOperationCompleted = AddressOf Me.OnGetCajaSelectOperationCompleted
            End If
            ' Returns immediately after queuing the request; the result comes only through
            ' GetCajaSelectCompleted.
            Me.InvokeAsync("GetCajaSelect", New Object() {CodCaja}, Me.GetCajaSelectOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCajaSelectOperationCompleted(ByVal arg As Object)
            ' Same subscriber check as the other callbacks; with no handler, GetCajaSelect's
            ' asynchronous result is dropped.
            If (Not (Me.GetCajaSelectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCajaSelectCompleted(Me, New GetCajaSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pos-backend.example/GetCaja_AlmacenPredeterminado", RequestNamespace:="http://www.pos-backend.example/", ResponseNamespace:="http://www.pos-backend.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCaja_AlmacenPredeterminado(ByVal CodCaja As String) As System.Data.DataSet
            ' Sends CodCaja under the GetCaja_AlmacenPredeterminado operation; the returned
            ' DataSet is passed back as received.
            Dim results() As Object = Me.Invoke("GetCaja_AlmacenPredeterminado", New Object() {CodCaja})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetCaja_AlmacenPredeterminadoAsync(ByVal CodCaja As String)
            ' Forwards to the two-argument overload with Nothing as userState.
            Me.GetCaja_AlmacenPredeterminadoAsync(CodCaja, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCaja_AlmacenPredeterminadoAsync(ByVal CodCaja As String, ByVal userState As Object)
            If (Me.GetCaja_AlmacenPredeterminadoOperationCompleted Is Nothing) Then
                Me.GetCaja_AlmacenPredeterminadoOperationCompleted = AddressOf Me.OnGetCaja_AlmacenPredeterminadoOperationCompleted
            End If
            ' Uses its own cached delegate, so completions of this call never arrive in
            ' OnGetCaja_AlmacenOperationCompleted.
            Me.InvokeAsync("GetCaja_AlmacenPredeterminado", New Object() {CodCaja}, Me.GetCaja_AlmacenPredeterminadoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCaja_AlmacenPredeterminadoOperationCompleted(ByVal arg As Object)
            ' No handler attached means the result of GetCaja_AlmacenPredeterminado is lost for
            ' this call.
            If (Not (Me.GetCaja_AlmacenPredeterminadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCaja_AlmacenPredeterminadoCompleted(Me, New GetCaja_AlmacenPredeterminadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pos-backend.example/GetConfiguracionSitefByCaja", RequestNamespace:="http://www.pos-backend.example/", ResponseNamespace:="http://www.pos-backend.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetConfiguracionSitefByCaja(ByVal CodCaja As String) As System.Data.DataSet
            ' Configuration lookups by CodCaja come back as a DataSet, so callers read the values
            ' they need from its tables.
            Dim results() As Object = Me.Invoke("GetConfiguracionSitefByCaja", New Object() {CodCaja})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetConfiguracionSitefByCajaAsync(ByVal CodCaja As String)
            ' Nothing is forwarded as userState.
            Me.GetConfiguracionSitefByCajaAsync(CodCaja, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetConfiguracionSitefByCajaAsync(ByVal CodCaja As String, ByVal userState As Object)
            If (Me.GetConfiguracionSitefByCajaOperationCompleted Is Nothing) Then
                Me.GetConfiguracionSitefByCajaOperationCompleted = AddressOf Me.OnGetConfiguracionSitefByCajaOperationCompleted
            End If
            ' Request holds CodCaja alone, at index 0.
            Me.InvokeAsync("GetConfiguracionSitefByCaja", New Object() {CodCaja}, Me.GetConfiguracionSitefByCajaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetConfiguracionSitefByCajaOperationCompleted(ByVal arg As Object)
            ' The Completed event for GetConfiguracionSitefByCaja is raised only when at least one
            ' handler is attached.
            If (Not (Me.GetConfiguracionSitefByCajaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetConfiguracionSitefByCajaCompleted(Me, New GetConfiguracionSitefByCajaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pos-backend.example/GetConfiguracionInstaPagoByCaja", RequestNamespace:="http://www.pos-backend.example/", ResponseNamespace:="http://www.pos-backend.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetConfiguracionInstaPagoByCaja(ByVal CodCaja As String) As System.Data.DataSet
            ' Same shape as GetConfiguracionSitefByCaja under a different operation name; each
            ' call is a separate round trip.
            Dim results() As Object = Me.Invoke("GetConfiguracionInstaPagoByCaja", New Object() {CodCaja})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetConfiguracionInstaPagoByCajaAsync(ByVal CodCaja As String)
            ' Forwards with Nothing as userState to the overload that starts the call.
            Me.GetConfiguracionInstaPagoByCajaAsync(CodCaja, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetConfiguracionInstaPagoByCajaAsync(ByVal CodCaja As String, ByVal userState As Object)
            If (Me.GetConfiguracionInstaPagoByCajaOperationCompleted Is Nothing) Then
                Me.GetConfiguracionInstaPagoByCajaOperationCompleted = AddressOf Me.OnGetConfiguracionInstaPagoByCajaOperationCompleted
            End If
            ' Operation name and method name must stay equal; renaming one alone breaks this call
            ' at run time, not at compile time.
            Me.InvokeAsync("GetConfiguracionInstaPagoByCaja", New Object() {CodCaja}, Me.GetConfiguracionInstaPagoByCajaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetConfiguracionInstaPagoByCajaOperationCompleted(ByVal arg As Object)
            ' The result of GetConfiguracionInstaPagoByCaja is dropped when no handler is
            ' attached.
            If (Not (Me.GetConfiguracionInstaPagoByCajaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled is true when the call was stopped through CancelAsync with this call's
                ' userState; handlers should not read Results then.
                RaiseEvent GetConfiguracionInstaPagoByCajaCompleted(Me, New GetConfiguracionInstaPagoByCajaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pos-backend.example/GetNextNunSeqTraferenciaInternacionalSitefByCaja", RequestNamespace:="http://www.pos-backend.example/", ResponseNamespace:="http://www.pos-backend.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNextNunSeqTraferenciaInternacionalSitefByCaja(ByVal CodCaja As String) As Integer
            ' Each call asks the service for a value; nothing is cached on the client, so two
            ' calls can return different numbers.
            Dim results() As Object = Me.Invoke("GetNextNunSeqTraferenciaInternacionalSitefByCaja", New Object() {CodCaja})
            ' CType of Nothing to Integer gives 0, so if results(0) were Nothing this function
            ' would return 0 rather than fail.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetNextNunSeqTraferenciaInternacionalSitefByCajaAsync(ByVal CodCaja As String)
            ' Forwards CodCaja with Nothing as userState to the two-argument overload.
            Me.GetNextNunSeqTraferenciaInternacionalSitefByCajaAsync(CodCaja, Nothing)
        End Sub
        
    End Class
    
End Namespace
