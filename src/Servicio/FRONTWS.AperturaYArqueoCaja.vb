' Calls remote SOAP operations that record and check cash-register openings and that fetch
' cash-count data as strings or DataSets. Every request is sent as a wrapped document/literal
' message and carries the AutorizationTokenValue member as a SOAP header. A blocking function
' packs its arguments into an object array in declared order, passes that array and the operation
' name to the inherited Invoke, and casts the first result. The asynchronous overloads store a
' callback delegate in a per-operation field on first use and call InvokeAsync, which returns at
' once. When the call ends, a private completion handler unwraps the InvokeCompletedEventArgs and
' raises the matching Completed event, but only if a handler is attached.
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
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.posfront.example/CreateUpdateAperturaCaja", RequestNamespace:="http://www.posfront.example/", ResponseNamespace:="http://www.posfront.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateUpdateAperturaCaja(ByVal CodApertura As String, ByVal CodCaja As String, ByVal NomCaja As String, ByVal MontoApertura As Decimal, ByVal CodigoVendedorSAP As String, ByVal NombreVendedorSAP As String, ByVal CodigoVendedorPOS As String, ByVal NombreVendedorPOS As String, ByVal Usuario As String, ByVal Orden As Integer, ByVal NroTurno As Integer) As String
            ' Invoke uses this name string to find the proxy method and read its SOAP attributes,
            ' so the string must stay equal to the function name. The eleven values are serialized
            ' by position and named after the parameters: index 0 is CodApertura, index 3 is
            ' MontoApertura as a decimal, and index 10 is NroTurno. Reordering the array without
            ' reordering the parameters would put values into the wrong elements. The call blocks
            ' until the reply arrives, and a SOAP fault or transport failure surfaces as an
            ' exception here.
            Dim results() As Object = Me.Invoke("CreateUpdateAperturaCaja", New Object() {CodApertura, CodCaja, NomCaja, MontoApertura, CodigoVendedorSAP, NombreVendedorSAP, CodigoVendedorPOS, NombreVendedorPOS, Usuario, Orden, NroTurno})
            ' In the wrapped style the return value is element 0 of the results array, and no out
            ' parameters follow it. If the reply carries a nil return element, the cast yields
            ' Nothing instead of an empty string.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CreateUpdateAperturaCajaAsync(ByVal CodApertura As String, ByVal CodCaja As String, ByVal NomCaja As String, ByVal MontoApertura As Decimal, ByVal CodigoVendedorSAP As String, ByVal NombreVendedorSAP As String, ByVal CodigoVendedorPOS As String, ByVal NombreVendedorPOS As String, ByVal Usuario As String, ByVal Orden As Integer, ByVal NroTurno As Integer)
            ' Forwards Nothing as the state. Completion events started through this overload
            ' therefore carry no state that tells one call from another.
            Me.CreateUpdateAperturaCajaAsync(CodApertura, CodCaja, NomCaja, MontoApertura, CodigoVendedorSAP, NombreVendedorSAP, CodigoVendedorPOS, NombreVendedorPOS, Usuario, Orden, NroTurno, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CreateUpdateAperturaCajaAsync(ByVal CodApertura As String, ByVal CodCaja As String, ByVal NomCaja As String, ByVal MontoApertura As Decimal, ByVal CodigoVendedorSAP As String, ByVal NombreVendedorSAP As String, ByVal CodigoVendedorPOS As String, ByVal NombreVendedorPOS As String, ByVal Usuario As String, ByVal Orden As Integer, ByVal NroTurno As Integer, ByVal userState As Object)
            ' The callback delegate is created only on the first asynchronous call and is reused
            ' afterwards. The check ensures that InvokeAsync never receives an unset callback.
            If (Me.CreateUpdateAperturaCajaOperationCompleted Is Nothing) Then
                ' AddressOf binds the handler to this proxy instance, so completions are routed
                ' back to the same object's events.
                Me.CreateUpdateAperturaCajaOperationCompleted = AddressOf Me.OnCreateUpdateAperturaCajaOperationCompleted
            End If
            ' Sends the same eleven values in the same order as the blocking call. Failures are
            ' not thrown from here; they arrive later in the Error of the completion argument, and
            ' userState travels through unchanged.
            Me.InvokeAsync("CreateUpdateAperturaCaja", New Object() {CodApertura, CodCaja, NomCaja, MontoApertura, CodigoVendedorSAP, NombreVendedorSAP, CodigoVendedorPOS, NombreVendedorPOS, Usuario, Orden, NroTurno}, Me.CreateUpdateAperturaCajaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The parameter is typed Object because the stored delegate has the SendOrPostCallback
        ''' shape. InvokeAsync posts the completion through the synchronization context captured
        ''' when the call started, so in a UI application this runs on the thread that issued the
        ''' call.
        ''' </summary>
        Private Sub OnCreateUpdateAperturaCajaOperationCompleted(ByVal arg As Object)
            ' CreateUpdateAperturaCajaCompletedEvent is the hidden delegate field Visual Basic
            ' generates for the event. When it is Nothing, no listener exists and the outcome,
            ' including any error, is dropped without building event arguments.
            If (Not (Me.CreateUpdateAperturaCajaCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands the callback an InvokeCompletedEventArgs, so this cast
                ' recovers the results array, error, cancellation flag and user state.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The sender is this proxy. The four values are passed to the operation-specific
                ' event arguments in the order their constructor takes them.
                RaiseEvent CreateUpdateAperturaCajaCompleted(Me, New CreateUpdateAperturaCajaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.posfront.example/CreateUpdateAperturaCajaUser", RequestNamespace:="http://www.posfront.example/", ResponseNamespace:="http://www.posfront.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateUpdateAperturaCajaUser(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NombreVendedorPOS As String, ByVal NroTurno As Integer) As String
            ' Sends four values: CodApertura at index 0, the POS seller code and name at indices 1
            ' and 2, and NroTurno as an Integer at index 3. This is a subset of the fields sent by
            ' CreateUpdateAperturaCaja, under its own operation name and SOAP action.
            Dim results() As Object = Me.Invoke("CreateUpdateAperturaCajaUser", New Object() {CodApertura, CodigoVendedorPOS, NombreVendedorPOS, NroTurno})
            ' The single return value comes back as a string from slot 0, and a nil element
            ' becomes Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CreateUpdateAperturaCajaUserAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NombreVendedorPOS As String, ByVal NroTurno As Integer)
            ' Delegates with a Nothing state, so listeners cannot match this completion by state.
            Me.CreateUpdateAperturaCajaUserAsync(CodApertura, CodigoVendedorPOS, NombreVendedorPOS, NroTurno, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CreateUpdateAperturaCajaUserAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NombreVendedorPOS As String, ByVal NroTurno As Integer, ByVal userState As Object)
            ' Lazily fills the user-update callback field, as the other operations do with their
            ' own fields. Sharing one field between operations would raise the wrong event.
            If (Me.CreateUpdateAperturaCajaUserOperationCompleted Is Nothing) Then
                Me.CreateUpdateAperturaCajaUserOperationCompleted = AddressOf Me.OnCreateUpdateAperturaCajaUserOperationCompleted
            End If
            ' Uses the same four-element order as the blocking call, so both paths send identical
            ' messages.
            Me.InvokeAsync("CreateUpdateAperturaCajaUser", New Object() {CodApertura, CodigoVendedorPOS, NombreVendedorPOS, NroTurno}, Me.CreateUpdateAperturaCajaUserOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateUpdateAperturaCajaUserOperationCompleted(ByVal arg As Object)
            ' Skips the event-args allocation when nobody subscribed to
            ' CreateUpdateAperturaCajaUserCompleted.
            If (Not (Me.CreateUpdateAperturaCajaUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises CreateUpdateAperturaCajaUserCompleted on this proxy with the unwrapped
                ' outcome of the call.
                RaiseEvent CreateUpdateAperturaCajaUserCompleted(Me, New CreateUpdateAperturaCajaUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.posfront.example/AperturaCaja_VerifyUserAllocate", RequestNamespace:="http://www.posfront.example/", ResponseNamespace:="http://www.posfront.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AperturaCaja_VerifyUserAllocate(ByVal CodigoVendedorPOS As String, ByVal Cerrado As Boolean) As System.Data.DataSet
            ' Two values are sent: the POS seller code at index 0 and the Boolean Cerrado at index
            ' 1, which is serialized as true or false. For example, passing "V01" and False
            ' produces a request whose wrapper holds those two elements in that order.
            Dim results() As Object = Me.Invoke("AperturaCaja_VerifyUserAllocate", New Object() {CodigoVendedorPOS, Cerrado})
            ' The XML serializer rebuilds a DataSet from the reply, and the cast retypes element
            ' 0. A nil reply element gives Nothing, so callers that read its tables directly would
            ' fail on that case.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AperturaCaja_VerifyUserAllocateAsync(ByVal CodigoVendedorPOS As String, ByVal Cerrado As Boolean)
            ' Passes Nothing as the state to the full overload.
            Me.AperturaCaja_VerifyUserAllocateAsync(CodigoVendedorPOS, Cerrado, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AperturaCaja_VerifyUserAllocateAsync(ByVal CodigoVendedorPOS As String, ByVal Cerrado As Boolean, ByVal userState As Object)
            ' Creates the completion delegate for this operation only once per proxy instance.
            If (Me.AperturaCaja_VerifyUserAllocateOperationCompleted Is Nothing) Then
                Me.AperturaCaja_VerifyUserAllocateOperationCompleted = AddressOf Me.OnAperturaCaja_VerifyUserAllocateOperationCompleted
            End If
            ' Returns immediately; the DataSet reaches listeners later through the completion
            ' event's results.
            Me.InvokeAsync("AperturaCaja_VerifyUserAllocate", New Object() {CodigoVendedorPOS, Cerrado}, Me.AperturaCaja_VerifyUserAllocateOperationCompleted, userState)
        End Sub
        
        Private Sub OnAperturaCaja_VerifyUserAllocateOperationCompleted(ByVal arg As Object)
            ' Without a subscriber to AperturaCaja_VerifyUserAllocateCompleted, the returned
            ' DataSet is discarded.
            If (Not (Me.AperturaCaja_VerifyUserAllocateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the event with the raw results array, error, cancellation flag and state.
                RaiseEvent AperturaCaja_VerifyUserAllocateCompleted(Me, New AperturaCaja_VerifyUserAllocateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.posfront.example/GetApertura_VerifyCajaAbierta", RequestNamespace:="http://www.posfront.example/", ResponseNamespace:="http://www.posfront.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetApertura_VerifyCajaAbierta(ByVal CodCaja As String) As String
            ' A one-element array carrying only CodCaja. Unlike most operations here, this one is
            ' keyed by register code rather than by opening code.
            Dim results() As Object = Me.Invoke("GetApertura_VerifyCajaAbierta", New Object() {CodCaja})
            ' Element 0 is the string reply, or Nothing for a nil element.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetApertura_VerifyCajaAbiertaAsync(ByVal CodCaja As String)
            ' Forwards to the state-taking overload with Nothing.
            Me.GetApertura_VerifyCajaAbiertaAsync(CodCaja, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetApertura_VerifyCajaAbiertaAsync(ByVal CodCaja As String, ByVal userState As Object)
            ' Lazily stores the callback that belongs to this operation.
            If (Me.GetApertura_VerifyCajaAbiertaOperationCompleted Is Nothing) Then
                Me.GetApertura_VerifyCajaAbiertaOperationCompleted = AddressOf Me.OnGetApertura_VerifyCajaAbiertaOperationCompleted
            End If
            ' Sends the single CodCaja value asynchronously; userState is returned unchanged in
            ' the completion arguments.
            Me.InvokeAsync("GetApertura_VerifyCajaAbierta", New Object() {CodCaja}, Me.GetApertura_VerifyCajaAbiertaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetApertura_VerifyCajaAbiertaOperationCompleted(ByVal arg As Object)
            ' Checks the generated GetApertura_VerifyCajaAbiertaCompletedEvent field so that
            ' nothing is built when there are no listeners.
            If (Not (Me.GetApertura_VerifyCajaAbiertaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the outcome to GetApertura_VerifyCajaAbiertaCompleted subscribers.
                RaiseEvent GetApertura_VerifyCajaAbiertaCompleted(Me, New GetApertura_VerifyCajaAbiertaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.posfront.example/GetArqueoCaja_VerifyCajaArqueoAbierto_Datos", RequestNamespace:="http://www.posfront.example/", ResponseNamespace:="http://www.posfront.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArqueoCaja_VerifyCajaArqueoAbierto_Datos(ByVal CodApertura As String) As System.Data.DataSet
            ' Takes the same single CodApertura input as GetArqueoCaja_VerifyCajaArqueoAbierto but
            ' calls a separately named operation with its own SOAP action. This version returns a
            ' DataSet instead of a string.
            Dim results() As Object = Me.Invoke("GetArqueoCaja_VerifyCajaArqueoAbierto_Datos", New Object() {CodApertura})
            ' Casts slot 0 to DataSet, giving Nothing when the reply element is nil.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetArqueoCaja_VerifyCajaArqueoAbierto_DatosAsync(ByVal CodApertura As String)
            ' Starts the call with Nothing as the state.
            Me.GetArqueoCaja_VerifyCajaArqueoAbierto_DatosAsync(CodApertura, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetArqueoCaja_VerifyCajaArqueoAbierto_DatosAsync(ByVal CodApertura As String, ByVal userState As Object)
            ' Builds the callback on first use so that InvokeAsync always gets a delegate.
            If (Me.GetArqueoCaja_VerifyCajaArqueoAbierto_DatosOperationCompleted Is Nothing) Then
                Me.GetArqueoCaja_VerifyCajaArqueoAbierto_DatosOperationCompleted = AddressOf Me.OnGetArqueoCaja_VerifyCajaArqueoAbierto_DatosOperationCompleted
            End If
            ' The one-element array matches the blocking call exactly.
            Me.InvokeAsync("GetArqueoCaja_VerifyCajaArqueoAbierto_Datos", New Object() {CodApertura}, Me.GetArqueoCaja_VerifyCajaArqueoAbierto_DatosOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetArqueoCaja_VerifyCajaArqueoAbierto_DatosOperationCompleted(ByVal arg As Object)
            ' Drops the completion when GetArqueoCaja_VerifyCajaArqueoAbierto_DatosCompleted has
            ' no handler.
            If (Not (Me.GetArqueoCaja_VerifyCajaArqueoAbierto_DatosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the DataSet-returning operation's own event, which stays distinct from
                ' the string variant's event.
                RaiseEvent GetArqueoCaja_VerifyCajaArqueoAbierto_DatosCompleted(Me, New GetArqueoCaja_VerifyCajaArqueoAbierto_DatosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.posfront.example/GetArqueoCaja_VerifyCajaArqueoAbierto", RequestNamespace:="http://www.posfront.example/", ResponseNamespace:="http://www.posfront.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArqueoCaja_VerifyCajaArqueoAbierto(ByVal CodApertura As String) As String
            ' Sends only CodApertura and, unlike the _Datos variant, expects a single string back.
            Dim results() As Object = Me.Invoke("GetArqueoCaja_VerifyCajaArqueoAbierto", New Object() {CodApertura})
            ' Returns slot 0 as a string, or Nothing for a nil element.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetArqueoCaja_VerifyCajaArqueoAbiertoAsync(ByVal CodApertura As String)
            ' Nothing is used as the state for this convenience overload.
            Me.GetArqueoCaja_VerifyCajaArqueoAbiertoAsync(CodApertura, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetArqueoCaja_VerifyCajaArqueoAbiertoAsync(ByVal CodApertura As String, ByVal userState As Object)
            ' Keeps this operation's callback separate from the _Datos variant's field, so each
            ' completion reaches its own event.
            If (Me.GetArqueoCaja_VerifyCajaArqueoAbiertoOperationCompleted Is Nothing) Then
                Me.GetArqueoCaja_VerifyCajaArqueoAbiertoOperationCompleted = AddressOf Me.OnGetArqueoCaja_VerifyCajaArqueoAbiertoOperationCompleted
            End If
            ' Issues the string-returning variant asynchronously with the caller's state attached.
            Me.InvokeAsync("GetArqueoCaja_VerifyCajaArqueoAbierto", New Object() {CodApertura}, Me.GetArqueoCaja_VerifyCajaArqueoAbiertoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetArqueoCaja_VerifyCajaArqueoAbiertoOperationCompleted(ByVal arg As Object)
            ' No listener means no event arguments are built and the reply is ignored.
            If (Not (Me.GetArqueoCaja_VerifyCajaArqueoAbiertoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises GetArqueoCaja_VerifyCajaArqueoAbiertoCompleted with the unwrapped
                ' outcome.
                RaiseEvent GetArqueoCaja_VerifyCajaArqueoAbiertoCompleted(Me, New GetArqueoCaja_VerifyCajaArqueoAbiertoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.posfront.example/GetArqueoCaja_Movimientos", RequestNamespace:="http://www.posfront.example/", ResponseNamespace:="http://www.posfront.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArqueoCaja_Movimientos(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoCobro As String, ByVal TipoReporte As String, ByVal TipoMoneda As String) As System.Data.DataSet
            ' Sends six values in this order: CodApertura, CodigoVendedorPOS, NroTurno, TipoCobro,
            ' TipoReporte and TipoMoneda. With NroTurno = 2, index 2 holds a boxed Integer 2 that
            ' is serialized as an NroTurno element containing 2.
            Dim results() As Object = Me.Invoke("GetArqueoCaja_Movimientos", New Object() {CodApertura, CodigoVendedorPOS, NroTurno, TipoCobro, TipoReporte, TipoMoneda})
            ' Returns the DataSet rebuilt from element 0.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetArqueoCaja_MovimientosAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoCobro As String, ByVal TipoReporte As String, ByVal TipoMoneda As String)
            ' Appends Nothing as the state to the six arguments.
            Me.GetArqueoCaja_MovimientosAsync(CodApertura, CodigoVendedorPOS, NroTurno, TipoCobro, TipoReporte, TipoMoneda, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetArqueoCaja_MovimientosAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoCobro As String, ByVal TipoReporte As String, ByVal TipoMoneda As String, ByVal userState As Object)
            ' Creates this operation's completion callback once and reuses it for later calls.
            If (Me.GetArqueoCaja_MovimientosOperationCompleted Is Nothing) Then
                Me.GetArqueoCaja_MovimientosOperationCompleted = AddressOf Me.OnGetArqueoCaja_MovimientosOperationCompleted
            End If
            ' The array order must stay in step with the blocking call's order, since the
            ' serializer matches values to elements by position.
            Me.InvokeAsync("GetArqueoCaja_Movimientos", New Object() {CodApertura, CodigoVendedorPOS, NroTurno, TipoCobro, TipoReporte, TipoMoneda}, Me.GetArqueoCaja_MovimientosOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetArqueoCaja_MovimientosOperationCompleted(ByVal arg As Object)
            ' Skips the work when GetArqueoCaja_MovimientosCompleted has no subscribers.
            If (Not (Me.GetArqueoCaja_MovimientosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands results, error, cancellation flag and state to the movements event.
                RaiseEvent GetArqueoCaja_MovimientosCompleted(Me, New GetArqueoCaja_MovimientosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.posfront.example/GetArqueoCaja_MovimientosNC", RequestNamespace:="http://www.posfront.example/", ResponseNamespace:="http://www.posfront.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArqueoCaja_MovimientosNC(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoCobro As String, ByVal TipoReporte As String) As System.Data.DataSet
            ' Same leading parameters as GetArqueoCaja_Movimientos but without TipoMoneda, so the
            ' array has five elements and TipoReporte sits at index 4.
            Dim results() As Object = Me.Invoke("GetArqueoCaja_MovimientosNC", New Object() {CodApertura, CodigoVendedorPOS, NroTurno, TipoCobro, TipoReporte})
            ' Returns the DataSet at slot 0.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetArqueoCaja_MovimientosNCAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoCobro As String, ByVal TipoReporte As String)
            ' Forwards the five arguments with a Nothing state.
            Me.GetArqueoCaja_MovimientosNCAsync(CodApertura, CodigoVendedorPOS, NroTurno, TipoCobro, TipoReporte, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetArqueoCaja_MovimientosNCAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoCobro As String, ByVal TipoReporte As String, ByVal userState As Object)
            ' Lazily sets this operation's callback field.
            If (Me.GetArqueoCaja_MovimientosNCOperationCompleted Is Nothing) Then
                Me.GetArqueoCaja_MovimientosNCOperationCompleted = AddressOf Me.OnGetArqueoCaja_MovimientosNCOperationCompleted
            End If
            ' Sends the five-element array asynchronously, in the same order as the blocking call.
            Me.InvokeAsync("GetArqueoCaja_MovimientosNC", New Object() {CodApertura, CodigoVendedorPOS, NroTurno, TipoCobro, TipoReporte}, Me.GetArqueoCaja_MovimientosNCOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetArqueoCaja_MovimientosNCOperationCompleted(ByVal arg As Object)
            ' Ignores the completion when no handler is attached to
            ' GetArqueoCaja_MovimientosNCCompleted.
            If (Not (Me.GetArqueoCaja_MovimientosNCCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the event specific to this operation.
                RaiseEvent GetArqueoCaja_MovimientosNCCompleted(Me, New GetArqueoCaja_MovimientosNCCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.posfront.example/GetArqueoCaja_Vueltos", RequestNamespace:="http://www.posfront.example/", ResponseNamespace:="http://www.posfront.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArqueoCaja_Vueltos(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoCobro As String, ByVal TipoCobro2 As String, ByVal TipoReporte As String) As System.Data.DataSet
            ' Two payment-type strings are sent, TipoCobro at index 3 and TipoCobro2 at index 4,
            ' and TipoReporte moves to index 5. Swapping the two TipoCobro arguments at a call
            ' site sends them under each other's element names.
            Dim results() As Object = Me.Invoke("GetArqueoCaja_Vueltos", New Object() {CodApertura, CodigoVendedorPOS, NroTurno, TipoCobro, TipoCobro2, TipoReporte})
            ' Returns the DataSet at slot 0, or Nothing for a nil reply element.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetArqueoCaja_VueltosAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoCobro As String, ByVal TipoCobro2 As String, ByVal TipoReporte As String)
            ' Adds a Nothing state to the six arguments.
            Me.GetArqueoCaja_VueltosAsync(CodApertura, CodigoVendedorPOS, NroTurno, TipoCobro, TipoCobro2, TipoReporte, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetArqueoCaja_VueltosAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoCobro As String, ByVal TipoCobro2 As String, ByVal TipoReporte As String, ByVal userState As Object)
            ' Creates this operation's callback once per proxy.
            If (Me.GetArqueoCaja_VueltosOperationCompleted Is Nothing) Then
                Me.GetArqueoCaja_VueltosOperationCompleted = AddressOf Me.OnGetArqueoCaja_VueltosOperationCompleted
            End If
            ' Keeps the six values in the same positions as the blocking call.
            Me.InvokeAsync("GetArqueoCaja_Vueltos", New Object() {CodApertura, CodigoVendedorPOS, NroTurno, TipoCobro, TipoCobro2, TipoReporte}, Me.GetArqueoCaja_VueltosOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetArqueoCaja_VueltosOperationCompleted(ByVal arg As Object)
            ' Checks for subscribers before unwrapping the completion argument.
            If (Not (Me.GetArqueoCaja_VueltosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises GetArqueoCaja_VueltosCompleted with the call's outcome.
                RaiseEvent GetArqueoCaja_VueltosCompleted(Me, New GetArqueoCaja_VueltosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.posfront.example/GetArqueoCaja_Vueltos_Efectivo_EOM", RequestNamespace:="http://www.posfront.example/", ResponseNamespace:="http://www.posfront.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArqueoCaja_Vueltos_Efectivo_EOM(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String, ByVal TipoMoneda As String) As System.Data.DataSet
            ' This variant sends no TipoCobro. TipoReporte is at index 3 and TipoMoneda at index
            ' 4, following CodApertura, the seller code and NroTurno.
            Dim results() As Object = Me.Invoke("GetArqueoCaja_Vueltos_Efectivo_EOM", New Object() {CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte, TipoMoneda})
            ' Casts the first result to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetArqueoCaja_Vueltos_Efectivo_EOMAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String, ByVal TipoMoneda As String)
            ' Passes Nothing as the state.
            Me.GetArqueoCaja_Vueltos_Efectivo_EOMAsync(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte, TipoMoneda, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetArqueoCaja_Vueltos_Efectivo_EOMAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String, ByVal TipoMoneda As String, ByVal userState As Object)
            ' Stores the callback on first use.
            If (Me.GetArqueoCaja_Vueltos_Efectivo_EOMOperationCompleted Is Nothing) Then
                Me.GetArqueoCaja_Vueltos_Efectivo_EOMOperationCompleted = AddressOf Me.OnGetArqueoCaja_Vueltos_Efectivo_EOMOperationCompleted
            End If
            ' Sends the same five-element array asynchronously.
            Me.InvokeAsync("GetArqueoCaja_Vueltos_Efectivo_EOM", New Object() {CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte, TipoMoneda}, Me.GetArqueoCaja_Vueltos_Efectivo_EOMOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetArqueoCaja_Vueltos_Efectivo_EOMOperationCompleted(ByVal arg As Object)
            ' Without a listener, the result and any error are discarded.
            If (Not (Me.GetArqueoCaja_Vueltos_Efectivo_EOMCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises GetArqueoCaja_Vueltos_Efectivo_EOMCompleted with the unwrapped values.
                RaiseEvent GetArqueoCaja_Vueltos_Efectivo_EOMCompleted(Me, New GetArqueoCaja_Vueltos_Efectivo_EOMCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.posfront.example/GetArqueoCaja_FondoDeCaja", RequestNamespace:="http://www.posfront.example/", ResponseNamespace:="http://www.posfront.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArqueoCaja_FondoDeCaja(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String) As System.Data.DataSet
            ' Four values are sent: CodApertura, CodigoVendedorPOS, NroTurno and TipoReporte. This
            ' is the same shape as GetArqueoCaja_Egresos, but it goes to a different operation.
            Dim results() As Object = Me.Invoke("GetArqueoCaja_FondoDeCaja", New Object() {CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte})
            ' Returns the DataSet from slot 0.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetArqueoCaja_FondoDeCajaAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String)
            ' Forwards with a Nothing state.
            Me.GetArqueoCaja_FondoDeCajaAsync(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetArqueoCaja_FondoDeCajaAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String, ByVal userState As Object)
            ' Lazily assigns this operation's callback field.
            If (Me.GetArqueoCaja_FondoDeCajaOperationCompleted Is Nothing) Then
                Me.GetArqueoCaja_FondoDeCajaOperationCompleted = AddressOf Me.OnGetArqueoCaja_FondoDeCajaOperationCompleted
            End If
            ' The asynchronous request mirrors the blocking one's four-element order.
            Me.InvokeAsync("GetArqueoCaja_FondoDeCaja", New Object() {CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte}, Me.GetArqueoCaja_FondoDeCajaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetArqueoCaja_FondoDeCajaOperationCompleted(ByVal arg As Object)
            ' Skips raising when GetArqueoCaja_FondoDeCajaCompleted has no handler.
            If (Not (Me.GetArqueoCaja_FondoDeCajaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the event with results, error, cancellation flag and state.
                RaiseEvent GetArqueoCaja_FondoDeCajaCompleted(Me, New GetArqueoCaja_FondoDeCajaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.posfront.example/GetArqueoCaja_Egresos", RequestNamespace:="http://www.posfront.example/", ResponseNamespace:="http://www.posfront.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArqueoCaja_Egresos(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String) As System.Data.DataSet
            ' Sends CodApertura, CodigoVendedorPOS, NroTurno and TipoReporte in this order, under
            ' the GetArqueoCaja_Egresos operation name that Invoke uses to find this method's
            ' attributes.
            Dim results() As Object = Me.Invoke("GetArqueoCaja_Egresos", New Object() {CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte})
            ' Element 0 is returned as a DataSet, or Nothing for a nil reply element.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetArqueoCaja_EgresosAsync(ByVal CodApertura As String, ByVal CodigoVendedorPOS As String, ByVal NroTurno As Integer, ByVal TipoReporte As String)
            ' Calls the state-taking overload with Nothing, so completion events from this path
            ' carry no distinguishing state.
            Me.GetArqueoCaja_EgresosAsync(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte, Nothing)
        End Sub
        
    End Class
    
End Namespace
