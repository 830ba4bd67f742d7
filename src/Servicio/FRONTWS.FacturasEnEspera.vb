' Wraps a set of remote SOAP operations as methods of the FRONTWS client proxy, each offered both
' as a blocking call and as an event-based asynchronous call. A blocking method packs its
' arguments into an Object array in parameter order, passes them to the base class Invoke with the
' operation name, and casts the first element of the returned array to its declared result type.
' An asynchronous call builds the same array and passes it to InvokeAsync with a per-operation
' completion delegate, which is created on first use and then kept in a field. The matching
' On...Completed handler turns the base class result into a typed event argument and raises the
' public Completed event. Each attributed operation sends the AutorizationTokenValue header, so
' whatever that member holds when a call starts is what travels with the request.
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
        ''' Starts UpdateCorrelativoCajaFactura without blocking the caller. The four values travel
        ''' in the order listed, and the outcome comes back only through the
        ''' UpdateCorrelativoCajaFacturaCompleted event. userState is returned unchanged in the
        ''' event arguments, so a caller can tell overlapping calls apart.
        ''' </summary>
        Public Overloads Sub UpdateCorrelativoCajaFacturaAsync(ByVal CodCaja As String, ByVal NumActualFactPOS As String, ByVal NumActualFactFiscal As String, ByVal Manual As Boolean, ByVal userState As Object)
            ' The delegate is built only on the first asynchronous call and then reused by every
            ' later call on this proxy instance, so repeated calls do not allocate new delegates.
            If (Me.UpdateCorrelativoCajaFacturaOperationCompleted Is Nothing) Then
                Me.UpdateCorrelativoCajaFacturaOperationCompleted = AddressOf Me.OnUpdateCorrelativoCajaFacturaOperationCompleted
            End If
            ' InvokeAsync returns at once. The array positions must match the web method's
            ' parameter order (CodCaja, NumActualFactPOS, NumActualFactFiscal, Manual), because
            ' the base class maps them by position. A non-null userState must be unique among
            ' calls still pending on this instance, since the base class tracks outstanding
            ' operations by it. Nothing carries no such limit.
            Me.InvokeAsync("UpdateCorrelativoCajaFactura", New Object() {CodCaja, NumActualFactPOS, NumActualFactFiscal, Manual}, Me.UpdateCorrelativoCajaFacturaOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' The base class calls this once the request finishes, whether it succeeded, failed or was
        ''' cancelled. By then it has already moved back to the synchronization context captured
        ''' when InvokeAsync started, so in a UI application the handlers run on the thread that
        ''' made the call.
        ''' </summary>
        Private Sub OnUpdateCorrelativoCajaFacturaOperationCompleted(ByVal arg As Object)
            ' Not binds more loosely than Is, so this reads as "the event's hidden backing
            ' delegate is not Nothing". With no handler attached, the result and any error from
            ' the call are dropped without notice.
            If (Not (Me.UpdateCorrelativoCajaFacturaCompletedEvent) Is Nothing) Then
                ' The callback parameter is typed as Object, so the cast recovers the Results
                ' array, Error, Cancelled flag and UserState that the base class packed for this
                ' operation.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards all four pieces unchanged. A failed call therefore still raises the
                ' event, with Error set and Results possibly empty, rather than throwing on this
                ' thread.
                RaiseEvent UpdateCorrelativoCajaFacturaCompleted(Me, New UpdateCorrelativoCajaFacturaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The SOAP action URI and the request and response namespaces must match what the service
        ''' publishes. With Literal use and Wrapped style, each parameter becomes a child element
        ''' named after the parameter, inside a wrapper element named after the operation. Renaming
        ''' a parameter therefore changes the message on the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/DeleteFacturasEnEspera", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteFacturasEnEspera(ByVal NumFactura As String, ByVal Rif As String, ByVal CodApertura As String) As String
            ' Blocks until the reply arrives. The name passed must equal this method's own name,
            ' because the base class reads the attributes above from the method with that name. A
            ' server fault is thrown as a SoapException, and a transport failure as a
            ' WebException.
            Dim results() As Object = Me.Invoke("DeleteFacturasEnEspera", New Object() {NumFactura, Rif, CodApertura})
            ' The first element of results holds the operation's return value. If the response
            ' carries no value, CType of Nothing gives Nothing rather than an empty string.
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Shortcut that starts the same call with Nothing as userState. Such calls cannot be told
        ''' apart in the Completed handler, except by the order in which they finish.
        ''' </summary>
        Public Overloads Sub DeleteFacturasEnEsperaAsync(ByVal NumFactura As String, ByVal Rif As String, ByVal CodApertura As String)
            Me.DeleteFacturasEnEsperaAsync(NumFactura, Rif, CodApertura, Nothing)
        End Sub

        ''' <summary>
        ''' Same three values as the blocking DeleteFacturasEnEspera, in the same order: NumFactura,
        ''' Rif, CodApertura. The String reply reaches DeleteFacturasEnEsperaCompleted and is not
        ''' returned here.
        ''' </summary>
        Public Overloads Sub DeleteFacturasEnEsperaAsync(ByVal NumFactura As String, ByVal Rif As String, ByVal CodApertura As String, ByVal userState As Object)
            ' The delegate is created lazily and kept for reuse, exactly as for every other
            ' operation in this class.
            If (Me.DeleteFacturasEnEsperaOperationCompleted Is Nothing) Then
                Me.DeleteFacturasEnEsperaOperationCompleted = AddressOf Me.OnDeleteFacturasEnEsperaOperationCompleted
            End If
            ' The operation name here drives the same attribute lookup as the blocking call. A
            ' misspelt name would make the base class fail to find the method metadata.
            Me.InvokeAsync("DeleteFacturasEnEspera", New Object() {NumFactura, Rif, CodApertura}, Me.DeleteFacturasEnEsperaOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Runs after the delete request ends in any way: success, fault or cancellation.
        ''' </summary>
        Private Sub OnDeleteFacturasEnEsperaOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the reply string, including any message the service returns, is
            ' discarded.
            If (Not (Me.DeleteFacturasEnEsperaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed argument is built from the raw Results array. Its first element is the
                ' String the service returned.
                RaiseEvent DeleteFacturasEnEsperaCompleted(Me, New DeleteFacturasEnEsperaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The operation name carries the suffix Nuevo as it stands. The action URI and the method
        ''' name must keep exactly this spelling, including the lowercase "en", to match the
        ''' service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetFacturasenEsperaNuevo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFacturasenEsperaNuevo(ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' Two values are sent, CodCaja first and CodApertura second. The reply is deserialized
            ' by the base class into a DataSet.
            Dim results() As Object = Me.Invoke("GetFacturasenEsperaNuevo", New Object() {CodCaja, CodApertura})
            ' A reply without a DataSet yields Nothing, so callers should check for it before
            ' reading its Tables collection.
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Delegates to the three-argument overload with no userState.
        ''' </summary>
        Public Overloads Sub GetFacturasenEsperaNuevoAsync(ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetFacturasenEsperaNuevoAsync(CodCaja, CodApertura, Nothing)
        End Sub

        ''' <summary>
        ''' Starts the DataSet query without blocking. The finished DataSet is delivered through
        ''' GetFacturasenEsperaNuevoCompleted.
        ''' </summary>
        Public Overloads Sub GetFacturasenEsperaNuevoAsync(ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            ' Created once and reused, so the same handler method serves every pending call of
            ' this operation.
            If (Me.GetFacturasenEsperaNuevoOperationCompleted Is Nothing) Then
                Me.GetFacturasenEsperaNuevoOperationCompleted = AddressOf Me.OnGetFacturasenEsperaNuevoOperationCompleted
            End If
            ' The array order CodCaja, CodApertura must stay in step with the blocking method's
            ' parameters.
            Me.InvokeAsync("GetFacturasenEsperaNuevo", New Object() {CodCaja, CodApertura}, Me.GetFacturasenEsperaNuevoOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Receives the base class completion data once the query finishes.
        ''' </summary>
        Private Sub OnGetFacturasenEsperaNuevoOperationCompleted(ByVal arg As Object)
            ' Skips all work when nothing listens, so the DataSet produced by the call is never
            ' handed out.
            If (Not (Me.GetFacturasenEsperaNuevoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet sits in Results(0) when the call succeeded. On failure, Error is set
                ' instead.
                RaiseEvent GetFacturasenEsperaNuevoCompleted(Me, New GetFacturasenEsperaNuevoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Attributes follow the same Literal and Wrapped pattern. This operation takes three
        ''' string parameters, so the wrapper element carries three children named NDocumento,
        ''' CodCaja and CodApertura.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetFacturaLineEnEsperaNew", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFacturaLineEnEsperaNew(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' NDocumento, CodCaja and CodApertura travel in that order. A swap here would send a
            ' value under the wrong element name without any error on the client.
            Dim results() As Object = Me.Invoke("GetFacturaLineEnEsperaNew", New Object() {NDocumento, CodCaja, CodApertura})
            ' Casts the first result to DataSet. An unexpected reply type fails here with an
            ' InvalidCastException rather than later.
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Shortcut with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetFacturaLineEnEsperaNewAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetFacturaLineEnEsperaNewAsync(NDocumento, CodCaja, CodApertura, Nothing)
        End Sub

        ''' <summary>
        ''' Asynchronous form of the three-argument line query. The result arrives through
        ''' GetFacturaLineEnEsperaNewCompleted.
        ''' </summary>
        Public Overloads Sub GetFacturaLineEnEsperaNewAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            ' The same lazy creation and reuse of the completion delegate applies here.
            If (Me.GetFacturaLineEnEsperaNewOperationCompleted Is Nothing) Then
                Me.GetFacturaLineEnEsperaNewOperationCompleted = AddressOf Me.OnGetFacturaLineEnEsperaNewOperationCompleted
            End If
            ' The argument array is built fresh on each call, so changing the caller's variables
            ' afterwards does not affect the request already started.
            Me.InvokeAsync("GetFacturaLineEnEsperaNew", New Object() {NDocumento, CodCaja, CodApertura}, Me.GetFacturaLineEnEsperaNewOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Invoked by the base class once the line query completes or fails.
        ''' </summary>
        Private Sub OnGetFacturaLineEnEsperaNewOperationCompleted(ByVal arg As Object)
            ' The event handler check guards the cast and the allocation below.
            If (Not (Me.GetFacturaLineEnEsperaNewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the raw result for subscribers of GetFacturaLineEnEsperaNewCompleted.
                RaiseEvent GetFacturaLineEnEsperaNewCompleted(Me, New GetFacturaLineEnEsperaNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' A single-parameter operation. Its request wrapper holds only a Cedula element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetFacturasenEsperaAutoServicioCliente", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFacturasenEsperaAutoServicioCliente(ByVal Cedula As String) As System.Data.DataSet
            ' Cedula is the only argument, so the array has exactly one element.
            Dim results() As Object = Me.Invoke("GetFacturasenEsperaAutoServicioCliente", New Object() {Cedula})
            ' Returns the DataSet from the reply, or Nothing when the reply carries none.
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Shortcut with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetFacturasenEsperaAutoServicioClienteAsync(ByVal Cedula As String)
            Me.GetFacturasenEsperaAutoServicioClienteAsync(Cedula, Nothing)
        End Sub

        ''' <summary>
        ''' Starts the Cedula query without blocking. The DataSet comes back through
        ''' GetFacturasenEsperaAutoServicioClienteCompleted.
        ''' </summary>
        Public Overloads Sub GetFacturasenEsperaAutoServicioClienteAsync(ByVal Cedula As String, ByVal userState As Object)
            ' The delegate is created on first use and kept for later calls.
            If (Me.GetFacturasenEsperaAutoServicioClienteOperationCompleted Is Nothing) Then
                Me.GetFacturasenEsperaAutoServicioClienteOperationCompleted = AddressOf Me.OnGetFacturasenEsperaAutoServicioClienteOperationCompleted
            End If
            ' The one-element array must match the single web method parameter.
            Me.InvokeAsync("GetFacturasenEsperaAutoServicioCliente", New Object() {Cedula}, Me.GetFacturasenEsperaAutoServicioClienteOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion entry point for the Cedula query.
        ''' </summary>
        Private Sub OnGetFacturasenEsperaAutoServicioClienteOperationCompleted(ByVal arg As Object)
            ' Nothing is raised when no handler is attached.
            If (Not (Me.GetFacturasenEsperaAutoServicioClienteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the Results array through so the typed argument can expose the DataSet.
                RaiseEvent GetFacturasenEsperaAutoServicioClienteCompleted(Me, New GetFacturasenEsperaAutoServicioClienteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Takes NDocumento alone and returns a DataSet. The operation name fixes the wrapper
        ''' element name on the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTablasFacturasByCodigoEspera", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasFacturasByCodigoEspera(ByVal NDocumento As String) As System.Data.DataSet
            ' One-element array holding NDocumento.
            Dim results() As Object = Me.Invoke("GetTablasFacturasByCodigoEspera", New Object() {NDocumento})
            ' DataSet cast of the first result. Nothing passes through unchanged.
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Shortcut with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetTablasFacturasByCodigoEsperaAsync(ByVal NDocumento As String)
            Me.GetTablasFacturasByCodigoEsperaAsync(NDocumento, Nothing)
        End Sub

        ''' <summary>
        ''' Asynchronous form. The DataSet is delivered through
        ''' GetTablasFacturasByCodigoEsperaCompleted.
        ''' </summary>
        Public Overloads Sub GetTablasFacturasByCodigoEsperaAsync(ByVal NDocumento As String, ByVal userState As Object)
            ' The lazy delegate field is checked before each call.
            If (Me.GetTablasFacturasByCodigoEsperaOperationCompleted Is Nothing) Then
                Me.GetTablasFacturasByCodigoEsperaOperationCompleted = AddressOf Me.OnGetTablasFacturasByCodigoEsperaOperationCompleted
            End If
            ' The operation name must match the blocking method's name for the attribute lookup to
            ' succeed.
            Me.InvokeAsync("GetTablasFacturasByCodigoEspera", New Object() {NDocumento}, Me.GetTablasFacturasByCodigoEsperaOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion entry point for this DataSet query.
        ''' </summary>
        Private Sub OnGetTablasFacturasByCodigoEsperaOperationCompleted(ByVal arg As Object)
            ' Without subscribers, the result is discarded.
            If (Not (Me.GetTablasFacturasByCodigoEsperaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Builds the typed argument from the base class data.
                RaiseEvent GetTablasFacturasByCodigoEsperaCompleted(Me, New GetTablasFacturasByCodigoEsperaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same shape as GetTablasFacturasByCodigoEspera, one NDocumento in and a DataSet out, but
        ''' a separate remote operation with its own action URI.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTablasFacturasByCodigoACopiar", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTablasFacturasByCodigoACopiar(ByVal NDocumento As String) As System.Data.DataSet
            ' One-element array holding NDocumento.
            Dim results() As Object = Me.Invoke("GetTablasFacturasByCodigoACopiar", New Object() {NDocumento})
            ' Returns the DataSet, or Nothing when the reply carries none.
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Shortcut with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetTablasFacturasByCodigoACopiarAsync(ByVal NDocumento As String)
            Me.GetTablasFacturasByCodigoACopiarAsync(NDocumento, Nothing)
        End Sub

        ''' <summary>
        ''' Asynchronous form. The result arrives through GetTablasFacturasByCodigoACopiarCompleted.
        ''' </summary>
        Public Overloads Sub GetTablasFacturasByCodigoACopiarAsync(ByVal NDocumento As String, ByVal userState As Object)
            ' Created once per proxy instance.
            If (Me.GetTablasFacturasByCodigoACopiarOperationCompleted Is Nothing) Then
                Me.GetTablasFacturasByCodigoACopiarOperationCompleted = AddressOf Me.OnGetTablasFacturasByCodigoACopiarOperationCompleted
            End If
            ' Sends NDocumento alone.
            Me.InvokeAsync("GetTablasFacturasByCodigoACopiar", New Object() {NDocumento}, Me.GetTablasFacturasByCodigoACopiarOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion entry point for the copy-table query.
        ''' </summary>
        Private Sub OnGetTablasFacturasByCodigoACopiarOperationCompleted(ByVal arg As Object)
            ' The event's backing delegate is Nothing until a handler is attached.
            If (Not (Me.GetTablasFacturasByCodigoACopiarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the results, error, cancel flag and user state unchanged.
                RaiseEvent GetTablasFacturasByCodigoACopiarCompleted(Me, New GetTablasFacturasByCodigoACopiarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Four parameters, the last one a Boolean. Literal serialization writes it as true or
        ''' false inside the Valor element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateFacturaEsperaPermanente", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateFacturaEsperaPermanente(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal Valor As Boolean) As String
            ' NumFactura, CodCaja, CodApertura, Valor in that order. The Boolean is boxed into the
            ' Object array.
            Dim results() As Object = Me.Invoke("UpdateFacturaEsperaPermanente", New Object() {NumFactura, CodCaja, CodApertura, Valor})
            ' Returns the service's String reply as is. Any meaning of its content is decided by
            ' the service.
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Shortcut with Nothing as userState.
        ''' </summary>
        Public Overloads Sub UpdateFacturaEsperaPermanenteAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal Valor As Boolean)
            Me.UpdateFacturaEsperaPermanenteAsync(NumFactura, CodCaja, CodApertura, Valor, Nothing)
        End Sub

        ''' <summary>
        ''' Asynchronous form. The String reply arrives through
        ''' UpdateFacturaEsperaPermanenteCompleted.
        ''' </summary>
        Public Overloads Sub UpdateFacturaEsperaPermanenteAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal Valor As Boolean, ByVal userState As Object)
            ' The lazy delegate is reused across calls.
            If (Me.UpdateFacturaEsperaPermanenteOperationCompleted Is Nothing) Then
                Me.UpdateFacturaEsperaPermanenteOperationCompleted = AddressOf Me.OnUpdateFacturaEsperaPermanenteOperationCompleted
            End If
            ' The array mirrors the blocking call's four arguments in the same order.
            Me.InvokeAsync("UpdateFacturaEsperaPermanente", New Object() {NumFactura, CodCaja, CodApertura, Valor}, Me.UpdateFacturaEsperaPermanenteOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion entry point for the update.
        ''' </summary>
        Private Sub OnUpdateFacturaEsperaPermanenteOperationCompleted(ByVal arg As Object)
            ' A failed update with no subscriber leaves no trace on the client.
            If (Not (Me.UpdateFacturaEsperaPermanenteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands the raw String result to the typed argument.
                RaiseEvent UpdateFacturaEsperaPermanenteCompleted(Me, New UpdateFacturaEsperaPermanenteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' One NDocumento in, a DataSet out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetVerificaFacturaEnEspera", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVerificaFacturaEnEspera(ByVal NDocumento As String) As System.Data.DataSet
            ' One-element array holding NDocumento.
            Dim results() As Object = Me.Invoke("GetVerificaFacturaEnEspera", New Object() {NDocumento})
            ' Returns the DataSet, or Nothing.
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Shortcut with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetVerificaFacturaEnEsperaAsync(ByVal NDocumento As String)
            Me.GetVerificaFacturaEnEsperaAsync(NDocumento, Nothing)
        End Sub

        ''' <summary>
        ''' Asynchronous form. The result arrives through GetVerificaFacturaEnEsperaCompleted.
        ''' </summary>
        Public Overloads Sub GetVerificaFacturaEnEsperaAsync(ByVal NDocumento As String, ByVal userState As Object)
            ' Created once per proxy instance.
            If (Me.GetVerificaFacturaEnEsperaOperationCompleted Is Nothing) Then
                Me.GetVerificaFacturaEnEsperaOperationCompleted = AddressOf Me.OnGetVerificaFacturaEnEsperaOperationCompleted
            End If
            ' Sends NDocumento alone.
            Me.InvokeAsync("GetVerificaFacturaEnEspera", New Object() {NDocumento}, Me.GetVerificaFacturaEnEsperaOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion entry point for the check.
        ''' </summary>
        Private Sub OnGetVerificaFacturaEnEsperaOperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.GetVerificaFacturaEnEsperaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the completion data for subscribers.
                RaiseEvent GetVerificaFacturaEnEsperaCompleted(Me, New GetVerificaFacturaEnEsperaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The parameter name Staus is spelled as it stands. Because wrapped literal messages use
        ''' parameter names as element names, it must keep that spelling to match the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateImpresoTicketOrdenDespacho", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateImpresoTicketOrdenDespacho(ByVal NumDoc As String, ByVal CodCaja As String, ByVal Staus As Boolean) As String
            ' NumDoc, CodCaja, Staus in that order. The Boolean is boxed.
            Dim results() As Object = Me.Invoke("UpdateImpresoTicketOrdenDespacho", New Object() {NumDoc, CodCaja, Staus})
            ' Returns the String reply unchanged.
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Shortcut with Nothing as userState.
        ''' </summary>
        Public Overloads Sub UpdateImpresoTicketOrdenDespachoAsync(ByVal NumDoc As String, ByVal CodCaja As String, ByVal Staus As Boolean)
            Me.UpdateImpresoTicketOrdenDespachoAsync(NumDoc, CodCaja, Staus, Nothing)
        End Sub

        ''' <summary>
        ''' Asynchronous form. The reply arrives through UpdateImpresoTicketOrdenDespachoCompleted.
        ''' </summary>
        Public Overloads Sub UpdateImpresoTicketOrdenDespachoAsync(ByVal NumDoc As String, ByVal CodCaja As String, ByVal Staus As Boolean, ByVal userState As Object)
            ' The delegate is created lazily and reused.
            If (Me.UpdateImpresoTicketOrdenDespachoOperationCompleted Is Nothing) Then
                Me.UpdateImpresoTicketOrdenDespachoOperationCompleted = AddressOf Me.OnUpdateImpresoTicketOrdenDespachoOperationCompleted
            End If
            ' The array order must stay in step with the blocking method.
            Me.InvokeAsync("UpdateImpresoTicketOrdenDespacho", New Object() {NumDoc, CodCaja, Staus}, Me.UpdateImpresoTicketOrdenDespachoOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion entry point for the ticket update.
        ''' </summary>
        Private Sub OnUpdateImpresoTicketOrdenDespachoOperationCompleted(ByVal arg As Object)
            ' Nothing happens when nothing listens.
            If (Not (Me.UpdateImpresoTicketOrdenDespachoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the base class data into the typed argument.
                RaiseEvent UpdateImpresoTicketOrdenDespachoCompleted(Me, New UpdateImpresoTicketOrdenDespachoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The widest operation here: eight DataSets and a Boolean, each serialized as its own
        ''' element in the wrapper. Every DataSet is sent whole, so request size grows with all of
        ''' them together.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateUpdateCobroTrans", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateUpdateCobroTrans(ByVal DatosCobro As System.Data.DataSet, ByVal DatosReciboCobro As System.Data.DataSet, ByVal DenominacionEfectivoOM As System.Data.DataSet, ByVal DatosVueltos As System.Data.DataSet, ByVal DenominacionEfectivoVueltosOM As System.Data.DataSet, ByVal DatosAnticipo As System.Data.DataSet, ByVal DatosReintegro As System.Data.DataSet, ByVal DenominacionEfectivoReintegroOM As System.Data.DataSet, ByVal ContabilizarFecha As Boolean) As String
            ' Nine values in fixed order. DatosCobro is first and ContabilizarFecha last, and any
            ' reordering sends a DataSet under another parameter's element name.
            Dim results() As Object = Me.Invoke("CreateUpdateCobroTrans", New Object() {DatosCobro, DatosReciboCobro, DenominacionEfectivoOM, DatosVueltos, DenominacionEfectivoVueltosOM, DatosAnticipo, DatosReintegro, DenominacionEfectivoReintegroOM, ContabilizarFecha})
            ' Returns the String reply from the service.
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Shortcut that appends Nothing as the tenth argument, the userState.
        ''' </summary>
        Public Overloads Sub CreateUpdateCobroTransAsync(ByVal DatosCobro As System.Data.DataSet, ByVal DatosReciboCobro As System.Data.DataSet, ByVal DenominacionEfectivoOM As System.Data.DataSet, ByVal DatosVueltos As System.Data.DataSet, ByVal DenominacionEfectivoVueltosOM As System.Data.DataSet, ByVal DatosAnticipo As System.Data.DataSet, ByVal DatosReintegro As System.Data.DataSet, ByVal DenominacionEfectivoReintegroOM As System.Data.DataSet, ByVal ContabilizarFecha As Boolean)
            Me.CreateUpdateCobroTransAsync(DatosCobro, DatosReciboCobro, DenominacionEfectivoOM, DatosVueltos, DenominacionEfectivoVueltosOM, DatosAnticipo, DatosReintegro, DenominacionEfectivoReintegroOM, ContabilizarFecha, Nothing)
        End Sub

        ''' <summary>
        ''' Asynchronous form of the nine-argument call. The String reply arrives through
        ''' CreateUpdateCobroTransCompleted.
        ''' </summary>
        Public Overloads Sub CreateUpdateCobroTransAsync(ByVal DatosCobro As System.Data.DataSet, ByVal DatosReciboCobro As System.Data.DataSet, ByVal DenominacionEfectivoOM As System.Data.DataSet, ByVal DatosVueltos As System.Data.DataSet, ByVal DenominacionEfectivoVueltosOM As System.Data.DataSet, ByVal DatosAnticipo As System.Data.DataSet, ByVal DatosReintegro As System.Data.DataSet, ByVal DenominacionEfectivoReintegroOM As System.Data.DataSet, ByVal ContabilizarFecha As Boolean, ByVal userState As Object)
            ' Created once per proxy instance.
            If (Me.CreateUpdateCobroTransOperationCompleted Is Nothing) Then
                Me.CreateUpdateCobroTransOperationCompleted = AddressOf Me.OnCreateUpdateCobroTransOperationCompleted
            End If
            ' Same nine-element array as the blocking call, plus the completion delegate and
            ' userState.
            Me.InvokeAsync("CreateUpdateCobroTrans", New Object() {DatosCobro, DatosReciboCobro, DenominacionEfectivoOM, DatosVueltos, DenominacionEfectivoVueltosOM, DatosAnticipo, DatosReintegro, DenominacionEfectivoReintegroOM, ContabilizarFecha}, Me.CreateUpdateCobroTransOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion entry point for the nine-argument call.
        ''' </summary>
        Private Sub OnCreateUpdateCobroTransOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the reply and any error are dropped.
            If (Not (Me.CreateUpdateCobroTransCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Builds the typed argument from the base class data.
                RaiseEvent CreateUpdateCobroTransCompleted(Me, New CreateUpdateCobroTransCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' One CodCliente in, a DataSet out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetFacturasCredito", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFacturasCredito(ByVal CodCliente As String) As System.Data.DataSet
            ' One-element array holding CodCliente.
            Dim results() As Object = Me.Invoke("GetFacturasCredito", New Object() {CodCliente})
            ' Returns the DataSet, or Nothing.
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Shortcut with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetFacturasCreditoAsync(ByVal CodCliente As String)
            Me.GetFacturasCreditoAsync(CodCliente, Nothing)
        End Sub

        ''' <summary>
        ''' Asynchronous form. The result arrives through GetFacturasCreditoCompleted.
        ''' </summary>
        Public Overloads Sub GetFacturasCreditoAsync(ByVal CodCliente As String, ByVal userState As Object)
            ' The lazy delegate is reused.
            If (Me.GetFacturasCreditoOperationCompleted Is Nothing) Then
                Me.GetFacturasCreditoOperationCompleted = AddressOf Me.OnGetFacturasCreditoOperationCompleted
            End If
            ' Sends CodCliente alone.
            Me.InvokeAsync("GetFacturasCredito", New Object() {CodCliente}, Me.GetFacturasCreditoOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion entry point for the query.
        ''' </summary>
        Private Sub OnGetFacturasCreditoOperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.GetFacturasCreditoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the completion data for subscribers.
                RaiseEvent GetFacturasCreditoCompleted(Me, New GetFacturasCreditoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Takes no parameters, so the request wrapper element is empty.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetCamposAdicionalFactElectronica", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCamposAdicionalFactElectronica() As System.Data.DataSet
            ' New Object(-1) {} declares an upper bound of -1, which gives an array of zero
            ' elements, matching the zero parameters.
            Dim results() As Object = Me.Invoke("GetCamposAdicionalFactElectronica", New Object(-1) {})
            ' Returns the DataSet from the reply, or Nothing.
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Shortcut with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetCamposAdicionalFactElectronicaAsync()
            Me.GetCamposAdicionalFactElectronicaAsync(Nothing)
        End Sub

        ''' <summary>
        ''' Asynchronous form. Only userState is supplied, since the operation takes no arguments.
        ''' </summary>
        Public Overloads Sub GetCamposAdicionalFactElectronicaAsync(ByVal userState As Object)
            ' Created once per proxy instance.
            If (Me.GetCamposAdicionalFactElectronicaOperationCompleted Is Nothing) Then
                Me.GetCamposAdicionalFactElectronicaOperationCompleted = AddressOf Me.OnGetCamposAdicionalFactElectronicaOperationCompleted
            End If
            ' Passes an empty argument array, built the same way as in the blocking call.
            Me.InvokeAsync("GetCamposAdicionalFactElectronica", New Object(-1) {}, Me.GetCamposAdicionalFactElectronicaOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion entry point for the parameterless query.
        ''' </summary>
        Private Sub OnGetCamposAdicionalFactElectronicaOperationCompleted(ByVal arg As Object)
            ' Nothing is raised when no handler is attached.
            If (Not (Me.GetCamposAdicionalFactElectronicaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands the DataSet result to the typed argument.
                RaiseEvent GetCamposAdicionalFactElectronicaCompleted(Me, New GetCamposAdicionalFactElectronicaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The only operation here whose result is a DataTable rather than a DataSet. The base
        ''' class deserializes the reply straight into that type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetFormatosFactElectronica", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFormatosFactElectronica(ByVal TipoDocumento As String) As System.Data.DataTable
            ' One-element array holding TipoDocumento.
            Dim results() As Object = Me.Invoke("GetFormatosFactElectronica", New Object() {TipoDocumento})
            ' Casting to DataTable means a DataSet-shaped reply would fail here with an
            ' InvalidCastException.
            Return CType(results(0), System.Data.DataTable)
        End Function

        ''' <summary>
        ''' Shortcut that forwards to the two-argument overload with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetFormatosFactElectronicaAsync(ByVal TipoDocumento As String)
            Me.GetFormatosFactElectronicaAsync(TipoDocumento, Nothing)
        End Sub

    End Class

End Namespace
