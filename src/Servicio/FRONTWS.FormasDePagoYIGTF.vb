' Forwards calls to a remote SOAP web service as document/literal wrapped requests, one remote
' operation per group of methods in this part of the FRONTWS client. Each group has a blocking
' method that passes its arguments to Invoke and casts the first returned value. It also has two
' Async overloads that hand the same arguments to InvokeAsync and later raise a typed Completed
' event through a private handler. The Async path relies on state held by the rest of the class: a
' callback field per operation, created on first use, and an event per operation that needs a
' subscriber before the reply arrives. Every operation also sends a SOAP header taken from the
' member AutorizationTokenValue, so that member holds what each request carries.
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
        ''' The SoapHeader attribute makes every call of this operation read the client member named
        ''' AutorizationTokenValue and write its value into the request header. The
        ''' SoapDocumentMethod attribute fixes the action and places the arguments as literal XML
        ''' inside one wrapper element named after the operation, in the request namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateNroControlDocumentoElectronicoUnidigital", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateNroControlDocumentoElectronicoUnidigital(ByVal NumDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NroControl As String, ByVal TipoDoc As String) As String
            ' Invoke locates this method's SOAP mapping by the name string, so the string must
            ' match the method name exactly. The five values are serialized by position against
            ' the parameter list, so their order must follow the signature or each value lands
            ' under another element name. A SOAP fault from the server is thrown here as a
            ' SoapException.
            Dim results() As Object = Me.Invoke("UpdateNroControlDocumentoElectronicoUnidigital", New Object() {NumDocumento, CodCaja, CodApertura, NroControl, TipoDoc})
            ' results(0) is the deserialized return element; CType gives Nothing for a Nothing
            ' value instead of throwing, so callers must allow for a Nothing String.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Shorthand overload that passes Nothing as userState; overlapping calls started this way
        ''' cannot be told apart through UserState in the Completed event.
        ''' </summary>
        Public Overloads Sub UpdateNroControlDocumentoElectronicoUnidigitalAsync(ByVal NumDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NroControl As String, ByVal TipoDoc As String)
            Me.UpdateNroControlDocumentoElectronicoUnidigitalAsync(NumDocumento, CodCaja, CodApertura, NroControl, TipoDoc, Nothing)
        End Sub
        
        Public Overloads Sub UpdateNroControlDocumentoElectronicoUnidigitalAsync(ByVal NumDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NroControl As String, ByVal TipoDoc As String, ByVal userState As Object)
            ' The completion delegate is built on the first Async call and stored in a field, so
            ' later calls of this operation on the same client reuse one delegate instead of
            ' allocating a new one each time.
            If (Me.UpdateNroControlDocumentoElectronicoUnidigitalOperationCompleted Is Nothing) Then
                Me.UpdateNroControlDocumentoElectronicoUnidigitalOperationCompleted = AddressOf Me.OnUpdateNroControlDocumentoElectronicoUnidigitalOperationCompleted
            End If
            ' InvokeAsync returns at once, and the completion callback is posted through the
            ' synchronization context current at this line, so a call from a UI thread gets its
            ' event back on that thread. A non-Nothing userState still pending from an earlier
            ' call on this client makes InvokeAsync throw, so concurrent calls need distinct state
            ' objects.
            Me.InvokeAsync("UpdateNroControlDocumentoElectronicoUnidigital", New Object() {NumDocumento, CodCaja, CodApertura, NroControl, TipoDoc}, Me.UpdateNroControlDocumentoElectronicoUnidigitalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the end of each asynchronous request of this operation, whether it succeeded,
        ''' failed or was cancelled, and turns the untyped argument into typed event arguments.
        ''' </summary>
        Private Sub OnUpdateNroControlDocumentoElectronicoUnidigitalOperationCompleted(ByVal arg As Object)
            ' Checks the backing field VB generates for the event. When no handler is attached it
            ' is Nothing and the outcome, including any error, is dropped without notice, so
            ' handlers must be added before the Async call.
            If (Not (Me.UpdateNroControlDocumentoElectronicoUnidigitalCompletedEvent Is Nothing)) Then
                ' The cast relies on InvokeAsync passing an InvokeCompletedEventArgs to its
                ' callback; any other argument type would throw InvalidCastException here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into the typed arguments
                ' unchanged, so a failed request reaches the caller only through Error and not as
                ' an exception from the Async method.
                RaiseEvent UpdateNroControlDocumentoElectronicoUnidigitalCompleted(Me, New UpdateNroControlDocumentoElectronicoUnidigitalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The DataSet parameter is serialized as a whole, schema together with data, so the
        ''' request grows with every table and row it holds.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/InsertFacturaEnEsperaPedidoCotizacionProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InsertFacturaEnEsperaPedidoCotizacionProfit(ByVal DsALL As System.Data.DataSet) As String
            ' DsALL is the sole element of the argument array; the reply is one String taken from
            ' results(0) and, like the other String results here, may be Nothing.
            Dim results() As Object = Me.Invoke("InsertFacturaEnEsperaPedidoCotizacionProfit", New Object() {DsALL})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the same insert without blocking and without a userState, leaving the Completed
        ''' event as the only place to see the returned String.
        ''' </summary>
        Public Overloads Sub InsertFacturaEnEsperaPedidoCotizacionProfitAsync(ByVal DsALL As System.Data.DataSet)
            Me.InsertFacturaEnEsperaPedidoCotizacionProfitAsync(DsALL, Nothing)
        End Sub
        
        Public Overloads Sub InsertFacturaEnEsperaPedidoCotizacionProfitAsync(ByVal DsALL As System.Data.DataSet, ByVal userState As Object)
            ' Same lazy creation of the callback field as the other operations; each operation
            ' keeps its own field, so a handler never receives results of a different operation.
            If (Me.InsertFacturaEnEsperaPedidoCotizacionProfitOperationCompleted Is Nothing) Then
                Me.InsertFacturaEnEsperaPedidoCotizacionProfitOperationCompleted = AddressOf Me.OnInsertFacturaEnEsperaPedidoCotizacionProfitOperationCompleted
            End If
            ' The argument array mirrors the blocking call, so both paths send the same request
            ' body for the same DataSet.
            Me.InvokeAsync("InsertFacturaEnEsperaPedidoCotizacionProfit", New Object() {DsALL}, Me.InsertFacturaEnEsperaPedidoCotizacionProfitOperationCompleted, userState)
        End Sub
        
        Private Sub OnInsertFacturaEnEsperaPedidoCotizacionProfitOperationCompleted(ByVal arg As Object)
            If (Not (Me.InsertFacturaEnEsperaPedidoCotizacionProfitCompletedEvent Is Nothing)) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed arguments receive the raw results array; the returned String sits in
                ' its first element, as in the blocking method.
                RaiseEvent InsertFacturaEnEsperaPedidoCotizacionProfitCompleted(Me, New InsertFacturaEnEsperaPedidoCotizacionProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same header and wrapped literal binding as the other operations; only the action and
        ''' wrapper element name change, and they must stay in step with the Invoke name string
        ''' below.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetFormaPagoPorCaja", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFormaPagoPorCaja(ByVal CodCaja As String) As System.Data.DataSet
            ' The one-element array carries CodCaja; the reply element is deserialized into a
            ' DataSet before the cast below.
            Dim results() As Object = Me.Invoke("GetFormaPagoPorCaja", New Object() {CodCaja})
            ' When the service returns no DataSet the cast yields Nothing, so callers must check
            ' for Nothing before reading Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState; the DataSet arrives later in the Completed event, not as a
        ''' return value.
        ''' </summary>
        Public Overloads Sub GetFormaPagoPorCajaAsync(ByVal CodCaja As String)
            Me.GetFormaPagoPorCajaAsync(CodCaja, Nothing)
        End Sub
        
        Public Overloads Sub GetFormaPagoPorCajaAsync(ByVal CodCaja As String, ByVal userState As Object)
            If (Me.GetFormaPagoPorCajaOperationCompleted Is Nothing) Then
                Me.GetFormaPagoPorCajaOperationCompleted = AddressOf Me.OnGetFormaPagoPorCajaOperationCompleted
            End If
            ' The delegate passed here is the same stored field on every call, so all
            ' GetFormaPagoPorCaja completions on this client go through one handler.
            Me.InvokeAsync("GetFormaPagoPorCaja", New Object() {CodCaja}, Me.GetFormaPagoPorCajaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFormaPagoPorCajaOperationCompleted(ByVal arg As Object)
            ' With no subscriber to GetFormaPagoPorCajaCompleted the returned DataSet is
            ' discarded, so subscribing after the reply has arrived misses it.
            If (Not (Me.GetFormaPagoPorCajaCompletedEvent Is Nothing)) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFormaPagoPorCajaCompleted(Me, New GetFormaPagoPorCajaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Document/literal wrapped binding with the token header, as for the other operations; the
        ''' reply element is mapped to a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetNCreditoFormaPago", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNCreditoFormaPago(ByVal CodCliente As String) As System.Data.DataSet
            ' CodCliente is the only value sent; the returned DataSet is whatever the service
            ' builds for that argument.
            Dim results() As Object = Me.Invoke("GetNCreditoFormaPago", New Object() {CodCliente})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetNCreditoFormaPagoAsync(ByVal CodCliente As String)
            Me.GetNCreditoFormaPagoAsync(CodCliente, Nothing)
        End Sub
        
        ''' <summary>
        ''' Unlike the blocking method, this overload returns nothing; the DataSet and any fault
        ''' come back only through GetNCreditoFormaPagoCompleted.
        ''' </summary>
        Public Overloads Sub GetNCreditoFormaPagoAsync(ByVal CodCliente As String, ByVal userState As Object)
            If (Me.GetNCreditoFormaPagoOperationCompleted Is Nothing) Then
                Me.GetNCreditoFormaPagoOperationCompleted = AddressOf Me.OnGetNCreditoFormaPagoOperationCompleted
            End If
            ' Passing the caller's userState through lets a handler match each completion to the
            ' call that started it when several are in flight.
            Me.InvokeAsync("GetNCreditoFormaPago", New Object() {CodCliente}, Me.GetNCreditoFormaPagoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetNCreditoFormaPagoOperationCompleted(ByVal arg As Object)
            ' Raising is skipped entirely when the event has no subscriber, so the outcome of the
            ' request is lost.
            If (Not (Me.GetNCreditoFormaPagoCompletedEvent Is Nothing)) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed arguments keep the raw results array; the DataSet is in its first
                ' element, matching results(0) in the blocking method.
                RaiseEvent GetNCreditoFormaPagoCompleted(Me, New GetNCreditoFormaPagoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the other operations that take a CodApertura, this one declares it as Date, so it
        ''' is written as an XML Schema dateTime value with its time part rather than as free text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetDatosFacturaIGTF", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDatosFacturaIGTF(ByVal CodCliente As String, ByVal NumFactura As String, ByVal CodApertura As Date) As System.Data.DataSet
            ' The three values go out in signature order: CodCliente, NumFactura, then the Date.
            ' Because Date is a value type, an unassigned Date still has its default value and is
            ' serialized and sent.
            Dim results() As Object = Me.Invoke("GetDatosFacturaIGTF", New Object() {CodCliente, NumFactura, CodApertura})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Shorthand for the userState-taking overload with Nothing.
        ''' </summary>
        Public Overloads Sub GetDatosFacturaIGTFAsync(ByVal CodCliente As String, ByVal NumFactura As String, ByVal CodApertura As Date)
            Me.GetDatosFacturaIGTFAsync(CodCliente, NumFactura, CodApertura, Nothing)
        End Sub
        
        Public Overloads Sub GetDatosFacturaIGTFAsync(ByVal CodCliente As String, ByVal NumFactura As String, ByVal CodApertura As Date, ByVal userState As Object)
            If (Me.GetDatosFacturaIGTFOperationCompleted Is Nothing) Then
                ' Created once and stored, this delegate is reused for every later asynchronous
                ' GetDatosFacturaIGTF request on the same client.
                Me.GetDatosFacturaIGTFOperationCompleted = AddressOf Me.OnGetDatosFacturaIGTFOperationCompleted
            End If
            ' The argument array must match the blocking call's, including the Date in third
            ' place, because both are serialized against the same method mapping.
            Me.InvokeAsync("GetDatosFacturaIGTF", New Object() {CodCliente, NumFactura, CodApertura}, Me.GetDatosFacturaIGTFOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDatosFacturaIGTFOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDatosFacturaIGTFCompletedEvent Is Nothing)) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised on the context captured when InvokeAsync was called; Error carries any
                ' fault instead of an exception.
                RaiseEvent GetDatosFacturaIGTFCompleted(Me, New GetDatosFacturaIGTFCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding and header as the rest; four String parameters become the children of the
        ''' wrapper element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetDatosCobrosIGTF", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDatosCobrosIGTF(ByVal NroCobro As String, ByVal CodApertura As String, ByVal CodCaja As String, ByVal NFactura As String) As System.Data.DataSet
            ' NroCobro, CodApertura, CodCaja and NFactura are sent in that order; here CodApertura
            ' is a String, unlike the Date parameter of GetDatosFacturaIGTF.
            Dim results() As Object = Me.Invoke("GetDatosCobrosIGTF", New Object() {NroCobro, CodApertura, CodCaja, NFactura})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetDatosCobrosIGTFAsync(ByVal NroCobro As String, ByVal CodApertura As String, ByVal CodCaja As String, ByVal NFactura As String)
            ' Defaults userState to Nothing.
            Me.GetDatosCobrosIGTFAsync(NroCobro, CodApertura, CodCaja, NFactura, Nothing)
        End Sub
        
        Public Overloads Sub GetDatosCobrosIGTFAsync(ByVal NroCobro As String, ByVal CodApertura As String, ByVal CodCaja As String, ByVal NFactura As String, ByVal userState As Object)
            If (Me.GetDatosCobrosIGTFOperationCompleted Is Nothing) Then
                Me.GetDatosCobrosIGTFOperationCompleted = AddressOf Me.OnGetDatosCobrosIGTFOperationCompleted
            End If
            ' Mirrors the blocking argument order; if the two arrays differed, the two paths would
            ' send different element values for the same inputs.
            Me.InvokeAsync("GetDatosCobrosIGTF", New Object() {NroCobro, CodApertura, CodCaja, NFactura}, Me.GetDatosCobrosIGTFOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDatosCobrosIGTFOperationCompleted(ByVal arg As Object)
            ' Without a subscriber to GetDatosCobrosIGTFCompleted the returned DataSet is dropped.
            If (Not (Me.GetDatosCobrosIGTFCompletedEvent Is Nothing)) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDatosCobrosIGTFCompleted(Me, New GetDatosCobrosIGTFCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Six String parameters: NumNota with its own CodCajaNC and CodAperturaNC, then NumFactura
        ''' with CodCajaFact and CodAperturaFact.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetComparativoIGTF", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetComparativoIGTF(ByVal NumNota As String, ByVal CodCajaNC As String, ByVal CodAperturaNC As String, ByVal NumFactura As String, ByVal CodCajaFact As String, ByVal CodAperturaFact As String) As System.Data.DataSet
            ' Order matters here. Swapping the NC and Fact groups still sends a well-formed
            ' request, so the mistake shows only in the returned DataSet, not as an error at this
            ' call.
            Dim results() As Object = Me.Invoke("GetComparativoIGTF", New Object() {NumNota, CodCajaNC, CodAperturaNC, NumFactura, CodCajaFact, CodAperturaFact})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetComparativoIGTFAsync(ByVal NumNota As String, ByVal CodCajaNC As String, ByVal CodAperturaNC As String, ByVal NumFactura As String, ByVal CodCajaFact As String, ByVal CodAperturaFact As String)
            ' Forwards all six values and a Nothing userState.
            Me.GetComparativoIGTFAsync(NumNota, CodCajaNC, CodAperturaNC, NumFactura, CodCajaFact, CodAperturaFact, Nothing)
        End Sub
        
        Public Overloads Sub GetComparativoIGTFAsync(ByVal NumNota As String, ByVal CodCajaNC As String, ByVal CodAperturaNC As String, ByVal NumFactura As String, ByVal CodCajaFact As String, ByVal CodAperturaFact As String, ByVal userState As Object)
            If (Me.GetComparativoIGTFOperationCompleted Is Nothing) Then
                Me.GetComparativoIGTFOperationCompleted = AddressOf Me.OnGetComparativoIGTFOperationCompleted
            End If
            ' Uses the same six-value array as the blocking call, so the request body is identical
            ' on both paths.
            Me.InvokeAsync("GetComparativoIGTF", New Object() {NumNota, CodCajaNC, CodAperturaNC, NumFactura, CodCajaFact, CodAperturaFact}, Me.GetComparativoIGTFOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetComparativoIGTFOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetComparativoIGTFCompletedEvent Is Nothing)) Then
                ' Casts the callback argument the same way as the other handlers before wrapping
                ' it.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetComparativoIGTFCompleted(Me, New GetComparativoIGTFCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no parameters, so the request body holds only the empty wrapper element plus the
        ''' token header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetCondicionesDePago", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCondicionesDePago() As System.Data.DataSet
            ' New Object(-1) {} is an array with upper bound -1, that is zero elements, matching
            ' the empty parameter list that Invoke serializes against.
            Dim results() As Object = Me.Invoke("GetCondicionesDePago", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetCondicionesDePagoAsync()
            ' With no arguments, the only thing this overload supplies is a Nothing userState.
            Me.GetCondicionesDePagoAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetCondicionesDePagoAsync(ByVal userState As Object)
            If (Me.GetCondicionesDePagoOperationCompleted Is Nothing) Then
                Me.GetCondicionesDePagoOperationCompleted = AddressOf Me.OnGetCondicionesDePagoOperationCompleted
            End If
            ' Every call sends the same empty request, so only userState can tell overlapping
            ' completions apart.
            Me.InvokeAsync("GetCondicionesDePago", New Object(-1) {}, Me.GetCondicionesDePagoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCondicionesDePagoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCondicionesDePagoCompletedEvent Is Nothing)) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the outcome for GetCondicionesDePagoCompleted; Cancelled is True when the
                ' call was cancelled through CancelAsync with its userState.
                RaiseEvent GetCondicionesDePagoCompleted(Me, New GetCondicionesDePagoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless operation with the same header and wrapped binding as
        ''' GetCondicionesDePago.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetCondicionesDeCredito", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCondicionesDeCredito() As System.Data.DataSet
            ' Empty argument array again; the result is the DataSet in results(0), or Nothing.
            Dim results() As Object = Me.Invoke("GetCondicionesDeCredito", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetCondicionesDeCreditoAsync()
            Me.GetCondicionesDeCreditoAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetCondicionesDeCreditoAsync(ByVal userState As Object)
            If (Me.GetCondicionesDeCreditoOperationCompleted Is Nothing) Then
                Me.GetCondicionesDeCreditoOperationCompleted = AddressOf Me.OnGetCondicionesDeCreditoOperationCompleted
            End If
            ' Passes the stored completion field and the caller's userState; the request itself
            ' carries no data besides the header.
            Me.InvokeAsync("GetCondicionesDeCredito", New Object(-1) {}, Me.GetCondicionesDeCreditoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCondicionesDeCreditoOperationCompleted(ByVal arg As Object)
            ' Without a subscriber to GetCondicionesDeCreditoCompleted, the returned DataSet is
            ' discarded.
            If (Not (Me.GetCondicionesDeCreditoCompletedEvent Is Nothing)) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCondicionesDeCreditoCompleted(Me, New GetCondicionesDeCreditoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding and token header; takes a single CodCaja like GetFormaPagoPorCaja but
        ''' targets a different remote operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetFormaReintegroPorCaja", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFormaReintegroPorCaja(ByVal CodCaja As String) As System.Data.DataSet
            ' The name string and the action in the attribute above must both name
            ' GetFormaReintegroPorCaja; Invoke uses the string to find this method's mapping.
            Dim results() As Object = Me.Invoke("GetFormaReintegroPorCaja", New Object() {CodCaja})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetFormaReintegroPorCajaAsync(ByVal CodCaja As String)
            Me.GetFormaReintegroPorCajaAsync(CodCaja, Nothing)
        End Sub
        
        Public Overloads Sub GetFormaReintegroPorCajaAsync(ByVal CodCaja As String, ByVal userState As Object)
            If (Me.GetFormaReintegroPorCajaOperationCompleted Is Nothing) Then
                Me.GetFormaReintegroPorCajaOperationCompleted = AddressOf Me.OnGetFormaReintegroPorCajaOperationCompleted
            End If
            Me.InvokeAsync("GetFormaReintegroPorCaja", New Object() {CodCaja}, Me.GetFormaReintegroPorCajaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFormaReintegroPorCajaOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFormaReintegroPorCajaCompletedEvent Is Nothing)) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Builds GetFormaReintegroPorCajaCompletedEventArgs from the raw outcome; the
                ' DataSet stays in the results array until a handler reads it.
                RaiseEvent GetFormaReintegroPorCajaCompleted(Me, New GetFormaReintegroPorCajaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless operation whose reply is mapped to a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetBancoAll", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetBancoAll() As System.Data.DataSet
            ' Zero-element argument array; a Nothing reply becomes a Nothing DataSet after the
            ' cast.
            Dim results() As Object = Me.Invoke("GetBancoAll", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetBancoAllAsync()
            Me.GetBancoAllAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetBancoAllAsync(ByVal userState As Object)
            If (Me.GetBancoAllOperationCompleted Is Nothing) Then
                Me.GetBancoAllOperationCompleted = AddressOf Me.OnGetBancoAllOperationCompleted
            End If
            ' Each call of GetBancoAllAsync sends an identical request; distinct userState objects
            ' are the way to tell concurrent replies apart.
            Me.InvokeAsync("GetBancoAll", New Object(-1) {}, Me.GetBancoAllOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetBancoAllOperationCompleted(ByVal arg As Object)
            ' Checks for subscribers before building the event arguments, so no wrapper object is
            ' created when nobody listens.
            If (Not (Me.GetBancoAllCompletedEvent Is Nothing)) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetBancoAllCompleted(Me, New GetBancoAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single String parameter NCobro under the same token header and wrapped binding.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTablasCobrosDenominacionUsByCodigo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasCobrosDenominacionUsByCodigo(ByVal NCobro As String) As System.Data.DataSet
            ' NCobro is the only value sent; the DataSet reply comes from results(0).
            Dim results() As Object = Me.Invoke("GetTablasCobrosDenominacionUsByCodigo", New Object() {NCobro})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetTablasCobrosDenominacionUsByCodigoAsync(ByVal NCobro As String)
            Me.GetTablasCobrosDenominacionUsByCodigoAsync(NCobro, Nothing)
        End Sub
        
        Public Overloads Sub GetTablasCobrosDenominacionUsByCodigoAsync(ByVal NCobro As String, ByVal userState As Object)
            If (Me.GetTablasCobrosDenominacionUsByCodigoOperationCompleted Is Nothing) Then
                Me.GetTablasCobrosDenominacionUsByCodigoOperationCompleted = AddressOf Me.OnGetTablasCobrosDenominacionUsByCodigoOperationCompleted
            End If
            Me.InvokeAsync("GetTablasCobrosDenominacionUsByCodigo", New Object() {NCobro}, Me.GetTablasCobrosDenominacionUsByCodigoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTablasCobrosDenominacionUsByCodigoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTablasCobrosDenominacionUsByCodigoCompletedEvent Is Nothing)) Then
                ' The cast and wrapping follow the same steps as every other completion handler in
                ' this part of the class.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTablasCobrosDenominacionUsByCodigoCompleted(Me, New GetTablasCobrosDenominacionUsByCodigoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single String parameter CodMoneda; the reply element is mapped to a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetDenominaciosByCodMoneda", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDenominaciosByCodMoneda(ByVal CodMoneda As String) As System.Data.DataSet
            ' The name string has to stay spelled exactly as the method,
            ' GetDenominaciosByCodMoneda, because Invoke looks the method up by it.
            Dim results() As Object = Me.Invoke("GetDenominaciosByCodMoneda", New Object() {CodMoneda})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetDenominaciosByCodMonedaAsync(ByVal CodMoneda As String)
            Me.GetDenominaciosByCodMonedaAsync(CodMoneda, Nothing)
        End Sub
        
        Public Overloads Sub GetDenominaciosByCodMonedaAsync(ByVal CodMoneda As String, ByVal userState As Object)
            ' The completion delegate for this operation is created only on its first asynchronous
            ' call and kept for later ones.
            If (Me.GetDenominaciosByCodMonedaOperationCompleted Is Nothing) Then
                Me.GetDenominaciosByCodMonedaOperationCompleted = AddressOf Me.OnGetDenominaciosByCodMonedaOperationCompleted
            End If
            Me.InvokeAsync("GetDenominaciosByCodMoneda", New Object() {CodMoneda}, Me.GetDenominaciosByCodMonedaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDenominaciosByCodMonedaOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDenominaciosByCodMonedaCompletedEvent Is Nothing)) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed arguments hold the raw outcome; a handler should read Error before
                ' using the DataSet.
                RaiseEvent GetDenominaciosByCodMonedaCompleted(Me, New GetDenominaciosByCodMonedaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The only operation here that returns a Boolean; three String parameters are sent under
        ''' the same header and binding.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetValidacionPagoMovilManual", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetValidacionPagoMovilManual(ByVal RifTrasnferencia As String, ByVal NTransaccion As String, ByVal CodigoBanco As String) As Boolean
            ' Sent in signature order: RifTrasnferencia, NTransaccion, CodigoBanco.
            Dim results() As Object = Me.Invoke("GetValidacionPagoMovilManual", New Object() {RifTrasnferencia, NTransaccion, CodigoBanco})
            ' CType of Nothing to Boolean yields False, so a missing value in the reply reads the
            ' same as a False answer.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub GetValidacionPagoMovilManualAsync(ByVal RifTrasnferencia As String, ByVal NTransaccion As String, ByVal CodigoBanco As String)
            Me.GetValidacionPagoMovilManualAsync(RifTrasnferencia, NTransaccion, CodigoBanco, Nothing)
        End Sub
        
        Public Overloads Sub GetValidacionPagoMovilManualAsync(ByVal RifTrasnferencia As String, ByVal NTransaccion As String, ByVal CodigoBanco As String, ByVal userState As Object)
            If (Me.GetValidacionPagoMovilManualOperationCompleted Is Nothing) Then
                Me.GetValidacionPagoMovilManualOperationCompleted = AddressOf Me.OnGetValidacionPagoMovilManualOperationCompleted
            End If
            ' Starts the validation without blocking; the Boolean arrives in the results array of
            ' GetValidacionPagoMovilManualCompletedEventArgs.
            Me.InvokeAsync("GetValidacionPagoMovilManual", New Object() {RifTrasnferencia, NTransaccion, CodigoBanco}, Me.GetValidacionPagoMovilManualOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetValidacionPagoMovilManualOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetValidacionPagoMovilManualCompletedEvent Is Nothing)) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error is forwarded instead of thrown, so a handler must check it before trusting
                ' the Boolean, since a failed call carries no answer from the service.
                RaiseEvent GetValidacionPagoMovilManualCompleted(Me, New GetValidacionPagoMovilManualCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
