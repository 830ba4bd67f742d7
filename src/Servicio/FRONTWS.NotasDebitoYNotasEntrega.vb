' Client-side SOAP proxy operations that send debit-note and delivery-note requests to a remote
' web service and return its DataSet or String replies. Operations follow one pattern: a
' synchronous function passes its arguments, in order, to Invoke and casts the first element of
' the returned array. Alongside it, Async overloads lazily store a callback delegate and start the
' call through InvokeAsync, with the shorter overload forwarding Nothing as userState. A private
' completion handler then wraps the InvokeCompletedEventArgs in an operation-specific args object
' and raises the matching event. All synchronous methods shown carry the same SOAP header member
' and the same document/literal wrapped binding. Callback fields and event subscribers are
' per-instance state shared by every call of the same operation.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Servicio
    
    Partial Public Class FRONTWS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Starts GetArticulosNotaDebito without blocking; userState is handed back in the
        ''' completed event's args, so a caller with several outstanding requests can tell which one
        ''' finished.
        ''' </summary>
        Public Overloads Sub GetArticulosNotaDebitoAsync(ByVal userState As Object)
            ' The callback delegate is built on first use only and then reused for every later
            ' call of this operation on the same instance.
            If (Me.GetArticulosNotaDebitoOperationCompleted Is Nothing) Then
                Me.GetArticulosNotaDebitoOperationCompleted = AddressOf Me.OnGetArticulosNotaDebitoOperationCompleted
            End If
            ' New Object(-1) {} is an array with upper bound -1, which means zero elements, so the
            ' request carries no arguments; InvokeAsync returns at once and the reply later
            ' reaches the stored callback.
            Me.InvokeAsync("GetArticulosNotaDebito", New Object(-1) {}, Me.GetArticulosNotaDebitoOperationCompleted, userState)
        End Sub
    
        ''' <summary>
        ''' Receives the InvokeCompletedEventArgs that InvokeAsync passes to its callback and
        ''' republishes it as the typed GetArticulosNotaDebitoCompleted event.
        ''' </summary>
        Private Sub OnGetArticulosNotaDebitoOperationCompleted(ByVal arg As Object)
            ' GetArticulosNotaDebitoCompletedEvent is the backing field Visual Basic generates for
            ' the event; when no handler is attached, the reply is dropped without notice,
            ' including any Error.
            If (Not (Me.GetArticulosNotaDebitoCompletedEvent) Is Nothing) Then
                ' The cast is safe only because this handler is registered solely as the
                ' InvokeAsync callback, which always supplies InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on unchanged, so a failed or
                ' cancelled call reaches handlers as flags on the args rather than as a thrown
                ' exception.
                RaiseEvent GetArticulosNotaDebitoCompleted(Me, New GetArticulosNotaDebitoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
    
        ''' <summary>
        ''' The header attribute makes the proxy write the instance member AutorizationTokenValue
        ''' into the SOAP header of this request. The document attribute fixes the SOAPAction URI,
        ''' and Wrapped style places the parameters inside one element named after the operation, in
        ''' the given namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.frontws.example/GetTablasNotaDebitoByCodigo", RequestNamespace:="http://www.frontws.example/", ResponseNamespace:="http://www.frontws.example/",  _
         Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasNotaDebitoByCodigo(ByVal NDocumento As String, ByVal CodCaja As String) As System.Data.DataSet
            ' Invoke finds this method by the name string and serializes the array by position
            ' against its parameters, NDocumento then CodCaja. It blocks until the reply arrives
            ' and throws on a SOAP fault or transport error instead of returning.
            Dim results() As Object = Me.Invoke("GetTablasNotaDebitoByCodigo", New Object() {NDocumento, CodCaja})
            ' Element 0 of the results array holds the operation's return value; the cast turns a
            ' missing value into Nothing rather than failing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Convenience overload that forwards Nothing as userState; use the longer overload when
        ''' several requests may be pending at once.
        ''' </summary>
        Public Overloads Sub GetTablasNotaDebitoByCodigoAsync(ByVal NDocumento As String, ByVal CodCaja As String)
            Me.GetTablasNotaDebitoByCodigoAsync(NDocumento, CodCaja, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same arguments as the synchronous call plus userState, which travels with the pending
        ''' call and comes back in GetTablasNotaDebitoByCodigoCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub GetTablasNotaDebitoByCodigoAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal userState As Object)
            ' The delegate is created only once, so repeated calls do not allocate a new callback
            ' each time.
            If (Me.GetTablasNotaDebitoByCodigoOperationCompleted Is Nothing) Then
                Me.GetTablasNotaDebitoByCodigoOperationCompleted = AddressOf Me.OnGetTablasNotaDebitoByCodigoOperationCompleted
            End If
            ' The argument array must keep the synchronous signature's order and count, because
            ' values map to parameters by position; swapping NDocumento and CodCaja would send
            ' each value under the other's element name.
            Me.InvokeAsync("GetTablasNotaDebitoByCodigo", New Object() {NDocumento, CodCaja}, Me.GetTablasNotaDebitoByCodigoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Relays the reply as GetTablasNotaDebitoByCodigoCompleted, wrapping the raw Results array
        ''' and the status fields from InvokeCompletedEventArgs.
        ''' </summary>
        Private Sub OnGetTablasNotaDebitoByCodigoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTablasNotaDebitoByCodigoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTablasNotaDebitoByCodigoCompleted(Me, New GetTablasNotaDebitoByCodigoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a whole DataSet plus three Boolean flags in one wrapped request element; only the
        ''' String return value is read back from the reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.frontws.example/CreateNotaDebitoTrans", RequestNamespace:="http://www.frontws.example/", ResponseNamespace:="http://www.frontws.example/",  _
         Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateNotaDebitoTrans(ByVal DatosNotaDebito As System.Data.DataSet, ByVal ContabilizarFecha As Boolean, ByVal Manual As Boolean, ByVal FormaLibre As Boolean) As String
            ' The four values are boxed into the Object array in declaration order, with
            ' ContabilizarFecha second; Booleans serialize as xsd:boolean true or false.
            Dim results() As Object = Me.Invoke("CreateNotaDebitoTrans", New Object() {DatosNotaDebito, ContabilizarFecha, Manual, FormaLibre})
            ' The String return value is cast directly; if the reply lacks it, the result is
            ' Nothing, not an empty string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards all four arguments unchanged and Nothing as userState.
        ''' </summary>
        Public Overloads Sub CreateNotaDebitoTransAsync(ByVal DatosNotaDebito As System.Data.DataSet, ByVal ContabilizarFecha As Boolean, ByVal Manual As Boolean, ByVal FormaLibre As Boolean)
            Me.CreateNotaDebitoTransAsync(DatosNotaDebito, ContabilizarFecha, Manual, FormaLibre, Nothing)
        End Sub
        
        ''' <summary>
        ''' The userState given here is returned in CreateNotaDebitoTransCompletedEventArgs, which
        ''' is how a handler can match a reply to the DataSet it sent.
        ''' </summary>
        Public Overloads Sub CreateNotaDebitoTransAsync(ByVal DatosNotaDebito As System.Data.DataSet, ByVal ContabilizarFecha As Boolean, ByVal Manual As Boolean, ByVal FormaLibre As Boolean, ByVal userState As Object)
            If (Me.CreateNotaDebitoTransOperationCompleted Is Nothing) Then
                Me.CreateNotaDebitoTransOperationCompleted = AddressOf Me.OnCreateNotaDebitoTransOperationCompleted
            End If
            ' This uses the same operation name and argument order as the synchronous
            ' CreateNotaDebitoTrans, because InvokeAsync resolves the SOAP binding from that
            ' method's attributes.
            Me.InvokeAsync("CreateNotaDebitoTrans", New Object() {DatosNotaDebito, ContabilizarFecha, Manual, FormaLibre}, Me.CreateNotaDebitoTransOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises CreateNotaDebitoTransCompleted only when at least one handler is attached; the
        ''' String reply stays inside Results in the wrapped args.
        ''' </summary>
        Private Sub OnCreateNotaDebitoTransOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateNotaDebitoTransCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateNotaDebitoTransCompleted(Me, New CreateNotaDebitoTransCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a single invoice number and returns a DataSet, so the wrapped request element
        ''' holds just NFactura.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.frontws.example/GetFacturasNotaDebitoByFactura", RequestNamespace:="http://www.frontws.example/", ResponseNamespace:="http://www.frontws.example/",  _
         Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFacturasNotaDebitoByFactura(ByVal NFactura As String) As System.Data.DataSet
            ' A one-element array: NFactura is the only parameter serialized.
            Dim results() As Object = Me.Invoke("GetFacturasNotaDebitoByFactura", New Object() {NFactura})
            ' A reply without a DataSet yields Nothing here, so callers should check before
            ' reading tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Short form that passes Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetFacturasNotaDebitoByFacturaAsync(ByVal NFactura As String)
            Me.GetFacturasNotaDebitoByFacturaAsync(NFactura, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState identifies this request in the completed event; the invoice number itself is
        ''' not echoed back by the proxy.
        ''' </summary>
        Public Overloads Sub GetFacturasNotaDebitoByFacturaAsync(ByVal NFactura As String, ByVal userState As Object)
            If (Me.GetFacturasNotaDebitoByFacturaOperationCompleted Is Nothing) Then
                Me.GetFacturasNotaDebitoByFacturaOperationCompleted = AddressOf Me.OnGetFacturasNotaDebitoByFacturaOperationCompleted
            End If
            ' Starts the call and returns immediately; the DataSet arrives later through
            ' OnGetFacturasNotaDebitoByFacturaOperationCompleted.
            Me.InvokeAsync("GetFacturasNotaDebitoByFactura", New Object() {NFactura}, Me.GetFacturasNotaDebitoByFacturaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the completed invocation into GetFacturasNotaDebitoByFacturaCompletedEventArgs and
        ''' raises the event, provided a subscriber exists.
        ''' </summary>
        Private Sub OnGetFacturasNotaDebitoByFacturaOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFacturasNotaDebitoByFacturaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFacturasNotaDebitoByFacturaCompleted(Me, New GetFacturasNotaDebitoByFacturaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Three string keys identify the record, and each travels as its own child element of the
        ''' wrapped request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.frontws.example/GetTablasFacturasByCodigoNotaDebito", RequestNamespace:="http://www.frontws.example/", ResponseNamespace:="http://www.frontws.example/",  _
         Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasFacturasByCodigoNotaDebito(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' Order is NDocumento, CodCaja, CodApertura. CodCaja is second here but first in
            ' GetNotaDeEntregaPorFacturar, so copying argument lists between operations must
            ' respect each signature.
            Dim results() As Object = Me.Invoke("GetTablasFacturasByCodigoNotaDebito", New Object() {NDocumento, CodCaja, CodApertura})
            ' The first result element is cast to DataSet, and a missing element yields Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Adds Nothing as userState and delegates to the full overload.
        ''' </summary>
        Public Overloads Sub GetTablasFacturasByCodigoNotaDebitoAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetTablasFacturasByCodigoNotaDebitoAsync(NDocumento, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' All three keys plus userState are captured for the pending call; the reply is delivered
        ''' through the stored callback.
        ''' </summary>
        Public Overloads Sub GetTablasFacturasByCodigoNotaDebitoAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.GetTablasFacturasByCodigoNotaDebitoOperationCompleted Is Nothing) Then
                Me.GetTablasFacturasByCodigoNotaDebitoOperationCompleted = AddressOf Me.OnGetTablasFacturasByCodigoNotaDebitoOperationCompleted
            End If
            ' The name string must match the synchronous method exactly, since InvokeAsync takes
            ' the SOAP action and namespaces from that method's attributes.
            Me.InvokeAsync("GetTablasFacturasByCodigoNotaDebito", New Object() {NDocumento, CodCaja, CodApertura}, Me.GetTablasFacturasByCodigoNotaDebitoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Republishes the result as GetTablasFacturasByCodigoNotaDebitoCompleted; without a
        ''' subscriber the DataSet and any error are discarded.
        ''' </summary>
        Private Sub OnGetTablasFacturasByCodigoNotaDebitoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTablasFacturasByCodigoNotaDebitoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTablasFacturasByCodigoNotaDebitoCompleted(Me, New GetTablasFacturasByCodigoNotaDebitoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a String rather than a number, so any numeric parsing or incrementing of the
        ''' control number is left to the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.frontws.example/GetNextNroControlNotaDebito", RequestNamespace:="http://www.frontws.example/", ResponseNamespace:="http://www.frontws.example/",  _
         Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNextNroControlNotaDebito(ByVal CodCaja As String) As String
            ' CodCaja is the only argument; the proxy sends it as given, with no trimming or
            ' validation.
            Dim results() As Object = Me.Invoke("GetNextNroControlNotaDebito", New Object() {CodCaja})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState to the full overload.
        ''' </summary>
        Public Overloads Sub GetNextNroControlNotaDebitoAsync(ByVal CodCaja As String)
            Me.GetNextNroControlNotaDebitoAsync(CodCaja, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes back with GetNextNroControlNotaDebitoCompletedEventArgs; with several
        ''' cash registers queried at once, a distinct state per CodCaja tells the replies apart.
        ''' </summary>
        Public Overloads Sub GetNextNroControlNotaDebitoAsync(ByVal CodCaja As String, ByVal userState As Object)
            If (Me.GetNextNroControlNotaDebitoOperationCompleted Is Nothing) Then
                Me.GetNextNroControlNotaDebitoOperationCompleted = AddressOf Me.OnGetNextNroControlNotaDebitoOperationCompleted
            End If
            ' Non-blocking start; the returned control number is available only inside the
            ' completed event.
            Me.InvokeAsync("GetNextNroControlNotaDebito", New Object() {CodCaja}, Me.GetNextNroControlNotaDebitoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Relays the String reply wrapped in the operation's event args, when a subscriber is
        ''' attached.
        ''' </summary>
        Private Sub OnGetNextNroControlNotaDebitoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetNextNroControlNotaDebitoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNextNroControlNotaDebitoCompleted(Me, New GetNextNroControlNotaDebitoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Both arguments are strings; NumActualNroControl is sent exactly as supplied, so any
        ''' formatting such as leading zeros must already be applied by the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.frontws.example/UpdateCorrelativoCajaNroControlNotaDebito", RequestNamespace:="http://www.frontws.example/", ResponseNamespace:="http://www.frontws.example/",  _
         Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateCorrelativoCajaNroControlNotaDebito(ByVal CodCaja As String, ByVal NumActualNroControl As String) As String
            ' Two-element array in signature order: CodCaja, then NumActualNroControl.
            Dim results() As Object = Me.Invoke("UpdateCorrelativoCajaNroControlNotaDebito", New Object() {CodCaja, NumActualNroControl})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards both values with Nothing as userState.
        ''' </summary>
        Public Overloads Sub UpdateCorrelativoCajaNroControlNotaDebitoAsync(ByVal CodCaja As String, ByVal NumActualNroControl As String)
            Me.UpdateCorrelativoCajaNroControlNotaDebitoAsync(CodCaja, NumActualNroControl, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the control-number update; its outcome is reported only through
        ''' UpdateCorrelativoCajaNroControlNotaDebitoCompleted.
        ''' </summary>
        Public Overloads Sub UpdateCorrelativoCajaNroControlNotaDebitoAsync(ByVal CodCaja As String, ByVal NumActualNroControl As String, ByVal userState As Object)
            If (Me.UpdateCorrelativoCajaNroControlNotaDebitoOperationCompleted Is Nothing) Then
                Me.UpdateCorrelativoCajaNroControlNotaDebitoOperationCompleted = AddressOf Me.OnUpdateCorrelativoCajaNroControlNotaDebitoOperationCompleted
            End If
            Me.InvokeAsync("UpdateCorrelativoCajaNroControlNotaDebito", New Object() {CodCaja, NumActualNroControl}, Me.UpdateCorrelativoCajaNroControlNotaDebitoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' No subscriber means the String result of the update is never seen.
        ''' </summary>
        Private Sub OnUpdateCorrelativoCajaNroControlNotaDebitoOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateCorrelativoCajaNroControlNotaDebitoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateCorrelativoCajaNroControlNotaDebitoCompleted(Me, New UpdateCorrelativoCajaNroControlNotaDebitoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes two separate counters, NumActualNotaDebitoPOS and NumActualNotaDebitoFiscal, plus
        ''' Manual. Both counters are String, so swapping them would not be caught at compile time.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.frontws.example/UpdateCorrelativoCajaNotaDebito", RequestNamespace:="http://www.frontws.example/", ResponseNamespace:="http://www.frontws.example/",  _
         Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateCorrelativoCajaNotaDebito(ByVal CodCaja As String, ByVal NumActualNotaDebitoPOS As String, ByVal NumActualNotaDebitoFiscal As String, ByVal Manual As Boolean) As String
            ' Four values in signature order; Manual is boxed as a Boolean and serialized last.
            Dim results() As Object = Me.Invoke("UpdateCorrelativoCajaNotaDebito", New Object() {CodCaja, NumActualNotaDebitoPOS, NumActualNotaDebitoFiscal, Manual})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Short overload that supplies Nothing for userState.
        ''' </summary>
        Public Overloads Sub UpdateCorrelativoCajaNotaDebitoAsync(ByVal CodCaja As String, ByVal NumActualNotaDebitoPOS As String, ByVal NumActualNotaDebitoFiscal As String, ByVal Manual As Boolean)
            Me.UpdateCorrelativoCajaNotaDebitoAsync(CodCaja, NumActualNotaDebitoPOS, NumActualNotaDebitoFiscal, Manual, Nothing)
        End Sub
        
        ''' <summary>
        ''' Full async overload; the four values are placed in the array in the same order as the
        ''' synchronous version.
        ''' </summary>
        Public Overloads Sub UpdateCorrelativoCajaNotaDebitoAsync(ByVal CodCaja As String, ByVal NumActualNotaDebitoPOS As String, ByVal NumActualNotaDebitoFiscal As String, ByVal Manual As Boolean, ByVal userState As Object)
            If (Me.UpdateCorrelativoCajaNotaDebitoOperationCompleted Is Nothing) Then
                Me.UpdateCorrelativoCajaNotaDebitoOperationCompleted = AddressOf Me.OnUpdateCorrelativoCajaNotaDebitoOperationCompleted
            End If
            Me.InvokeAsync("UpdateCorrelativoCajaNotaDebito", New Object() {CodCaja, NumActualNotaDebitoPOS, NumActualNotaDebitoFiscal, Manual}, Me.UpdateCorrelativoCajaNotaDebitoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the completed invocation into UpdateCorrelativoCajaNotaDebitoCompletedEventArgs
        ''' and raises the event when a handler is present.
        ''' </summary>
        Private Sub OnUpdateCorrelativoCajaNotaDebitoOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateCorrelativoCajaNotaDebitoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateCorrelativoCajaNotaDebitoCompleted(Me, New UpdateCorrelativoCajaNotaDebitoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Monto and MontoUSD are Decimal and serialize as xsd:decimal, so an amount such as
        ''' 1234.50 is sent as that exact decimal value, not a binary floating approximation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.frontws.example/UpdateFacturaCreditoMontoPendienteNotaDebito", RequestNamespace:="http://www.frontws.example/", ResponseNamespace:="http://www.frontws.example/",  _
         Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateFacturaCreditoMontoPendienteNotaDebito(ByVal NumFactura As String, ByVal CodApertura As String, ByVal Caja As String, ByVal RefFactCredito As String, ByVal Monto As Decimal, ByVal MontoUSD As Decimal) As String
            ' Six values in signature order: the four strings NumFactura, CodApertura, Caja and
            ' RefFactCredito, then Monto and MontoUSD.
            Dim results() As Object = Me.Invoke("UpdateFacturaCreditoMontoPendienteNotaDebito", New Object() {NumFactura, CodApertura, Caja, RefFactCredito, Monto, MontoUSD})
            ' The String reply is returned as is; the proxy does not interpret it as success or
            ' failure.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards all six values with Nothing as userState.
        ''' </summary>
        Public Overloads Sub UpdateFacturaCreditoMontoPendienteNotaDebitoAsync(ByVal NumFactura As String, ByVal CodApertura As String, ByVal Caja As String, ByVal RefFactCredito As String, ByVal Monto As Decimal, ByVal MontoUSD As Decimal)
            Me.UpdateFacturaCreditoMontoPendienteNotaDebitoAsync(NumFactura, CodApertura, Caja, RefFactCredito, Monto, MontoUSD, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState lets a handler relate the reply to the invoice whose pending amount was
        ''' changed, since the reply carries only a String.
        ''' </summary>
        Public Overloads Sub UpdateFacturaCreditoMontoPendienteNotaDebitoAsync(ByVal NumFactura As String, ByVal CodApertura As String, ByVal Caja As String, ByVal RefFactCredito As String, ByVal Monto As Decimal, ByVal MontoUSD As Decimal, ByVal userState As Object)
            If (Me.UpdateFacturaCreditoMontoPendienteNotaDebitoOperationCompleted Is Nothing) Then
                Me.UpdateFacturaCreditoMontoPendienteNotaDebitoOperationCompleted = AddressOf Me.OnUpdateFacturaCreditoMontoPendienteNotaDebitoOperationCompleted
            End If
            Me.InvokeAsync("UpdateFacturaCreditoMontoPendienteNotaDebito", New Object() {NumFactura, CodApertura, Caja, RefFactCredito, Monto, MontoUSD}, Me.UpdateFacturaCreditoMontoPendienteNotaDebitoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises UpdateFacturaCreditoMontoPendienteNotaDebitoCompleted with the copied results and
        ''' status, only if subscribed.
        ''' </summary>
        Private Sub OnUpdateFacturaCreditoMontoPendienteNotaDebitoOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateFacturaCreditoMontoPendienteNotaDebitoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateFacturaCreditoMontoPendienteNotaDebitoCompleted(Me, New UpdateFacturaCreditoMontoPendienteNotaDebitoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same three-key shape as GetTablasFacturasByCodigoNotaDebito, but bound to a different
        ''' SOAP action, so the two cannot be swapped by name alone.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.frontws.example/GetTablasNotaDeEntregaByCodigo", RequestNamespace:="http://www.frontws.example/", ResponseNamespace:="http://www.frontws.example/",  _
         Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasNotaDeEntregaByCodigo(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' NDocumento, CodCaja, CodApertura are sent positionally; the reply's first element is
            ' the DataSet.
            Dim results() As Object = Me.Invoke("GetTablasNotaDeEntregaByCodigo", New Object() {NDocumento, CodCaja, CodApertura})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Supplies Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetTablasNotaDeEntregaByCodigoAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetTablasNotaDeEntregaByCodigoAsync(NDocumento, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the lookup without blocking; the DataSet is delivered later in the completed
        ''' event.
        ''' </summary>
        Public Overloads Sub GetTablasNotaDeEntregaByCodigoAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.GetTablasNotaDeEntregaByCodigoOperationCompleted Is Nothing) Then
                Me.GetTablasNotaDeEntregaByCodigoOperationCompleted = AddressOf Me.OnGetTablasNotaDeEntregaByCodigoOperationCompleted
            End If
            Me.InvokeAsync("GetTablasNotaDeEntregaByCodigo", New Object() {NDocumento, CodCaja, CodApertura}, Me.GetTablasNotaDeEntregaByCodigoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Relays to GetTablasNotaDeEntregaByCodigoCompleted when at least one handler is attached.
        ''' </summary>
        Private Sub OnGetTablasNotaDeEntregaByCodigoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTablasNotaDeEntregaByCodigoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTablasNotaDeEntregaByCodigoCompleted(Me, New GetTablasNotaDeEntregaByCodigoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a DataSet and a DataTable together with three flags. Both data objects are
        ''' serialized into the wrapped request, so large tables enlarge the request accordingly.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.frontws.example/CreateUpdateNotaDeEntregaTrans", RequestNamespace:="http://www.frontws.example/", ResponseNamespace:="http://www.frontws.example/",  _
         Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateUpdateNotaDeEntregaTrans(ByVal DatosNotaEntrega As System.Data.DataSet, ByVal Manual As Boolean, ByVal FormaLibre As Boolean, ByVal DespacharSeriales As Boolean, ByVal DatosDocRecuperado As System.Data.DataTable, ByVal ContabilizarFecha As Boolean) As String
            ' Here ContabilizarFecha is last, whereas in CreateNotaDebitoTrans it is second.
            ' Copying that array order would send each Boolean under the wrong parameter name
            ' without any compile error, since all three are Boolean.
            Dim results() As Object = Me.Invoke("CreateUpdateNotaDeEntregaTrans", New Object() {DatosNotaEntrega, Manual, FormaLibre, DespacharSeriales, DatosDocRecuperado, ContabilizarFecha})
            ' The String reply is cast directly; a missing value gives Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards the six arguments with Nothing as userState.
        ''' </summary>
        Public Overloads Sub CreateUpdateNotaDeEntregaTransAsync(ByVal DatosNotaEntrega As System.Data.DataSet, ByVal Manual As Boolean, ByVal FormaLibre As Boolean, ByVal DespacharSeriales As Boolean, ByVal DatosDocRecuperado As System.Data.DataTable, ByVal ContabilizarFecha As Boolean)
            Me.CreateUpdateNotaDeEntregaTransAsync(DatosNotaEntrega, Manual, FormaLibre, DespacharSeriales, DatosDocRecuperado, ContabilizarFecha, Nothing)
        End Sub
        
        ''' <summary>
        ''' The full async overload keeps the same six-value order as the synchronous call, with
        ''' userState appended outside the array.
        ''' </summary>
        Public Overloads Sub CreateUpdateNotaDeEntregaTransAsync(ByVal DatosNotaEntrega As System.Data.DataSet, ByVal Manual As Boolean, ByVal FormaLibre As Boolean, ByVal DespacharSeriales As Boolean, ByVal DatosDocRecuperado As System.Data.DataTable, ByVal ContabilizarFecha As Boolean, ByVal userState As Object)
            If (Me.CreateUpdateNotaDeEntregaTransOperationCompleted Is Nothing) Then
                Me.CreateUpdateNotaDeEntregaTransOperationCompleted = AddressOf Me.OnCreateUpdateNotaDeEntregaTransOperationCompleted
            End If
            ' Only the six operation values go in the array; userState is passed separately and
            ' never sent to the service.
            Me.InvokeAsync("CreateUpdateNotaDeEntregaTrans", New Object() {DatosNotaEntrega, Manual, FormaLibre, DespacharSeriales, DatosDocRecuperado, ContabilizarFecha}, Me.CreateUpdateNotaDeEntregaTransOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises CreateUpdateNotaDeEntregaTransCompleted with the copied Results, Error, Cancelled
        ''' and UserState when subscribed.
        ''' </summary>
        Private Sub OnCreateUpdateNotaDeEntregaTransOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateUpdateNotaDeEntregaTransCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateUpdateNotaDeEntregaTransCompleted(Me, New CreateUpdateNotaDeEntregaTransCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a POS counter, a delivery-note number and the Manual flag; all counters are
        ''' strings, so the proxy does no numeric checks.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.frontws.example/UpdateCorrelativoCajaNotaEntrega", RequestNamespace:="http://www.frontws.example/", ResponseNamespace:="http://www.frontws.example/",  _
         Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateCorrelativoCajaNotaEntrega(ByVal CodCaja As String, ByVal NumActualNotaEntregaPOS As String, ByVal NumNotaEntrega As String, ByVal Manual As Boolean) As String
            ' Four values in signature order, with Manual as the boxed Boolean at the end.
            Dim results() As Object = Me.Invoke("UpdateCorrelativoCajaNotaEntrega", New Object() {CodCaja, NumActualNotaEntregaPOS, NumNotaEntrega, Manual})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Short overload passing Nothing for userState.
        ''' </summary>
        Public Overloads Sub UpdateCorrelativoCajaNotaEntregaAsync(ByVal CodCaja As String, ByVal NumActualNotaEntregaPOS As String, ByVal NumNotaEntrega As String, ByVal Manual As Boolean)
            Me.UpdateCorrelativoCajaNotaEntregaAsync(CodCaja, NumActualNotaEntregaPOS, NumNotaEntrega, Manual, Nothing)
        End Sub
        
        ''' <summary>
        ''' The async update reports its String result only through
        ''' UpdateCorrelativoCajaNotaEntregaCompleted.
        ''' </summary>
        Public Overloads Sub UpdateCorrelativoCajaNotaEntregaAsync(ByVal CodCaja As String, ByVal NumActualNotaEntregaPOS As String, ByVal NumNotaEntrega As String, ByVal Manual As Boolean, ByVal userState As Object)
            If (Me.UpdateCorrelativoCajaNotaEntregaOperationCompleted Is Nothing) Then
                Me.UpdateCorrelativoCajaNotaEntregaOperationCompleted = AddressOf Me.OnUpdateCorrelativoCajaNotaEntregaOperationCompleted
            End If
            Me.InvokeAsync("UpdateCorrelativoCajaNotaEntrega", New Object() {CodCaja, NumActualNotaEntregaPOS, NumNotaEntrega, Manual}, Me.UpdateCorrelativoCajaNotaEntregaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the completed invocation and raises the event if any handler is attached;
        ''' otherwise the result is ignored.
        ''' </summary>
        Private Sub OnUpdateCorrelativoCajaNotaEntregaOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateCorrelativoCajaNotaEntregaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateCorrelativoCajaNotaEntregaCompleted(Me, New UpdateCorrelativoCajaNotaEntregaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the cash register and opening codes and returns a DataSet from the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.frontws.example/GetNotaDeEntregaPorFacturar", RequestNamespace:="http://www.frontws.example/", ResponseNamespace:="http://www.frontws.example/",  _
         Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNotaDeEntregaPorFacturar(ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' CodCaja comes first and CodApertura second, matching this signature.
            Dim results() As Object = Me.Invoke("GetNotaDeEntregaPorFacturar", New Object() {CodCaja, CodApertura})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Delegates with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetNotaDeEntregaPorFacturarAsync(ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetNotaDeEntregaPorFacturarAsync(CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' The full async overload captures both codes and userState for the pending call.
        ''' </summary>
        Public Overloads Sub GetNotaDeEntregaPorFacturarAsync(ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            ' The same lazy, one-time creation of the callback delegate as in the other
            ' operations.
            If (Me.GetNotaDeEntregaPorFacturarOperationCompleted Is Nothing) Then
                Me.GetNotaDeEntregaPorFacturarOperationCompleted = AddressOf Me.OnGetNotaDeEntregaPorFacturarOperationCompleted
            End If
            ' Returns immediately; the DataSet is handed to the callback stored in
            ' GetNotaDeEntregaPorFacturarOperationCompleted when the reply arrives.
            Me.InvokeAsync("GetNotaDeEntregaPorFacturar", New Object() {CodCaja, CodApertura}, Me.GetNotaDeEntregaPorFacturarOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
