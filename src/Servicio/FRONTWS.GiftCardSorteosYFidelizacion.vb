' Exposes remote SOAP web service operations on gift cards, sorteos and fidelizacion as methods of
' a client proxy class. Each operation follows one pattern: a blocking function passes its
' arguments to Invoke and casts the first reply element. A pair of Async overloads start the same
' call through InvokeAsync, using a per-operation callback delegate created on first use. A
' private handler then turns the framework's InvokeCompletedEventArgs into a typed Completed
' event. Most operations also attach the SOAP header held in the AutorizationTokenValue member, so
' that member should be set before any call.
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
        ''' Starts the parameterless GetPromocionPorFormaDePagoActivas call without blocking. The
        ''' result arrives only through the GetPromocionPorFormaDePagoActivasCompleted event, with
        ''' userState handed back unchanged so the caller can tell concurrent requests apart.
        ''' </summary>
        Public Overloads Sub GetPromocionPorFormaDePagoActivasAsync(ByVal userState As Object)
            ' The callback delegate is built only on the first asynchronous call and then reused,
            ' so repeated calls don't allocate a new delegate each time.
            If (Me.GetPromocionPorFormaDePagoActivasOperationCompleted Is Nothing) Then
                Me.GetPromocionPorFormaDePagoActivasOperationCompleted = AddressOf Me.OnGetPromocionPorFormaDePagoActivasOperationCompleted
            End If
            ' New Object(-1) {} is an empty array (upper bound -1), so the request carries no
            ' parameters. The operation name must match a SOAP method of this class because
            ' InvokeAsync looks up its metadata by that name.
            Me.InvokeAsync("GetPromocionPorFormaDePagoActivas", New Object(-1) {}, Me.GetPromocionPorFormaDePagoActivasOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when InvokeAsync finishes and receives the framework's completion arguments boxed
        ''' as Object. The arguments carry the results, any error, the cancel flag and the caller's
        ''' userState.
        ''' </summary>
        Private Sub OnGetPromocionPorFormaDePagoActivasOperationCompleted(ByVal arg As Object)
            ' Checks the hidden backing field of the event. With no subscriber nothing is raised,
            ' so the reply and any error from the call are dropped without notice.
            If (Not (Me.GetPromocionPorFormaDePagoActivasCompletedEvent) Is Nothing) Then
                ' The cast cannot fail here, because InvokeAsync always hands its callback an
                ' InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies all four completion values into the typed event arguments, so a handler
                ' sees the error or cancellation in the same object as the results.
                RaiseEvent GetPromocionPorFormaDePagoActivasCompleted(Me, New GetPromocionPorFormaDePagoActivasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SoapHeader attribute makes the proxy serialize the header in the
        ''' AutorizationTokenValue member into this request. The Wrapped/Literal style puts each
        ''' argument in an element named after the VB parameter, so renaming CodTarjeta would change
        ''' the XML the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetGitfCardSelect", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGitfCardSelect(ByVal CodTarjeta As String) As System.Data.DataSet
            ' Invoke blocks until the reply arrives and throws if the server returns a SOAP fault
            ' or the transport fails. The argument array order must match the parameter order of
            ' this function.
            Dim results() As Object = Me.Invoke("GetGitfCardSelect", New Object() {CodTarjeta})
            ' results(0) holds the return value. If the reply carries no DataSet, CType yields
            ' Nothing, so callers should check for Nothing before reading tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as userState. This suits callers that never run
        ''' two GetGitfCardSelect requests at once.
        ''' </summary>
        Public Overloads Sub GetGitfCardSelectAsync(ByVal CodTarjeta As String)
            Me.GetGitfCardSelectAsync(CodTarjeta, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking form of GetGitfCardSelect. CodTarjeta is sent exactly as with the
        ''' synchronous call, and the DataSet arrives later through GetGitfCardSelectCompleted.
        ''' </summary>
        Public Overloads Sub GetGitfCardSelectAsync(ByVal CodTarjeta As String, ByVal userState As Object)
            If (Me.GetGitfCardSelectOperationCompleted Is Nothing) Then
                Me.GetGitfCardSelectOperationCompleted = AddressOf Me.OnGetGitfCardSelectOperationCompleted
            End If
            ' The single card code is wrapped in a one-element array matching the one parameter of
            ' the SOAP method.
            Me.InvokeAsync("GetGitfCardSelect", New Object() {CodTarjeta}, Me.GetGitfCardSelectOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for GetGitfCardSelect. It raises the typed event only when a handler
        ''' is attached, using the same checks as the other handlers in this class.
        ''' </summary>
        Private Sub OnGetGitfCardSelectOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetGitfCardSelectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetGitfCardSelectCompleted(Me, New GetGitfCardSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless operation that still sends the AutorizationTokenValue header. An empty
        ''' argument list therefore does not mean an unauthenticated call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetCobroByGiftCard", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCobroByGiftCard() As System.Data.DataSet
            ' Uses the empty argument array again, because the SOAP method takes no input.
            Dim results() As Object = Me.Invoke("GetCobroByGiftCard", New Object(-1) {})
            ' The reply DataSet comes back as the first and only element of the results array.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Shorthand overload that passes Nothing as userState, for callers that don't need to
        ''' match replies to requests.
        ''' </summary>
        Public Overloads Sub GetCobroByGiftCardAsync()
            Me.GetCobroByGiftCardAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts GetCobroByGiftCard in the background. Its callback delegate field is filled
        ''' lazily, in the same way as every other operation here.
        ''' </summary>
        Public Overloads Sub GetCobroByGiftCardAsync(ByVal userState As Object)
            If (Me.GetCobroByGiftCardOperationCompleted Is Nothing) Then
                Me.GetCobroByGiftCardOperationCompleted = AddressOf Me.OnGetCobroByGiftCardOperationCompleted
            End If
            Me.InvokeAsync("GetCobroByGiftCard", New Object(-1) {}, Me.GetCobroByGiftCardOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the completion data for GetCobroByGiftCard into its own event arguments type, so
        ''' subscribers receive a typed result instead of a raw object array.
        ''' </summary>
        Private Sub OnGetCobroByGiftCardOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCobroByGiftCardCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCobroByGiftCardCompleted(Me, New GetCobroByGiftCardCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Wire element names follow the parameter names, including the lowercase t in Codtarjeta,
        ''' so that spelling is part of the request XML. The reply is a single string rather than a
        ''' DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateSaldoGiftCard", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateSaldoGiftCard(ByVal Codtarjeta As String, ByVal CodCliente As String, ByVal SaldoActual As Decimal) As String
            ' The Decimal SaldoActual is boxed into the Object array and serialized as an XML
            ' decimal. The three values must stay in this order: card code, client code, balance.
            Dim results() As Object = Me.Invoke("UpdateSaldoGiftCard", New Object() {Codtarjeta, CodCliente, SaldoActual})
            ' Returns whatever string the server sends. Its meaning is defined by the service, and
            ' it is Nothing if the reply element is empty.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards all three values with a Nothing userState to the full asynchronous overload.
        ''' </summary>
        Public Overloads Sub UpdateSaldoGiftCardAsync(ByVal Codtarjeta As String, ByVal CodCliente As String, ByVal SaldoActual As Decimal)
            Me.UpdateSaldoGiftCardAsync(Codtarjeta, CodCliente, SaldoActual, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous balance update. Because the request is queued and the method returns at
        ''' once, a caller that needs the outcome must handle UpdateSaldoGiftCardCompleted and
        ''' inspect its error field.
        ''' </summary>
        Public Overloads Sub UpdateSaldoGiftCardAsync(ByVal Codtarjeta As String, ByVal CodCliente As String, ByVal SaldoActual As Decimal, ByVal userState As Object)
            If (Me.UpdateSaldoGiftCardOperationCompleted Is Nothing) Then
                Me.UpdateSaldoGiftCardOperationCompleted = AddressOf Me.OnUpdateSaldoGiftCardOperationCompleted
            End If
            ' Builds the same three-element argument array as the blocking version, so both paths
            ' send identical requests.
            Me.InvokeAsync("UpdateSaldoGiftCard", New Object() {Codtarjeta, CodCliente, SaldoActual}, Me.UpdateSaldoGiftCardOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises UpdateSaldoGiftCardCompleted only when it has subscribers. Without one, any
        ''' server error on the update is discarded.
        ''' </summary>
        Private Sub OnUpdateSaldoGiftCardOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateSaldoGiftCardCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateSaldoGiftCardCompleted(Me, New UpdateSaldoGiftCardCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a single CodCaja string and returns a DataSet. The authorization header is
        ''' attached in the same way as for the other DataSet queries.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetCaja_FormaPagoGiftCard", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCaja_FormaPagoGiftCard(ByVal CodCaja As String) As System.Data.DataSet
            ' Sends CodCaja as the only argument in a wrapped literal request.
            Dim results() As Object = Me.Invoke("GetCaja_FormaPagoGiftCard", New Object() {CodCaja})
            ' The result is cast straight to DataSet. A reply of another type would make CType
            ' throw InvalidCastException.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Single-argument asynchronous overload with no userState.
        ''' </summary>
        Public Overloads Sub GetCaja_FormaPagoGiftCardAsync(ByVal CodCaja As String)
            Me.GetCaja_FormaPagoGiftCardAsync(CodCaja, Nothing)
        End Sub
        
        ''' <summary>
        ''' Queues GetCaja_FormaPagoGiftCard and passes the caller's userState through to
        ''' GetCaja_FormaPagoGiftCardCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub GetCaja_FormaPagoGiftCardAsync(ByVal CodCaja As String, ByVal userState As Object)
            If (Me.GetCaja_FormaPagoGiftCardOperationCompleted Is Nothing) Then
                Me.GetCaja_FormaPagoGiftCardOperationCompleted = AddressOf Me.OnGetCaja_FormaPagoGiftCardOperationCompleted
            End If
            ' The callback delegate field was filled just above, so the value passed here is never
            ' Nothing.
            Me.InvokeAsync("GetCaja_FormaPagoGiftCard", New Object() {CodCaja}, Me.GetCaja_FormaPagoGiftCardOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for GetCaja_FormaPagoGiftCard. It forwards the results, error,
        ''' cancellation flag and userState unchanged.
        ''' </summary>
        Private Sub OnGetCaja_FormaPagoGiftCardOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCaja_FormaPagoGiftCardCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCaja_FormaPagoGiftCardCompleted(Me, New GetCaja_FormaPagoGiftCardCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless query returning a DataSet. Like most operations here, it carries the
        ''' authorization header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetSorteosActivosSelectAll", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSorteosActivosSelectAll() As System.Data.DataSet
            ' Invoked with no arguments; the reply is read from results(0).
            Dim results() As Object = Me.Invoke("GetSorteosActivosSelectAll", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Delegates to the userState overload with Nothing.
        ''' </summary>
        Public Overloads Sub GetSorteosActivosSelectAllAsync()
            Me.GetSorteosActivosSelectAllAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of GetSorteosActivosSelectAll. The DataSet is delivered only through
        ''' GetSorteosActivosSelectAllCompleted.
        ''' </summary>
        Public Overloads Sub GetSorteosActivosSelectAllAsync(ByVal userState As Object)
            If (Me.GetSorteosActivosSelectAllOperationCompleted Is Nothing) Then
                Me.GetSorteosActivosSelectAllOperationCompleted = AddressOf Me.OnGetSorteosActivosSelectAllOperationCompleted
            End If
            Me.InvokeAsync("GetSorteosActivosSelectAll", New Object(-1) {}, Me.GetSorteosActivosSelectAllOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Translates the generic completion into GetSorteosActivosSelectAllCompleted when at least
        ''' one handler is attached.
        ''' </summary>
        Private Sub OnGetSorteosActivosSelectAllOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSorteosActivosSelectAllCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSorteosActivosSelectAllCompleted(Me, New GetSorteosActivosSelectAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameter-named lookup. The element sent to the server is called Codigo, matching the VB
        ''' parameter name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetSorteoSelectByCodigo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSorteoSelectByCodigo(ByVal Codigo As String) As System.Data.DataSet
            ' One-element argument array holding the Codigo value.
            Dim results() As Object = Me.Invoke("GetSorteoSelectByCodigo", New Object() {Codigo})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' No-userState shortcut for the Codigo lookup.
        ''' </summary>
        Public Overloads Sub GetSorteoSelectByCodigoAsync(ByVal Codigo As String)
            Me.GetSorteoSelectByCodigoAsync(Codigo, Nothing)
        End Sub
        
        ''' <summary>
        ''' Queues GetSorteoSelectByCodigo. If several lookups run together, distinct userState
        ''' values let the Completed handler match each reply to its request.
        ''' </summary>
        Public Overloads Sub GetSorteoSelectByCodigoAsync(ByVal Codigo As String, ByVal userState As Object)
            If (Me.GetSorteoSelectByCodigoOperationCompleted Is Nothing) Then
                Me.GetSorteoSelectByCodigoOperationCompleted = AddressOf Me.OnGetSorteoSelectByCodigoOperationCompleted
            End If
            Me.InvokeAsync("GetSorteoSelectByCodigo", New Object() {Codigo}, Me.GetSorteoSelectByCodigoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for GetSorteoSelectByCodigo that raises its typed event.
        ''' </summary>
        Private Sub OnGetSorteoSelectByCodigoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSorteoSelectByCodigoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSorteoSelectByCodigoCompleted(Me, New GetSorteoSelectByCodigoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a string computed by the server from CodSorteo. The proxy itself keeps no
        ''' counter, so every value comes from the remote service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetNroTicketSorteoNextSorteoNumber", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNroTicketSorteoNextSorteoNumber(ByVal CodSorteo As String) As String
            ' Sends CodSorteo and blocks until the server answers.
            Dim results() As Object = Me.Invoke("GetNroTicketSorteoNextSorteoNumber", New Object() {CodSorteo})
            ' The string reply is returned as is. Callers that need a number must parse it
            ' themselves.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState to the full asynchronous overload.
        ''' </summary>
        Public Overloads Sub GetNroTicketSorteoNextSorteoNumberAsync(ByVal CodSorteo As String)
            Me.GetNroTicketSorteoNextSorteoNumberAsync(CodSorteo, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous request for the next number string. Two such calls in flight complete in
        ''' whatever order the server answers.
        ''' </summary>
        Public Overloads Sub GetNroTicketSorteoNextSorteoNumberAsync(ByVal CodSorteo As String, ByVal userState As Object)
            If (Me.GetNroTicketSorteoNextSorteoNumberOperationCompleted Is Nothing) Then
                Me.GetNroTicketSorteoNextSorteoNumberOperationCompleted = AddressOf Me.OnGetNroTicketSorteoNextSorteoNumberOperationCompleted
            End If
            Me.InvokeAsync("GetNroTicketSorteoNextSorteoNumber", New Object() {CodSorteo}, Me.GetNroTicketSorteoNextSorteoNumberOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetNroTicketSorteoNextSorteoNumberCompleted carrying the returned string inside
        ''' the generic results.
        ''' </summary>
        Private Sub OnGetNroTicketSorteoNextSorteoNumberOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetNroTicketSorteoNextSorteoNumberCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNroTicketSorteoNextSorteoNumberCompleted(Me, New GetNroTicketSorteoNextSorteoNumberCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends four values, including a Date that the XML serializer writes as an xs:dateTime. A
        ''' string is returned. The parameter names CodSorteo, CodCliente, NumFactura and
        ''' FechaFactura become the request element names.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateTicketSorteoCodSorteo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateTicketSorteoCodSorteo(ByVal CodSorteo As String, ByVal CodCliente As String, ByVal NumFactura As String, ByVal FechaFactura As Date) As String
            ' Argument order must stay CodSorteo, CodCliente, NumFactura, FechaFactura to match
            ' the method signature the proxy metadata is built from.
            Dim results() As Object = Me.Invoke("CreateTicketSorteoCodSorteo", New Object() {CodSorteo, CodCliente, NumFactura, FechaFactura})
            ' Returns the server's string reply, or Nothing if the response element is absent.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Four-argument asynchronous overload that adds a Nothing userState.
        ''' </summary>
        Public Overloads Sub CreateTicketSorteoCodSorteoAsync(ByVal CodSorteo As String, ByVal CodCliente As String, ByVal NumFactura As String, ByVal FechaFactura As Date)
            Me.CreateTicketSorteoCodSorteoAsync(CodSorteo, CodCliente, NumFactura, FechaFactura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking ticket creation. The returned string and any failure surface only in
        ''' CreateTicketSorteoCodSorteoCompleted.
        ''' </summary>
        Public Overloads Sub CreateTicketSorteoCodSorteoAsync(ByVal CodSorteo As String, ByVal CodCliente As String, ByVal NumFactura As String, ByVal FechaFactura As Date, ByVal userState As Object)
            If (Me.CreateTicketSorteoCodSorteoOperationCompleted Is Nothing) Then
                Me.CreateTicketSorteoCodSorteoOperationCompleted = AddressOf Me.OnCreateTicketSorteoCodSorteoOperationCompleted
            End If
            ' Same four-element argument array as the synchronous form, plus the lazily created
            ' callback.
            Me.InvokeAsync("CreateTicketSorteoCodSorteo", New Object() {CodSorteo, CodCliente, NumFactura, FechaFactura}, Me.CreateTicketSorteoCodSorteoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for CreateTicketSorteoCodSorteo. If no subscriber is attached, the
        ''' created ticket's reply is lost.
        ''' </summary>
        Private Sub OnCreateTicketSorteoCodSorteoOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateTicketSorteoCodSorteoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateTicketSorteoCodSorteoCompleted(Me, New CreateTicketSorteoCodSorteoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless, header-authenticated query whose reply is a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetParametrizacionFidelizacion", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetParametrizacionFidelizacion() As System.Data.DataSet
            ' Empty argument array; results(0) is the returned DataSet.
            Dim results() As Object = Me.Invoke("GetParametrizacionFidelizacion", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Shorthand that passes Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetParametrizacionFidelizacionAsync()
            Me.GetParametrizacionFidelizacionAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Queues GetParametrizacionFidelizacion in the background, with its callback delegate
        ''' created on first use.
        ''' </summary>
        Public Overloads Sub GetParametrizacionFidelizacionAsync(ByVal userState As Object)
            If (Me.GetParametrizacionFidelizacionOperationCompleted Is Nothing) Then
                Me.GetParametrizacionFidelizacionOperationCompleted = AddressOf Me.OnGetParametrizacionFidelizacionOperationCompleted
            End If
            Me.InvokeAsync("GetParametrizacionFidelizacion", New Object(-1) {}, Me.GetParametrizacionFidelizacionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds GetParametrizacionFidelizacionCompletedEventArgs from the framework completion
        ''' values and raises the event.
        ''' </summary>
        Private Sub OnGetParametrizacionFidelizacionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetParametrizacionFidelizacionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetParametrizacionFidelizacionCompleted(Me, New GetParametrizacionFidelizacionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes Codigo and returns a DataSet. Its shape matches GetSorteoSelectByCodigo but
        ''' targets a different SOAP action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetFidelizacionSelectByCodigo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFidelizacionSelectByCodigo(ByVal Codigo As String) As System.Data.DataSet
            ' Sends Codigo as the single wrapped argument.
            Dim results() As Object = Me.Invoke("GetFidelizacionSelectByCodigo", New Object() {Codigo})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' No-userState overload for GetFidelizacionSelectByCodigo.
        ''' </summary>
        Public Overloads Sub GetFidelizacionSelectByCodigoAsync(ByVal Codigo As String)
            Me.GetFidelizacionSelectByCodigoAsync(Codigo, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the lookup asynchronously. The DataSet is delivered through
        ''' GetFidelizacionSelectByCodigoCompleted.
        ''' </summary>
        Public Overloads Sub GetFidelizacionSelectByCodigoAsync(ByVal Codigo As String, ByVal userState As Object)
            If (Me.GetFidelizacionSelectByCodigoOperationCompleted Is Nothing) Then
                Me.GetFidelizacionSelectByCodigoOperationCompleted = AddressOf Me.OnGetFidelizacionSelectByCodigoOperationCompleted
            End If
            Me.InvokeAsync("GetFidelizacionSelectByCodigo", New Object() {Codigo}, Me.GetFidelizacionSelectByCodigoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the typed completion event for GetFidelizacionSelectByCodigo when a handler is
        ''' present.
        ''' </summary>
        Private Sub OnGetFidelizacionSelectByCodigoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFidelizacionSelectByCodigoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFidelizacionSelectByCodigoCompleted(Me, New GetFidelizacionSelectByCodigoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation has only the SoapDocumentMethod attribute and no SoapHeader attribute, so
        ''' the AutorizationTokenValue header is not added to this request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetFidelizacionesActivasSelectAll", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFidelizacionesActivasSelectAll() As System.Data.DataSet
            ' Parameterless synchronous call whose reply is read from results(0).
            Dim results() As Object = Me.Invoke("GetFidelizacionesActivasSelectAll", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Delegates with a Nothing userState.
        ''' </summary>
        Public Overloads Sub GetFidelizacionesActivasSelectAllAsync()
            Me.GetFidelizacionesActivasSelectAllAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form. Like the blocking call, it sends no authorization header, because
        ''' header inclusion follows the attributes on the synchronous method.
        ''' </summary>
        Public Overloads Sub GetFidelizacionesActivasSelectAllAsync(ByVal userState As Object)
            If (Me.GetFidelizacionesActivasSelectAllOperationCompleted Is Nothing) Then
                Me.GetFidelizacionesActivasSelectAllOperationCompleted = AddressOf Me.OnGetFidelizacionesActivasSelectAllOperationCompleted
            End If
            Me.InvokeAsync("GetFidelizacionesActivasSelectAll", New Object(-1) {}, Me.GetFidelizacionesActivasSelectAllOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetFidelizacionesActivasSelectAllCompleted with the results, error, cancellation
        ''' flag and userState.
        ''' </summary>
        Private Sub OnGetFidelizacionesActivasSelectAllOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFidelizacionesActivasSelectAllCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFidelizacionesActivasSelectAllCompleted(Me, New GetFidelizacionesActivasSelectAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes CodCaja and returns a string, the same shape as GetNroTicketSorteoNextSorteoNumber
        ''' but keyed by caja instead of sorteo.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetNextNumTicketCashBackCorrelativo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNextNumTicketCashBackCorrelativo(ByVal CodCaja As String) As String
            ' Sends the CodCaja value and blocks for the reply.
            Dim results() As Object = Me.Invoke("GetNextNumTicketCashBackCorrelativo", New Object() {CodCaja})
            ' Returns the string exactly as the server provides it.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' No-userState overload.
        ''' </summary>
        Public Overloads Sub GetNextNumTicketCashBackCorrelativoAsync(ByVal CodCaja As String)
            Me.GetNextNumTicketCashBackCorrelativoAsync(CodCaja, Nothing)
        End Sub
        
        ''' <summary>
        ''' Queues the request. Each completed reply is delivered through
        ''' GetNextNumTicketCashBackCorrelativoCompleted.
        ''' </summary>
        Public Overloads Sub GetNextNumTicketCashBackCorrelativoAsync(ByVal CodCaja As String, ByVal userState As Object)
            If (Me.GetNextNumTicketCashBackCorrelativoOperationCompleted Is Nothing) Then
                Me.GetNextNumTicketCashBackCorrelativoOperationCompleted = AddressOf Me.OnGetNextNumTicketCashBackCorrelativoOperationCompleted
            End If
            Me.InvokeAsync("GetNextNumTicketCashBackCorrelativo", New Object() {CodCaja}, Me.GetNextNumTicketCashBackCorrelativoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the completion to GetNextNumTicketCashBackCorrelativoCompleted when it has
        ''' subscribers.
        ''' </summary>
        Private Sub OnGetNextNumTicketCashBackCorrelativoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetNextNumTicketCashBackCorrelativoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNextNumTicketCashBackCorrelativoCompleted(Me, New GetNextNumTicketCashBackCorrelativoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Three string inputs and a DataSet reply. The element names NumDoc, CodCaja and
        ''' CodApertura are taken from the parameter names.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTicketCashBackFidelizacion", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTicketCashBackFidelizacion(ByVal NumDoc As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' Argument order is NumDoc, CodCaja, CodApertura, matching the declared parameters.
            Dim results() As Object = Me.Invoke("GetTicketCashBackFidelizacion", New Object() {NumDoc, CodCaja, CodApertura})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards the three strings with a Nothing userState.
        ''' </summary>
        Public Overloads Sub GetTicketCashBackFidelizacionAsync(ByVal NumDoc As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetTicketCashBackFidelizacionAsync(NumDoc, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of GetTicketCashBackFidelizacion. The DataSet is delivered through its
        ''' Completed event.
        ''' </summary>
        Public Overloads Sub GetTicketCashBackFidelizacionAsync(ByVal NumDoc As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.GetTicketCashBackFidelizacionOperationCompleted Is Nothing) Then
                Me.GetTicketCashBackFidelizacionOperationCompleted = AddressOf Me.OnGetTicketCashBackFidelizacionOperationCompleted
            End If
            ' Uses the same three-element argument array as the blocking function.
            Me.InvokeAsync("GetTicketCashBackFidelizacion", New Object() {NumDoc, CodCaja, CodApertura}, Me.GetTicketCashBackFidelizacionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler that wraps the GetTicketCashBackFidelizacion results into their typed
        ''' event arguments.
        ''' </summary>
        Private Sub OnGetTicketCashBackFidelizacionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTicketCashBackFidelizacionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTicketCashBackFidelizacionCompleted(Me, New GetTicketCashBackFidelizacionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The only operation here that sends DataSets as input. The XML serializer writes each
        ''' DataSet's schema and data into the request, and a Boolean flag follows them.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateTicketCashBackFidelizacion", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateTicketCashBackFidelizacion(ByVal DatosCashBack As System.Data.DataSet, ByVal DenominacionEfectivoOM As System.Data.DataSet, ByVal ContabilizarFecha As Boolean) As String
            ' Both DataSets and the Boolean are placed in order. Either DataSet may be Nothing, in
            ' which case its element is sent empty.
            Dim results() As Object = Me.Invoke("CreateTicketCashBackFidelizacion", New Object() {DatosCashBack, DenominacionEfectivoOM, ContabilizarFecha})
            ' The server's string reply is returned after the cast.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Three-argument asynchronous overload that supplies Nothing as userState.
        ''' </summary>
        Public Overloads Sub CreateTicketCashBackFidelizacionAsync(ByVal DatosCashBack As System.Data.DataSet, ByVal DenominacionEfectivoOM As System.Data.DataSet, ByVal ContabilizarFecha As Boolean)
            Me.CreateTicketCashBackFidelizacionAsync(DatosCashBack, DenominacionEfectivoOM, ContabilizarFecha, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts CreateTicketCashBackFidelizacion without blocking. Both DataSets are serialized
        ''' when the request is sent, so they should not be changed until the call has completed.
        ''' </summary>
        Public Overloads Sub CreateTicketCashBackFidelizacionAsync(ByVal DatosCashBack As System.Data.DataSet, ByVal DenominacionEfectivoOM As System.Data.DataSet, ByVal ContabilizarFecha As Boolean, ByVal userState As Object)
            If (Me.CreateTicketCashBackFidelizacionOperationCompleted Is Nothing) Then
                Me.CreateTicketCashBackFidelizacionOperationCompleted = AddressOf Me.OnCreateTicketCashBackFidelizacionOperationCompleted
            End If
            ' Passes the callback assigned just above. The outcome reaches callers only through
            ' that callback.
            Me.InvokeAsync("CreateTicketCashBackFidelizacion", New Object() {DatosCashBack, DenominacionEfectivoOM, ContabilizarFecha}, Me.CreateTicketCashBackFidelizacionOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
