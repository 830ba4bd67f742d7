' Calls a remote SOAP service for point-of-sale documents: reprint lookups, control-number
' allocation, checking and counter updates, spoiled free-form registration, invoice retrieval,
' saving complete and on-hold invoices, and invoice existence checks. Most operations come as a
' blocking function that packs its arguments into a positional array for Invoke and casts the
' first result. Beside it sit an async overload that forwards Nothing as userState and a full
' async overload that caches a completion delegate once and calls InvokeAsync. That delegate
' routes to a private handler, which raises the operation's typed Completed event, so callers must
' subscribe before starting an async call. Every method marked with SoapHeaderAttribute reads the
' shared AutorizationTokenValue member when the request is built, so that member must be set on
' the proxy first.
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
        ''' InvokeAsync finds the operation by this exact string among the proxy's methods marked
        ''' with SoapDocumentMethodAttribute and takes that method's SOAP action and header
        ''' settings. The string must therefore equal a method name in the class, and a rename on
        ''' either side breaks the call at run time rather than at compile time.
        ''' </summary>
        Public Overloads Sub GetDocmentoReimpresionByBuscadorEspecificoAsync(ByVal NDocumento As String, ByVal Caja As String, ByVal CodApertura As String, ByVal TipoDoc As String, ByVal userState As Object)
            ' The completion delegate is created on first use and then reused for every later
            ' call. Without this check a new delegate would be allocated on each call.
            If (Me.GetDocmentoReimpresionByBuscadorEspecificoOperationCompleted Is Nothing) Then
                ' The stored delegate is bound to this proxy instance, so every completion of this
                ' operation on this instance passes through the one private handler below,
                ' whatever userState the call carried.
                Me.GetDocmentoReimpresionByBuscadorEspecificoOperationCompleted = AddressOf Me.OnGetDocmentoReimpresionByBuscadorEspecificoOperationCompleted
            End If
            ' When this is started from the UI thread, the completion runs on that same thread
            ' through the captured synchronization context. Handlers may then touch controls
            ' directly.
            Me.InvokeAsync("GetDocmentoReimpresionByBuscadorEspecifico", New Object() {NDocumento, Caja, CodApertura, TipoDoc}, Me.GetDocmentoReimpresionByBuscadorEspecificoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This receives the library's InvokeCompletedEventArgs and re-raises it as the typed
        ''' event.
        ''' </summary>
        Private Sub OnGetDocmentoReimpresionByBuscadorEspecificoOperationCompleted(ByVal arg As Object)
            ' If nothing is subscribed, the result, including any error, is dropped without
            ' notice.
            If (Not (Me.GetDocmentoReimpresionByBuscadorEspecificoCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands its callback an InvokeCompletedEventArgs, which is why this
                ' cast holds. Its four properties are copied into the typed event args unchanged,
                ' with nothing inspected or converted here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are passed through unchanged. Handlers must check them
                ' before reading any result.
                RaiseEvent GetDocmentoReimpresionByBuscadorEspecificoCompleted(Me, New GetDocmentoReimpresionByBuscadorEspecificoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' At call time the value in AutorizationTokenValue is sent with this request as a SOAP
        ''' header. Set it before calling any method that carries this attribute.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue")>  _
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetDocmentoReimpresionSeleccion", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDocmentoReimpresionSeleccion(ByVal NDocumento As String, ByVal Caja As String, ByVal CodApertura As String, ByVal TipoDoc As String) As System.Data.DataSet
            ' The sync call blocks the calling thread until the response arrives or the timeout is
            ' reached. A fault from the service is thrown here as an exception, not returned.
            Dim results() As Object = Me.Invoke("GetDocmentoReimpresionSeleccion", New Object() {NDocumento, Caja, CodApertura, TipoDoc})
            ' Only the first element of the results array is used, because the operation declares
            ' a single return value.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' This forwards Nothing as userState, so the completion event for a call made through this
        ''' overload carries no token. With two such calls outstanding, a handler cannot tell which
        ''' result belongs to which request.
        ''' </summary>
        Public Overloads Sub GetDocmentoReimpresionSeleccionAsync(ByVal NDocumento As String, ByVal Caja As String, ByVal CodApertura As String, ByVal TipoDoc As String)
            Me.GetDocmentoReimpresionSeleccionAsync(NDocumento, Caja, CodApertura, TipoDoc, Nothing)
        End Sub
        
        ''' <summary>
        ''' Pass distinct userState values to tell concurrent calls to the same operation apart in
        ''' the completion handler.
        ''' </summary>
        Public Overloads Sub GetDocmentoReimpresionSeleccionAsync(ByVal NDocumento As String, ByVal Caja As String, ByVal CodApertura As String, ByVal TipoDoc As String, ByVal userState As Object)
            ' The cached delegate field is per operation, so this check never shares a delegate
            ' with the reprint-by-search operation, even though both take the same four strings.
            If (Me.GetDocmentoReimpresionSeleccionOperationCompleted Is Nothing) Then
                Me.GetDocmentoReimpresionSeleccionOperationCompleted = AddressOf Me.OnGetDocmentoReimpresionSeleccionOperationCompleted
            End If
            ' The argument array here must list the four values in the same order as the blocking
            ' GetDocmentoReimpresionSeleccion. If one is edited without the other, the sync and
            ' async calls send different messages for the same inputs.
            Me.InvokeAsync("GetDocmentoReimpresionSeleccion", New Object() {NDocumento, Caja, CodApertura, TipoDoc}, Me.GetDocmentoReimpresionSeleccionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This has the same shape as the reprint-by-search handler above; only the event and its
        ''' args type differ. A change to how completions are reported has to be repeated in each
        ''' handler in the class.
        ''' </summary>
        Private Sub OnGetDocmentoReimpresionSeleccionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDocmentoReimpresionSeleccionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDocmentoReimpresionSeleccionCompleted(Me, New GetDocmentoReimpresionSeleccionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Under the Wrapped style this sends the register code in an element named CodCaja, while
        ''' GetDocmentoReimpresionSeleccion sends the same position as Caja. The two calls take the
        ''' same four strings but are not interchangeable on the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue")>  _
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTablasDocumentoByCodigoReimprimir", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasDocumentoByCodigoReimprimir(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal TipoDoc As String) As System.Data.DataSet
            ' Invoke uses this name to find the method, then reads its SoapDocumentMethodAttribute
            ' to build the SOAPAction header and the wrapper element, so the attribute's action
            ' and this string have to describe the same operation.
            Dim results() As Object = Me.Invoke("GetTablasDocumentoByCodigoReimprimir", New Object() {NDocumento, CodCaja, CodApertura, TipoDoc})
            ' CType on Nothing gives Nothing. If the response holds no DataSet element, the caller
            ' gets Nothing rather than an empty DataSet and must check before touching Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passing Nothing as userState means this call cannot be singled out later with
        ''' CancelAsync, which identifies outstanding calls by the userState they were started with.
        ''' </summary>
        Public Overloads Sub GetTablasDocumentoByCodigoReimprimirAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal TipoDoc As String)
            Me.GetTablasDocumentoByCodigoReimprimirAsync(NDocumento, CodCaja, CodApertura, TipoDoc, Nothing)
        End Sub
        
        ''' <summary>
        ''' The message built for this async call takes its element names from the blocking
        ''' GetTablasDocumentoByCodigoReimprimir, not from this overload. Renaming parameters here
        ''' has no effect on the wire, while renaming them on the sync method does.
        ''' </summary>
        Public Overloads Sub GetTablasDocumentoByCodigoReimprimirAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal TipoDoc As String, ByVal userState As Object)
            If (Me.GetTablasDocumentoByCodigoReimprimirOperationCompleted Is Nothing) Then
                Me.GetTablasDocumentoByCodigoReimprimirOperationCompleted = AddressOf Me.OnGetTablasDocumentoByCodigoReimprimirOperationCompleted
            End If
            Me.InvokeAsync("GetTablasDocumentoByCodigoReimprimir", New Object() {NDocumento, CodCaja, CodApertura, TipoDoc}, Me.GetTablasDocumentoByCodigoReimprimirOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The Cancelled flag copied into the event is set when the call was stopped through
        ''' CancelAsync with this call's userState. Handlers should skip the result in that case as
        ''' well as on Error.
        ''' </summary>
        Private Sub OnGetTablasDocumentoByCodigoReimprimirOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTablasDocumentoByCodigoReimprimirCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTablasDocumentoByCodigoReimprimirCompleted(Me, New GetTablasDocumentoByCodigoReimprimirCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This takes only the register code and returns a string, and it stores nothing about the
        ''' number it hands out, so any reservation or increment of the sequence happens on the
        ''' service side.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue")>  _
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetNextNroControl", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNextNroControl(ByVal CodCaja As String) As String
            ' The control number comes back as a string and is used as given. Only the service
            ' knows its format.
            Dim results() As Object = Me.Invoke("GetNextNroControl", New Object() {CodCaja})
            ' The cast is a plain reference conversion. If the response element is nil, the caller
            ' gets Nothing, not an empty string, so String.IsNullOrEmpty is the check that covers
            ' both.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetNextNroControlAsync(ByVal CodCaja As String)
            ' This userState-less form suits a single outstanding request per proxy. With several
            ' registers in flight, use the overload below and pass a distinguishing value.
            Me.GetNextNroControlAsync(CodCaja, Nothing)
        End Sub
        
        ''' <summary>
        ''' If two registers call this concurrently on one proxy, both completions arrive on the
        ''' same GetNextNroControlCompleted event. Passing the CodCaja value itself as userState
        ''' lets the handler match each returned number to its register.
        ''' </summary>
        Public Overloads Sub GetNextNroControlAsync(ByVal CodCaja As String, ByVal userState As Object)
            If (Me.GetNextNroControlOperationCompleted Is Nothing) Then
                Me.GetNextNroControlOperationCompleted = AddressOf Me.OnGetNextNroControlOperationCompleted
            End If
            Me.InvokeAsync("GetNextNroControl", New Object() {CodCaja}, Me.GetNextNroControlOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The returned control number reaches subscribers only through the Results array inside
        ''' the event args. If no handler is attached when the response arrives, the number is lost
        ''' to the caller.
        ''' </summary>
        Private Sub OnGetNextNroControlOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetNextNroControlCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNextNroControlCompleted(Me, New GetNextNroControlCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue")>  _
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetVerificarNcontrolDocRegistrado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVerificarNcontrolDocRegistrado(ByVal NroControl As String) As Boolean
            ' The answer to whether a control number is already registered comes from the service
            ' at the moment of the call. It can change before a later request uses that number.
            Dim results() As Object = Me.Invoke("GetVerificarNcontrolDocRegistrado", New Object() {NroControl})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub GetVerificarNcontrolDocRegistradoAsync(ByVal NroControl As String)
            Me.GetVerificarNcontrolDocRegistradoAsync(NroControl, Nothing)
        End Sub
        
        ''' <summary>
        ''' The event args are built from results, error, cancelled and userState only, with no copy
        ''' of the request. To know which NroControl a Boolean answer refers to, pass that number as
        ''' userState.
        ''' </summary>
        Public Overloads Sub GetVerificarNcontrolDocRegistradoAsync(ByVal NroControl As String, ByVal userState As Object)
            If (Me.GetVerificarNcontrolDocRegistradoOperationCompleted Is Nothing) Then
                Me.GetVerificarNcontrolDocRegistradoOperationCompleted = AddressOf Me.OnGetVerificarNcontrolDocRegistradoOperationCompleted
            End If
            Me.InvokeAsync("GetVerificarNcontrolDocRegistrado", New Object() {NroControl}, Me.GetVerificarNcontrolDocRegistradoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This handler raises the event for every completion, including failures, so a subscriber
        ''' that reads the Boolean without first checking Error sees an exception or a meaningless
        ''' value rather than a verification result.
        ''' </summary>
        Private Sub OnGetVerificarNcontrolDocRegistradoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetVerificarNcontrolDocRegistradoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetVerificarNcontrolDocRegistradoCompleted(Me, New GetVerificarNcontrolDocRegistradoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Both parameters are strings, so a call such as UpdateCorrelativoCajaNroControl(numero,
        ''' caja) with the two values swapped compiles and sends the control number in the CodCaja
        ''' element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue")>  _
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateCorrelativoCajaNroControl", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateCorrelativoCajaNroControl(ByVal CodCaja As String, ByVal NumActualNroControl As String) As String
            Dim results() As Object = Me.Invoke("UpdateCorrelativoCajaNroControl", New Object() {CodCaja, NumActualNroControl})
            ' The service's reply comes back as text and is returned as received. The proxy does
            ' not interpret it, so any success or error convention is up to the caller.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UpdateCorrelativoCajaNroControlAsync(ByVal CodCaja As String, ByVal NumActualNroControl As String)
            Me.UpdateCorrelativoCajaNroControlAsync(CodCaja, NumActualNroControl, Nothing)
        End Sub
        
        ''' <summary>
        ''' The two strings are placed in the array in the same CodCaja, NumActualNroControl order
        ''' as the blocking version. The same swap hazard applies here, where a mistake surfaces
        ''' only when the completion handler runs.
        ''' </summary>
        Public Overloads Sub UpdateCorrelativoCajaNroControlAsync(ByVal CodCaja As String, ByVal NumActualNroControl As String, ByVal userState As Object)
            If (Me.UpdateCorrelativoCajaNroControlOperationCompleted Is Nothing) Then
                Me.UpdateCorrelativoCajaNroControlOperationCompleted = AddressOf Me.OnUpdateCorrelativoCajaNroControlOperationCompleted
            End If
            Me.InvokeAsync("UpdateCorrelativoCajaNroControl", New Object() {CodCaja, NumActualNroControl}, Me.UpdateCorrelativoCajaNroControlOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' When this update fails, the failure is visible only through Error on the raised event.
        ''' No exception reaches the code that started the call, so a caller that never subscribes
        ''' cannot learn the counter was not updated.
        ''' </summary>
        Private Sub OnUpdateCorrelativoCajaNroControlOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateCorrelativoCajaNroControlCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateCorrelativoCajaNroControlCompleted(Me, New UpdateCorrelativoCajaNroControlCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fecha is a Date, a value type. Passing Nothing from Visual Basic gives the minimum Date
        ''' value, which is then sent as an actual date rather than left out of the message.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue")>  _
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateFormaLibreDeterriorada", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateFormaLibreDeterriorada(ByVal NroControl As String, ByVal TipoDoc As String, ByVal Motivo As String, ByVal Fecha As Date, ByVal Usuario As String, ByVal NomUsuario As String) As String
            ' The argument order must match the service's order: control number, document type,
            ' reason, date, user code, then user name.
            Dim results() As Object = Me.Invoke("CreateFormaLibreDeterriorada", New Object() {NroControl, TipoDoc, Motivo, Fecha, Usuario, NomUsuario})
            ' As with the other create and update calls, the string result is passed through
            ' untouched. Nothing or an empty string are both possible, depending on what the
            ' service writes.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This forwards all six values plus Nothing as userState. The date and strings are
        ''' captured into the request when the overload below builds its array.
        ''' </summary>
        Public Overloads Sub CreateFormaLibreDeterrioradaAsync(ByVal NroControl As String, ByVal TipoDoc As String, ByVal Motivo As String, ByVal Fecha As Date, ByVal Usuario As String, ByVal NomUsuario As String)
            Me.CreateFormaLibreDeterrioradaAsync(NroControl, TipoDoc, Motivo, Fecha, Usuario, NomUsuario, Nothing)
        End Sub
        
        ''' <summary>
        ''' Because Fecha is boxed into the argument array when this overload runs, changing the
        ''' caller's date variable after the call returns does not alter the request already
        ''' started.
        ''' </summary>
        Public Overloads Sub CreateFormaLibreDeterrioradaAsync(ByVal NroControl As String, ByVal TipoDoc As String, ByVal Motivo As String, ByVal Fecha As Date, ByVal Usuario As String, ByVal NomUsuario As String, ByVal userState As Object)
            If (Me.CreateFormaLibreDeterrioradaOperationCompleted Is Nothing) Then
                Me.CreateFormaLibreDeterrioradaOperationCompleted = AddressOf Me.OnCreateFormaLibreDeterrioradaOperationCompleted
            End If
            ' The six-element array must stay in the same order as the blocking
            ' CreateFormaLibreDeterriorada. Usuario and NomUsuario are adjacent strings, so
            ' swapping them compiles without complaint.
            Me.InvokeAsync("CreateFormaLibreDeterriorada", New Object() {NroControl, TipoDoc, Motivo, Fecha, Usuario, NomUsuario}, Me.CreateFormaLibreDeterrioradaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The raised event carries the service's string reply inside Results. Subscribers read it
        ''' from the event args, not from any return value of the async call.
        ''' </summary>
        Private Sub OnCreateFormaLibreDeterrioradaOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateFormaLibreDeterrioradaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateFormaLibreDeterrioradaCompleted(Me, New CreateFormaLibreDeterrioradaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue")>  _
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTablasFacturasByCodigo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasFacturasByCodigo(ByVal NDocumento As String, ByVal CodCaja As String) As System.Data.DataSet
            ' Only the document number and register identify the invoice here. No opening code is
            ' sent, unlike the reprint lookups.
            Dim results() As Object = Me.Invoke("GetTablasFacturasByCodigo", New Object() {NDocumento, CodCaja})
            ' A DataSet cast of Nothing yields Nothing, so an invoice the service does not return
            ' reaches the caller as Nothing rather than as an empty DataSet with no tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' This forwards NDocumento and CodCaja with Nothing as userState. Concurrent lookups for
        ''' different invoices through this overload cannot be told apart in the completion handler.
        ''' </summary>
        Public Overloads Sub GetTablasFacturasByCodigoAsync(ByVal NDocumento As String, ByVal CodCaja As String)
            Me.GetTablasFacturasByCodigoAsync(NDocumento, CodCaja, Nothing)
        End Sub
        
        ''' <summary>
        ''' Passing NDocumento as userState is the simple way to map each completed lookup back to
        ''' the invoice it was for, since the event args hold only the response.
        ''' </summary>
        Public Overloads Sub GetTablasFacturasByCodigoAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal userState As Object)
            If (Me.GetTablasFacturasByCodigoOperationCompleted Is Nothing) Then
                Me.GetTablasFacturasByCodigoOperationCompleted = AddressOf Me.OnGetTablasFacturasByCodigoOperationCompleted
            End If
            Me.InvokeAsync("GetTablasFacturasByCodigo", New Object() {NDocumento, CodCaja}, Me.GetTablasFacturasByCodigoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This handler is reached through the delegate cached in
        ''' GetTablasFacturasByCodigoOperationCompleted. If that field were cleared between calls,
        ''' the next async call would simply recreate it.
        ''' </summary>
        Private Sub OnGetTablasFacturasByCodigoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTablasFacturasByCodigoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTablasFacturasByCodigoCompleted(Me, New GetTablasFacturasByCodigoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Under the Wrapped parameter style each argument is sent as an element named after its
        ''' Visual Basic parameter. Renaming a parameter here changes the name on the wire, and the
        ''' service no longer binds that value even though the code still compiles.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue")>  _
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateUpdateFacturaTrans", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateUpdateFacturaTrans(ByVal DatosFactura As System.Data.DataSet, ByVal DatosCobro As System.Data.DataSet, ByVal DatosReciboCobro As System.Data.DataSet, ByVal DenominacionEfectivoOM As System.Data.DataSet, ByVal DatosVueltos As System.Data.DataSet, ByVal DenominacionEfectivoVueltosOM As System.Data.DataSet, ByVal DatosAnticipo As System.Data.DataSet, ByVal DatosReintegro As System.Data.DataSet, ByVal DenominacionEfectivoReintegroOM As System.Data.DataSet, ByVal DatosDocRecuperado As System.Data.DataTable, ByVal TipoFactura As String, ByVal NoFiscal As Boolean, ByVal Manual As Boolean, ByVal FormaLibre As Boolean, ByVal DespacharSeriales As Boolean, ByVal ContabilizarFecha As Boolean) As String
            ' This array is positional and must follow the service's parameter order exactly. The
            ' five trailing Boolean flags sit next to each other, so swapping two of them still
            ' compiles but silently sends the wrong flags.
            Dim results() As Object = Me.Invoke("CreateUpdateFacturaTrans", New Object() {DatosFactura, DatosCobro, DatosReciboCobro, DenominacionEfectivoOM, DatosVueltos, DenominacionEfectivoVueltosOM, DatosAnticipo, DatosReintegro, DenominacionEfectivoReintegroOM, DatosDocRecuperado, TipoFactura, NoFiscal, Manual, FormaLibre, DespacharSeriales, ContabilizarFecha})
            ' The result is read as a String with no check. A missing or nil element arrives as
            ' Nothing, so callers must handle Nothing as well as an empty string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' All sixteen values are forwarded in order. Nine of them are DataSets, so swapping, for
        ''' example, DatosCobro and DatosReciboCobro here compiles and sends payment data under the
        ''' wrong element.
        ''' </summary>
        Public Overloads Sub CreateUpdateFacturaTransAsync(ByVal DatosFactura As System.Data.DataSet, ByVal DatosCobro As System.Data.DataSet, ByVal DatosReciboCobro As System.Data.DataSet, ByVal DenominacionEfectivoOM As System.Data.DataSet, ByVal DatosVueltos As System.Data.DataSet, ByVal DenominacionEfectivoVueltosOM As System.Data.DataSet, ByVal DatosAnticipo As System.Data.DataSet, ByVal DatosReintegro As System.Data.DataSet, ByVal DenominacionEfectivoReintegroOM As System.Data.DataSet, ByVal DatosDocRecuperado As System.Data.DataTable, ByVal TipoFactura As String, ByVal NoFiscal As Boolean, ByVal Manual As Boolean, ByVal FormaLibre As Boolean, ByVal DespacharSeriales As Boolean, ByVal ContabilizarFecha As Boolean)
            Me.CreateUpdateFacturaTransAsync(DatosFactura, DatosCobro, DatosReciboCobro, DenominacionEfectivoOM, DatosVueltos, DenominacionEfectivoVueltosOM, DatosAnticipo, DatosReintegro, DenominacionEfectivoReintegroOM, DatosDocRecuperado, TipoFactura, NoFiscal, Manual, FormaLibre, DespacharSeriales, ContabilizarFecha, Nothing)
        End Sub
        
        ''' <summary>
        ''' DatosDocRecuperado is the only DataTable among the table arguments, so the compiler
        ''' catches a mix-up with it. Mix-ups among the nine DataSets or the five Booleans are not
        ''' caught.
        ''' </summary>
        Public Overloads Sub CreateUpdateFacturaTransAsync(ByVal DatosFactura As System.Data.DataSet, ByVal DatosCobro As System.Data.DataSet, ByVal DatosReciboCobro As System.Data.DataSet, ByVal DenominacionEfectivoOM As System.Data.DataSet, ByVal DatosVueltos As System.Data.DataSet, ByVal DenominacionEfectivoVueltosOM As System.Data.DataSet, ByVal DatosAnticipo As System.Data.DataSet, ByVal DatosReintegro As System.Data.DataSet, ByVal DenominacionEfectivoReintegroOM As System.Data.DataSet, ByVal DatosDocRecuperado As System.Data.DataTable, ByVal TipoFactura As String, ByVal NoFiscal As Boolean, ByVal Manual As Boolean, ByVal FormaLibre As Boolean, ByVal DespacharSeriales As Boolean, ByVal ContabilizarFecha As Boolean, ByVal userState As Object)
            If (Me.CreateUpdateFacturaTransOperationCompleted Is Nothing) Then
                Me.CreateUpdateFacturaTransOperationCompleted = AddressOf Me.OnCreateUpdateFacturaTransOperationCompleted
            End If
            ' This array is a separate literal from the one in CreateUpdateFacturaTrans and must
            ' match it element for element. An added or moved parameter has to be changed in both
            ' places and in the forwarding overload above.
            Me.InvokeAsync("CreateUpdateFacturaTrans", New Object() {DatosFactura, DatosCobro, DatosReciboCobro, DenominacionEfectivoOM, DatosVueltos, DenominacionEfectivoVueltosOM, DatosAnticipo, DatosReintegro, DenominacionEfectivoReintegroOM, DatosDocRecuperado, TipoFactura, NoFiscal, Manual, FormaLibre, DespacharSeriales, ContabilizarFecha}, Me.CreateUpdateFacturaTransOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The invoice save's string reply and any error arrive only through this event. A caller
        ''' that starts the save asynchronously must subscribe first, or it cannot tell whether the
        ''' invoice was stored.
        ''' </summary>
        Private Sub OnCreateUpdateFacturaTransOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateUpdateFacturaTransCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateUpdateFacturaTransCompleted(Me, New CreateUpdateFacturaTransCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue")>  _
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateUpdateFacturaenEsperaTrans", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateUpdateFacturaenEsperaTrans(ByVal DatosFactura As System.Data.DataSet, ByVal ContabilizarFecha As Boolean, ByVal DatosDocRecuperado As System.Data.DataTable) As String
            ' This sends only the invoice data, the date flag and the recovered document. No
            ' payment, change or refund data is sent for an on-hold invoice.
            Dim results() As Object = Me.Invoke("CreateUpdateFacturaenEsperaTrans", New Object() {DatosFactura, ContabilizarFecha, DatosDocRecuperado})
            ' The returned string is the service's reply for the on-hold save, passed through as
            ' received with no check for Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The order here is DatosFactura, ContabilizarFecha, DatosDocRecuperado, while
        ''' CreateUpdateFacturaTrans puts DatosDocRecuperado before its flags and ContabilizarFecha
        ''' last. The distinct types keep the compiler from accepting a wrong order.
        ''' </summary>
        Public Overloads Sub CreateUpdateFacturaenEsperaTransAsync(ByVal DatosFactura As System.Data.DataSet, ByVal ContabilizarFecha As Boolean, ByVal DatosDocRecuperado As System.Data.DataTable)
            Me.CreateUpdateFacturaenEsperaTransAsync(DatosFactura, ContabilizarFecha, DatosDocRecuperado, Nothing)
        End Sub
        
        Public Overloads Sub CreateUpdateFacturaenEsperaTransAsync(ByVal DatosFactura As System.Data.DataSet, ByVal ContabilizarFecha As Boolean, ByVal DatosDocRecuperado As System.Data.DataTable, ByVal userState As Object)
            If (Me.CreateUpdateFacturaenEsperaTransOperationCompleted Is Nothing) Then
                Me.CreateUpdateFacturaenEsperaTransOperationCompleted = AddressOf Me.OnCreateUpdateFacturaenEsperaTransOperationCompleted
            End If
            ' The three-element array has to follow the same order as the blocking on-hold save,
            ' since InvokeAsync serializes it positionally against that method's parameters.
            Me.InvokeAsync("CreateUpdateFacturaenEsperaTrans", New Object() {DatosFactura, ContabilizarFecha, DatosDocRecuperado}, Me.CreateUpdateFacturaenEsperaTransOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The on-hold save reports through its own CreateUpdateFacturaenEsperaTransCompleted
        ''' event, separate from the complete-invoice save. A handler attached to one never sees the
        ''' other's results.
        ''' </summary>
        Private Sub OnCreateUpdateFacturaenEsperaTransOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateUpdateFacturaenEsperaTransCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateUpdateFacturaenEsperaTransCompleted(Me, New CreateUpdateFacturaenEsperaTransCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue")>  _
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetFacturaExistePOS", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFacturaExistePOS(ByVal NumFactura As String, ByVal Caja As String, ByVal CodApertura As String) As Boolean
            ' The register comes before the opening code here, which is the reverse of
            ' GetFacturaLineExistencia.
            Dim results() As Object = Me.Invoke("GetFacturaExistePOS", New Object() {NumFactura, Caja, CodApertura})
            ' A nil or missing Boolean element converts to False, so a False result does not tell
            ' "not found" apart from "no value returned".
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' With Nothing as userState, a handler receiving several existence answers cannot tell
        ''' which invoice number each Boolean belongs to.
        ''' </summary>
        Public Overloads Sub GetFacturaExistePOSAsync(ByVal NumFactura As String, ByVal Caja As String, ByVal CodApertura As String)
            Me.GetFacturaExistePOSAsync(NumFactura, Caja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Passing NumFactura, or the triple of number, register and opening code, as userState is
        ''' what lets the completion handler attribute each True or False to the right invoice.
        ''' </summary>
        Public Overloads Sub GetFacturaExistePOSAsync(ByVal NumFactura As String, ByVal Caja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.GetFacturaExistePOSOperationCompleted Is Nothing) Then
                Me.GetFacturaExistePOSOperationCompleted = AddressOf Me.OnGetFacturaExistePOSOperationCompleted
            End If
            Me.InvokeAsync("GetFacturaExistePOS", New Object() {NumFactura, Caja, CodApertura}, Me.GetFacturaExistePOSOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' A subscriber should read the Boolean only when Error is Nothing and Cancelled is False.
        ''' Otherwise the result inside the args does not hold an answer from the service.
        ''' </summary>
        Private Sub OnGetFacturaExistePOSOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFacturaExistePOSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFacturaExistePOSCompleted(Me, New GetFacturaExistePOSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue")>  _
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetFacturaLineExistencia", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFacturaLineExistencia(ByVal NumFactura As String, ByVal CodApertura As String, ByVal Caja As String) As System.Data.DataSet
            ' The argument order must match the service's order for this operation. This order
            ' differs from the one used by GetFacturaExistePOS.
            Dim results() As Object = Me.Invoke("GetFacturaLineExistencia", New Object() {NumFactura, CodApertura, Caja})
            ' When the response carries no DataSet, the caller receives Nothing. Code that goes
            ' straight to Tables(0) fails with a null reference rather than finding an empty set.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' All three parameters are strings, so a caller that copies the argument list of a
        ''' GetFacturaExistePOS call (NumFactura, Caja, CodApertura) into this one compiles and
        ''' sends the register code as CodApertura.
        ''' </summary>
        Public Overloads Sub GetFacturaLineExistenciaAsync(ByVal NumFactura As String, ByVal CodApertura As String, ByVal Caja As String)
            Me.GetFacturaLineExistenciaAsync(NumFactura, CodApertura, Caja, Nothing)
        End Sub
        
        Public Overloads Sub GetFacturaLineExistenciaAsync(ByVal NumFactura As String, ByVal CodApertura As String, ByVal Caja As String, ByVal userState As Object)
            If (Me.GetFacturaLineExistenciaOperationCompleted Is Nothing) Then
                Me.GetFacturaLineExistenciaOperationCompleted = AddressOf Me.OnGetFacturaLineExistenciaOperationCompleted
            End If
            ' The array keeps the NumFactura, CodApertura, Caja order of the blocking
            ' GetFacturaLineExistencia. It must not be aligned with the existence-check
            ' operation's order.
            Me.InvokeAsync("GetFacturaLineExistencia", New Object() {NumFactura, CodApertura, Caja}, Me.GetFacturaLineExistenciaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The DataSet in Results is handed to subscribers exactly as deserialized. The handler
        ''' neither checks for Nothing nor inspects its tables.
        ''' </summary>
        Private Sub OnGetFacturaLineExistenciaOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFacturaLineExistenciaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFacturaLineExistenciaCompleted(Me, New GetFacturaLineExistenciaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' NumActualFactPOS and NumActualFactFiscal are adjacent strings, so passing the fiscal
        ''' counter first compiles and updates the two counters with each other's values.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue")>  _
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateCorrelativoCajaFactura", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateCorrelativoCajaFactura(ByVal CodCaja As String, ByVal NumActualFactPOS As String, ByVal NumActualFactFiscal As String, ByVal Manual As Boolean) As String
            ' The four values go out in declared order. Manual is boxed as a Boolean, so it is
            ' always sent as true or false and never omitted.
            Dim results() As Object = Me.Invoke("UpdateCorrelativoCajaFactura", New Object() {CodCaja, NumActualFactPOS, NumActualFactFiscal, Manual})
            ' The reply string is passed back unchanged. A caller checking for success has to
            ' handle Nothing as well as whatever text the service returns.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This forwards the four values with Nothing as userState to the five-argument overload,
        ''' so its completion cannot be matched to a specific request when several are outstanding.
        ''' </summary>
        Public Overloads Sub UpdateCorrelativoCajaFacturaAsync(ByVal CodCaja As String, ByVal NumActualFactPOS As String, ByVal NumActualFactFiscal As String, ByVal Manual As Boolean)
            Me.UpdateCorrelativoCajaFacturaAsync(CodCaja, NumActualFactPOS, NumActualFactFiscal, Manual, Nothing)
        End Sub
        
    End Class
    
End Namespace
