' Wraps remote SOAP operations for wallets, credit-invoice balances and credit or debit note
' lookups as methods of a client proxy. Each blocking method packs its arguments into an object
' array in parameter order, passes it to Invoke, and returns element 0 of the reply cast to a
' DataSet or String. The Async overloads follow the same path through InvokeAsync. The short form
' forwards with a Nothing user state. The long form caches a completion delegate in a
' per-operation field, and a matching private handler turns the base class's
' InvokeCompletedEventArgs into a typed Completed event. Calls share the AutorizationTokenValue
' header member, which must be set first, and async results reach the caller only through handlers
' attached beforehand.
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
        
        ''' <summary>
        ''' This follows the same completion rule as the other operations. The event is raised only
        ''' when a handler for CreateTicketCashBackFidelizacionCompleted is attached; otherwise the
        ''' outcome is dropped.
        ''' </summary>
        Private Sub OnCreateTicketCashBackFidelizacionOperationCompleted(ByVal arg As Object)
            ' A name ending in Event reads the hidden delegate field that VB creates for each
            ' event. It stays Nothing until a handler is added with AddHandler or through a
            ' WithEvents variable and Handles.
            If (Not (Me.CreateTicketCashBackFidelizacionCompletedEvent) Is Nothing) Then
                ' The Object parameter is untyped, so this cast is how the handler reaches
                ' Results, Error, Cancelled and UserState from what InvokeAsync passes back.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is passed on, not just element 0, together with the
                ' error and cancellation flags. The handler therefore sees the same outcome that a
                ' blocking call would have returned or thrown.
                RaiseEvent CreateTicketCashBackFidelizacionCompleted(Me, New CreateTicketCashBackFidelizacionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Every call marked this way sends the value of the member named AutorizationTokenValue as
        ''' a SOAP header, read at the moment of the call, so assign it before calling. The name
        ''' must match that member exactly. A mismatch is not caught at compile time and fails at
        ''' run time when the proxy builds its method metadata.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetWalletSelect", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWalletSelect(ByVal CodWallet As String) As System.Data.DataSet
            ' The string must equal the name of this .NET method, because Invoke finds the SOAP
            ' metadata by looking up a method of that name on the proxy type. A SOAP fault from
            ' the server is thrown here as a SoapException, so nothing is returned in that case.
            Dim results() As Object = Me.Invoke("GetWalletSelect", New Object() {CodWallet})
            ' Element 0 holds the return value. CType of Nothing yields Nothing, so an empty
            ' response reaches the caller as Nothing rather than as an empty DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' This starts the async call without correlation data. Delegate caching and the
        ''' InvokeAsync call happen only in the two-argument overload it forwards to.
        ''' </summary>
        Public Overloads Sub GetWalletSelectAsync(ByVal CodWallet As String)
            ' With Nothing as the user state, a handler cannot tell this call apart from other
            ' pending GetWalletSelect calls.
            Me.GetWalletSelectAsync(CodWallet, Nothing)
        End Sub
        
        ''' <summary>
        ''' Several GetWalletSelect calls may be pending on one proxy at once. Giving each a
        ''' distinct userState lets the Completed handler match every reply to its request.
        ''' </summary>
        Public Overloads Sub GetWalletSelectAsync(ByVal CodWallet As String, ByVal userState As Object)
            ' The completion delegate is created on first use and kept in the field. Later async
            ' calls reuse it instead of allocating a new delegate each time.
            If (Me.GetWalletSelectOperationCompleted Is Nothing) Then
                ' The delegate is bound to this proxy instance, so completions for this operation
                ' come back through this object's handler and its GetWalletSelectCompleted event.
                Me.GetWalletSelectOperationCompleted = AddressOf Me.OnGetWalletSelectOperationCompleted
            End If
            ' This returns at once. When the reply arrives, the callback is marshalled through the
            ' synchronization context captured at this call, so a call started on the Windows
            ' Forms UI thread raises its Completed event on that thread. userState is handed back
            ' in the event arguments, and CancelAsync uses it to pick out this call.
            Me.InvokeAsync("GetWalletSelect", New Object() {CodWallet}, Me.GetWalletSelectOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetWalletSelectOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the result is discarded without notice, including any
            ' error or cancellation. Attach to GetWalletSelectCompleted before calling the Async
            ' overloads.
            If (Not (Me.GetWalletSelectCompletedEvent) Is Nothing) Then
                ' InvokeAsync completes with an InvokeCompletedEventArgs, so this cast matches
                ' what the base class passes in.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are forwarded alongside Results. A handler should check both
                ' before reading the result.
                RaiseEvent GetWalletSelectCompleted(Me, New GetWalletSelectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' With no parameters, the request carries no value from the caller other than the
        ''' AutorizationTokenValue header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetCobroByWallet", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCobroByWallet() As System.Data.DataSet
            ' The upper bound of -1 makes this an array with zero elements, so the request carries
            ' no parameters. Adding an element would not match the parameterless method signature.
            Dim results() As Object = Me.Invoke("GetCobroByWallet", New Object(-1) {})
            ' If element 0 holds something other than a DataSet, the cast fails here with
            ' InvalidCastException instead of handing a wrong type to the caller.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' This starts the call without correlation data by handing Nothing to the userState
        ''' overload.
        ''' </summary>
        Public Overloads Sub GetCobroByWalletAsync()
            Me.GetCobroByWalletAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Unlike the blocking GetCobroByWallet, this returns without waiting for the reply. The
        ''' DataSet reaches the caller only through GetCobroByWalletCompleted.
        ''' </summary>
        Public Overloads Sub GetCobroByWalletAsync(ByVal userState As Object)
            If (Me.GetCobroByWalletOperationCompleted Is Nothing) Then
                Me.GetCobroByWalletOperationCompleted = AddressOf Me.OnGetCobroByWalletOperationCompleted
            End If
            ' The empty array must match the parameterless synchronous call. The completion
            ' delegate is cached the same way as in the other operations.
            Me.InvokeAsync("GetCobroByWallet", New Object(-1) {}, Me.GetCobroByWalletOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This handler is also reached when the call failed or was cancelled. It is the one place
        ''' where the outcome of a GetCobroByWalletAsync request surfaces.
        ''' </summary>
        Private Sub OnGetCobroByWalletOperationCompleted(ByVal arg As Object)
            ' RaiseEvent on an event with no handlers is already a no-op in VB. This check
            ' additionally skips building the event-args object when nobody is listening.
            If (Not (Me.GetCobroByWalletCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled is true when CancelAsync was called with this request's userState
                ' before the reply arrived.
                RaiseEvent GetCobroByWalletCompleted(Me, New GetCobroByWalletCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The reply is plain text. The proxy does no parsing, so any success or error convention
        ''' is carried entirely in the string the service sends.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateSaldoWallet", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateSaldoWallet(ByVal CodWallet As String, ByVal CodCliente As String, ByVal Saldo As Decimal, ByVal SaldoUsd As Decimal) As String
            ' The array must list the arguments in the method's parameter order. With literal
            ' wrapped style, each position is serialized as the child element named after the
            ' matching parameter.
            Dim results() As Object = Me.Invoke("UpdateSaldoWallet", New Object() {CodWallet, CodCliente, Saldo, SaldoUsd})
            ' If element 0 is Nothing, the result is Nothing rather than an empty string, so
            ' callers comparing the result should allow for that.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Saldo and SaldoUsd are Decimal, so no binary floating-point rounding happens before
        ''' serialization. For example, 1234.56 goes out as exactly 1234.56.
        ''' </summary>
        Public Overloads Sub UpdateSaldoWalletAsync(ByVal CodWallet As String, ByVal CodCliente As String, ByVal Saldo As Decimal, ByVal SaldoUsd As Decimal)
            Me.UpdateSaldoWalletAsync(CodWallet, CodCliente, Saldo, SaldoUsd, Nothing)
        End Sub
        
        ''' <summary>
        ''' XmlSerializer writes Decimal values with the invariant culture. An amount of 1234.56 is
        ''' therefore sent with a dot even on a machine whose regional settings use a comma.
        ''' </summary>
        Public Overloads Sub UpdateSaldoWalletAsync(ByVal CodWallet As String, ByVal CodCliente As String, ByVal Saldo As Decimal, ByVal SaldoUsd As Decimal, ByVal userState As Object)
            If (Me.UpdateSaldoWalletOperationCompleted Is Nothing) Then
                Me.UpdateSaldoWalletOperationCompleted = AddressOf Me.OnUpdateSaldoWalletOperationCompleted
            End If
            ' The argument order must match the synchronous UpdateSaldoWallet exactly. Both
            ' Decimal amounts are positional, and a swap is not detected.
            Me.InvokeAsync("UpdateSaldoWallet", New Object() {CodWallet, CodCliente, Saldo, SaldoUsd}, Me.UpdateSaldoWalletOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' No retry happens here. A failed update shows up only as Error in the event arguments.
        ''' </summary>
        Private Sub OnUpdateSaldoWalletOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateSaldoWalletCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The String reply from UpdateSaldoWallet arrives only through this event. Check
                ' Error before treating it as the service's answer.
                RaiseEvent UpdateSaldoWalletCompleted(Me, New UpdateSaldoWalletCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This reads by register code. The proxy does not validate CodCaja, so an empty or unknown
        ''' code is sent exactly as given.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetCaja_FormaPagoWallet", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCaja_FormaPagoWallet(ByVal CodCaja As String) As System.Data.DataSet
            ' CodCaja is the only key, so the result depends on the register alone.
            Dim results() As Object = Me.Invoke("GetCaja_FormaPagoWallet", New Object() {CodCaja})
            ' This uses the same element-0 unwrap as the other DataSet queries. The table and
            ' column layout come from the service, not from this proxy.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' This forwards to the overload below with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetCaja_FormaPagoWalletAsync(ByVal CodCaja As String)
            Me.GetCaja_FormaPagoWalletAsync(CodCaja, Nothing)
        End Sub
        
        Public Overloads Sub GetCaja_FormaPagoWalletAsync(ByVal CodCaja As String, ByVal userState As Object)
            If (Me.GetCaja_FormaPagoWalletOperationCompleted Is Nothing) Then
                Me.GetCaja_FormaPagoWalletOperationCompleted = AddressOf Me.OnGetCaja_FormaPagoWalletOperationCompleted
            End If
            ' CodCaja is the only element, matching the one-parameter blocking call.
            Me.InvokeAsync("GetCaja_FormaPagoWallet", New Object() {CodCaja}, Me.GetCaja_FormaPagoWalletOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The DataSet reaches the caller through GetCaja_FormaPagoWalletCompleted only if a
        ''' handler was attached before the reply came back.
        ''' </summary>
        Private Sub OnGetCaja_FormaPagoWalletOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCaja_FormaPagoWalletCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCaja_FormaPagoWalletCompleted(Me, New GetCaja_FormaPagoWalletCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This query is keyed by customer, whereas GetWalletSelect is keyed by wallet code. Both
        ''' return DataSets built by the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetWalletsByCodCliente", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWalletsByCodCliente(ByVal CodCliente As String) As System.Data.DataSet
            ' CodCliente is the only key. A customer can have several wallets, so the DataSet may
            ' hold more than one row or none.
            Dim results() As Object = Me.Invoke("GetWalletsByCodCliente", New Object() {CodCliente})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' This forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetWalletsByCodClienteAsync(ByVal CodCliente As String)
            Me.GetWalletsByCodClienteAsync(CodCliente, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lookups for several customers can run in parallel. Passing a per-request object as
        ''' userState lets the handler tell the replies apart.
        ''' </summary>
        Public Overloads Sub GetWalletsByCodClienteAsync(ByVal CodCliente As String, ByVal userState As Object)
            If (Me.GetWalletsByCodClienteOperationCompleted Is Nothing) Then
                Me.GetWalletsByCodClienteOperationCompleted = AddressOf Me.OnGetWalletsByCodClienteOperationCompleted
            End If
            Me.InvokeAsync("GetWalletsByCodCliente", New Object() {CodCliente}, Me.GetWalletsByCodClienteOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetWalletsByCodClienteOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetWalletsByCodClienteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState is the object passed to the Async overload, or Nothing when the
                ' one-argument form was used.
                RaiseEvent GetWalletsByCodClienteCompleted(Me, New GetWalletsByCodClienteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This sends a register code, two number strings and a flag, and returns the service's
        ''' text reply. The numbers travel as strings, so a value such as 00045 keeps its leading
        ''' zeros.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateCorrelativoCajaDevolucionNotaEntrega", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateCorrelativoCajaDevolucionNotaEntrega(ByVal CodCaja As String, ByVal NumActualNCPOS As String, ByVal NumNotaCreditoNF As String, ByVal Manual As Boolean) As String
            ' NumActualNCPOS and NumNotaCreditoNF are both String and sit next to each other.
            ' Swapping them compiles and is sent without any complaint.
            Dim results() As Object = Me.Invoke("UpdateCorrelativoCajaDevolucionNotaEntrega", New Object() {CodCaja, NumActualNCPOS, NumNotaCreditoNF, Manual})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This forwards to the five-argument overload with Nothing as userState.
        ''' </summary>
        Public Overloads Sub UpdateCorrelativoCajaDevolucionNotaEntregaAsync(ByVal CodCaja As String, ByVal NumActualNCPOS As String, ByVal NumNotaCreditoNF As String, ByVal Manual As Boolean)
            Me.UpdateCorrelativoCajaDevolucionNotaEntregaAsync(CodCaja, NumActualNCPOS, NumNotaCreditoNF, Manual, Nothing)
        End Sub
        
        Public Overloads Sub UpdateCorrelativoCajaDevolucionNotaEntregaAsync(ByVal CodCaja As String, ByVal NumActualNCPOS As String, ByVal NumNotaCreditoNF As String, ByVal Manual As Boolean, ByVal userState As Object)
            If (Me.UpdateCorrelativoCajaDevolucionNotaEntregaOperationCompleted Is Nothing) Then
                Me.UpdateCorrelativoCajaDevolucionNotaEntregaOperationCompleted = AddressOf Me.OnUpdateCorrelativoCajaDevolucionNotaEntregaOperationCompleted
            End If
            ' This uses the same four-value order as the synchronous call. Manual is boxed as a
            ' Boolean and serialized as xs:boolean.
            Me.InvokeAsync("UpdateCorrelativoCajaDevolucionNotaEntrega", New Object() {CodCaja, NumActualNCPOS, NumNotaCreditoNF, Manual}, Me.UpdateCorrelativoCajaDevolucionNotaEntregaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The Manual flag is not echoed back in the event arguments. A handler that needs it must
        ''' carry it in userState.
        ''' </summary>
        Private Sub OnUpdateCorrelativoCajaDevolucionNotaEntregaOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateCorrelativoCajaDevolucionNotaEntregaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateCorrelativoCajaDevolucionNotaEntregaCompleted(Me, New UpdateCorrelativoCajaDevolucionNotaEntregaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Monto and MontoUSD are both Decimal and written with a dot separator. For example,
        ''' 150.75 and 4.10 are sent as 150.75 and 4.10.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateFacturaCreditoMontoPendiente", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateFacturaCreditoMontoPendiente(ByVal NumFactura As String, ByVal CodApertura As String, ByVal Caja As String, ByVal CodCliente As String, ByVal Monto As Decimal, ByVal MontoUSD As Decimal) As String
            ' The request carries six positional values. With wrapped literal style, the element
            ' names come from the parameter names, so renaming a parameter changes the request the
            ' server receives.
            Dim results() As Object = Me.Invoke("UpdateFacturaCreditoMontoPendiente", New Object() {NumFactura, CodApertura, Caja, CodCliente, Monto, MontoUSD})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub UpdateFacturaCreditoMontoPendienteAsync(ByVal NumFactura As String, ByVal CodApertura As String, ByVal Caja As String, ByVal CodCliente As String, ByVal Monto As Decimal, ByVal MontoUSD As Decimal)
            Me.UpdateFacturaCreditoMontoPendienteAsync(NumFactura, CodApertura, Caja, CodCliente, Monto, MontoUSD, Nothing)
        End Sub
        
        Public Overloads Sub UpdateFacturaCreditoMontoPendienteAsync(ByVal NumFactura As String, ByVal CodApertura As String, ByVal Caja As String, ByVal CodCliente As String, ByVal Monto As Decimal, ByVal MontoUSD As Decimal, ByVal userState As Object)
            If (Me.UpdateFacturaCreditoMontoPendienteOperationCompleted Is Nothing) Then
                Me.UpdateFacturaCreditoMontoPendienteOperationCompleted = AddressOf Me.OnUpdateFacturaCreditoMontoPendienteOperationCompleted
            End If
            ' This uses the same six-value order as the synchronous call, with CodApertura before
            ' Caja and Monto before MontoUSD.
            Me.InvokeAsync("UpdateFacturaCreditoMontoPendiente", New Object() {NumFactura, CodApertura, Caja, CodCliente, Monto, MontoUSD}, Me.UpdateFacturaCreditoMontoPendienteOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Only the service's String reply reaches the handler, through Results. No updated invoice
        ''' data is returned.
        ''' </summary>
        Private Sub OnUpdateFacturaCreditoMontoPendienteOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateFacturaCreditoMontoPendienteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateFacturaCreditoMontoPendienteCompleted(Me, New UpdateFacturaCreditoMontoPendienteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No amount is sent, so the String reply is the only feedback about the change.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateFacturaCreditoAnulada", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateFacturaCreditoAnulada(ByVal NumFactura As String, ByVal CodApertura As String, ByVal Caja As String, ByVal CodCliente As String) As String
            ' This takes the same key order as UpdateFacturaCreditoMontoPendiente, without the two
            ' amounts.
            Dim results() As Object = Me.Invoke("UpdateFacturaCreditoAnulada", New Object() {NumFactura, CodApertura, Caja, CodCliente})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This forwards to the five-argument overload with Nothing as userState.
        ''' </summary>
        Public Overloads Sub UpdateFacturaCreditoAnuladaAsync(ByVal NumFactura As String, ByVal CodApertura As String, ByVal Caja As String, ByVal CodCliente As String)
            Me.UpdateFacturaCreditoAnuladaAsync(NumFactura, CodApertura, Caja, CodCliente, Nothing)
        End Sub
        
        Public Overloads Sub UpdateFacturaCreditoAnuladaAsync(ByVal NumFactura As String, ByVal CodApertura As String, ByVal Caja As String, ByVal CodCliente As String, ByVal userState As Object)
            If (Me.UpdateFacturaCreditoAnuladaOperationCompleted Is Nothing) Then
                Me.UpdateFacturaCreditoAnuladaOperationCompleted = AddressOf Me.OnUpdateFacturaCreditoAnuladaOperationCompleted
            End If
            ' The order is NumFactura, CodApertura, Caja, CodCliente, matching the synchronous
            ' call.
            Me.InvokeAsync("UpdateFacturaCreditoAnulada", New Object() {NumFactura, CodApertura, Caja, CodCliente}, Me.UpdateFacturaCreditoAnuladaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This fires UpdateFacturaCreditoAnuladaCompleted with the String reply, the error or the
        ''' cancellation flag of the request.
        ''' </summary>
        Private Sub OnUpdateFacturaCreditoAnuladaOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateFacturaCreditoAnuladaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateFacturaCreditoAnuladaCompleted(Me, New UpdateFacturaCreditoAnuladaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' NumLinea is the only non-string key and is serialized as an xs:int element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetFacturaLineExistenciaNC", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFacturaLineExistenciaNC(ByVal NumFactura As String, ByVal CodApertura As String, ByVal Caja As String, ByVal CodArticulo As String, ByVal NumLinea As Integer) As System.Data.DataSet
            ' The order is NumFactura, CodApertura, Caja, CodArticulo, NumLinea. The first three
            ' follow the credit-invoice updates, not GetArticulosNC.
            Dim results() As Object = Me.Invoke("GetFacturaLineExistenciaNC", New Object() {NumFactura, CodApertura, Caja, CodArticulo, NumLinea})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' This forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetFacturaLineExistenciaNCAsync(ByVal NumFactura As String, ByVal CodApertura As String, ByVal Caja As String, ByVal CodArticulo As String, ByVal NumLinea As Integer)
            Me.GetFacturaLineExistenciaNCAsync(NumFactura, CodApertura, Caja, CodArticulo, NumLinea, Nothing)
        End Sub
        
        Public Overloads Sub GetFacturaLineExistenciaNCAsync(ByVal NumFactura As String, ByVal CodApertura As String, ByVal Caja As String, ByVal CodArticulo As String, ByVal NumLinea As Integer, ByVal userState As Object)
            If (Me.GetFacturaLineExistenciaNCOperationCompleted Is Nothing) Then
                Me.GetFacturaLineExistenciaNCOperationCompleted = AddressOf Me.OnGetFacturaLineExistenciaNCOperationCompleted
            End If
            ' NumLinea is boxed as an Integer here. Passing a value of another numeric type
            ' through this array would not match the declared parameter.
            Me.InvokeAsync("GetFacturaLineExistenciaNC", New Object() {NumFactura, CodApertura, Caja, CodArticulo, NumLinea}, Me.GetFacturaLineExistenciaNCOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' All GetFacturaLineExistenciaNCAsync completions go through this handler regardless of
        ''' userState. Telling them apart is up to whoever handles the event.
        ''' </summary>
        Private Sub OnGetFacturaLineExistenciaNCOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFacturaLineExistenciaNCCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFacturaLineExistenciaNCCompleted(Me, New GetFacturaLineExistenciaNCCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The invoice is taken under the parameter name Factura, while neighbouring methods use
        ''' NumFactura. With wrapped literal style that name becomes the XML element, so it must
        ''' stay as it is.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetArticulosNC", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArticulosNC(ByVal Factura As String, ByVal Caja As String, ByVal CodApertura As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetArticulosNC", New Object() {Factura, Caja, CodApertura})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' This forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetArticulosNCAsync(ByVal Factura As String, ByVal Caja As String, ByVal CodApertura As String)
            Me.GetArticulosNCAsync(Factura, Caja, CodApertura, Nothing)
        End Sub
        
        Public Overloads Sub GetArticulosNCAsync(ByVal Factura As String, ByVal Caja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.GetArticulosNCOperationCompleted Is Nothing) Then
                Me.GetArticulosNCOperationCompleted = AddressOf Me.OnGetArticulosNCOperationCompleted
            End If
            ' The order is Factura, Caja, CodApertura, which puts the register before the opening
            ' code, unlike the credit-invoice updates.
            Me.InvokeAsync("GetArticulosNC", New Object() {Factura, Caja, CodApertura}, Me.GetArticulosNCOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetArticulosNCOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetArticulosNCCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetArticulosNCCompleted(Me, New GetArticulosNCCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The register parameter is named CodCaja here but Caja in GetArticulosNC. Each name
        ''' becomes its own XML element, so the two are not interchangeable on the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetCantidadSerialesDespachadosByNumfacturaNC", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCantidadSerialesDespachadosByNumfacturaNC(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' This takes the same key order as GetArticulosNC: invoice, register, opening code.
            Dim results() As Object = Me.Invoke("GetCantidadSerialesDespachadosByNumfacturaNC", New Object() {NumFactura, CodCaja, CodApertura})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' This forwards to the four-argument overload with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetCantidadSerialesDespachadosByNumfacturaNCAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetCantidadSerialesDespachadosByNumfacturaNCAsync(NumFactura, CodCaja, CodApertura, Nothing)
        End Sub
        
        Public Overloads Sub GetCantidadSerialesDespachadosByNumfacturaNCAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.GetCantidadSerialesDespachadosByNumfacturaNCOperationCompleted Is Nothing) Then
                Me.GetCantidadSerialesDespachadosByNumfacturaNCOperationCompleted = AddressOf Me.OnGetCantidadSerialesDespachadosByNumfacturaNCOperationCompleted
            End If
            ' The three values are sent in the same order as in the blocking call.
            Me.InvokeAsync("GetCantidadSerialesDespachadosByNumfacturaNC", New Object() {NumFactura, CodCaja, CodApertura}, Me.GetCantidadSerialesDespachadosByNumfacturaNCOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCantidadSerialesDespachadosByNumfacturaNCOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCantidadSerialesDespachadosByNumfacturaNCCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCantidadSerialesDespachadosByNumfacturaNCCompleted(Me, New GetCantidadSerialesDespachadosByNumfacturaNCCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This takes no filter, so the reply is whatever list the service returns.
        ''' GetMotivosNotaDebitoActivo is the debit-note counterpart with the same signature.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetMotivosNotaCreditoActivo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMotivosNotaCreditoActivo() As System.Data.DataSet
            ' This blocks the calling thread until the reply arrives or the proxy's Timeout
            ' elapses, in which case a WebException is thrown.
            Dim results() As Object = Me.Invoke("GetMotivosNotaCreditoActivo", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' This starts the call without correlation data by passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetMotivosNotaCreditoActivoAsync()
            Me.GetMotivosNotaCreditoActivoAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetMotivosNotaCreditoActivoAsync(ByVal userState As Object)
            If (Me.GetMotivosNotaCreditoActivoOperationCompleted Is Nothing) Then
                Me.GetMotivosNotaCreditoActivoOperationCompleted = AddressOf Me.OnGetMotivosNotaCreditoActivoOperationCompleted
            End If
            ' The empty array must match the parameterless synchronous call.
            Me.InvokeAsync("GetMotivosNotaCreditoActivo", New Object(-1) {}, Me.GetMotivosNotaCreditoActivoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMotivosNotaCreditoActivoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetMotivosNotaCreditoActivoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMotivosNotaCreditoActivoCompleted(Me, New GetMotivosNotaCreditoActivoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This follows the same no-argument pattern as GetMotivosNotaCreditoActivo. The string
        ''' given to Invoke must still equal this method's own name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetMotivosNotaDebitoActivo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMotivosNotaDebitoActivo() As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetMotivosNotaDebitoActivo", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' This forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetMotivosNotaDebitoActivoAsync()
            Me.GetMotivosNotaDebitoActivoAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetMotivosNotaDebitoActivoAsync(ByVal userState As Object)
            If (Me.GetMotivosNotaDebitoActivoOperationCompleted Is Nothing) Then
                Me.GetMotivosNotaDebitoActivoOperationCompleted = AddressOf Me.OnGetMotivosNotaDebitoActivoOperationCompleted
            End If
            ' The empty array must match the parameterless synchronous call.
            Me.InvokeAsync("GetMotivosNotaDebitoActivo", New Object(-1) {}, Me.GetMotivosNotaDebitoActivoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMotivosNotaDebitoActivoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetMotivosNotaDebitoActivoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMotivosNotaDebitoActivoCompleted(Me, New GetMotivosNotaDebitoActivoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is another parameterless DataSet query, so the AutorizationTokenValue header is the
        ''' only caller-controlled part of the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetArticulosNotaDebito", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArticulosNotaDebito() As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetArticulosNotaDebito", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' This starts the call without correlation data by passing Nothing as the userState
        ''' argument.
        ''' </summary>
        Public Overloads Sub GetArticulosNotaDebitoAsync()
            Me.GetArticulosNotaDebitoAsync(Nothing)
        End Sub
        
    End Class

End Namespace
