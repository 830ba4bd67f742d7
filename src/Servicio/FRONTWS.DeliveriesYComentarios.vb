' Wraps operations of a remote SOAP web service as proxy methods, so callers can read invoices by
' table, recipe headers and lines, delivery zones, deliveries, comments and returns, and can
' create or update invoice records, comments and returns. Each operation is reached through a
' blocking method built on Invoke and, for most operations, a pair of Async overloads built on
' InvokeAsync. The Async path stores a completion delegate in a per-operation field the first time
' it is needed, and the private handler turns the raw completion data into a typed event. The
' blocking and Async forms of an operation pass the same operation name and the same argument
' order, because the base class reads the SOAP layout from the attributes on the blocking method.
' Every operation with attributes shown here also sends the value named AutorizationTokenValue as
' a SOAP header.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Servicio
    
    Partial Public Class FRONTWS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Starts the GetFacturaByMesa call without blocking and returns at once. The reply arrives
        ''' later through OnGetFacturaByMesaOperationCompleted. userState comes back untouched in
        ''' the event args, so it is how a caller matches a reply to its request. Under the
        ''' event-based async pattern, a non-Nothing userState must not be reused while an earlier
        ''' call with the same state is still pending, or InvokeAsync throws.
        ''' </summary>
        Public Overloads Sub GetFacturaByMesaAsync(ByVal MesaId As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            ' Creates the completion delegate only once per proxy instance. Later calls reuse the
            ' cached field instead of building a new delegate each time.
            If (Me.GetFacturaByMesaOperationCompleted Is Nothing) Then
                Me.GetFacturaByMesaOperationCompleted = AddressOf Me.OnGetFacturaByMesaOperationCompleted
            End If
            ' The array must list MesaId, CodCaja and CodApertura in the same order as the
            ' parameters of the GetFacturaByMesa proxy method. The name string must match that
            ' method exactly, because its SOAP attributes decide how the request is written; a
            ' wrong order or name sends the wrong XML.
            Me.InvokeAsync("GetFacturaByMesa", New Object() {MesaId, CodCaja, CodApertura}, Me.GetFacturaByMesaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the asynchronous call finishes, fails or is cancelled. arg is the
        ''' InvokeCompletedEventArgs that the base class supplies for every InvokeAsync completion.
        ''' </summary>
        Private Sub OnGetFacturaByMesaOperationCompleted(ByVal arg As Object)
            ' The test reads the event's backing delegate. When nothing is subscribed, the reply
            ' is dropped, and so is any error it carries, with no exception raised.
            If (Not (Me.GetFacturaByMesaCompletedEvent) Is Nothing) Then
                ' The cast succeeds because InvokeAsync always passes InvokeCompletedEventArgs to
                ' the callback it was given.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on unchanged. A handler
                ' should look at Error and Cancelled before it reads any result, since Results
                ' holds nothing useful after a fault or a cancellation.
                RaiseEvent GetFacturaByMesaCompleted(Me, New GetFacturaByMesaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' SoapHeaderAttribute names the member whose current value is sent as a SOAP header on
        ''' this call. It must be set before calling, or the header goes out empty. Document/literal
        ''' Wrapped style places the parameters inside an element named after the operation, and
        ''' each parameter name becomes a child element name. Renaming NumFactura, CodCaja or
        ''' CodApertura therefore changes the XML the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetRecetaHdrLine", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRecetaHdrLine(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' Invoke blocks the calling thread until the response arrives or the request times
            ' out. A SOAP fault from the server surfaces here as a SoapException. results holds
            ' the return value first, followed by any out or ByRef values.
            Dim results() As Object = Me.Invoke("GetRecetaHdrLine", New Object() {NumFactura, CodCaja, CodApertura})
            ' If the response carries no DataSet, results(0) is Nothing and CType returns Nothing,
            ' so callers must handle a Nothing DataSet as well as an empty one.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as userState, so handlers see Nothing in
        ''' UserState and cannot tell concurrent GetRecetaHdrLine replies apart.
        ''' </summary>
        Public Overloads Sub GetRecetaHdrLineAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetRecetaHdrLineAsync(NumFactura, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' Follows the same pattern as the other Async methods: the delegate is cached, then
        ''' InvokeAsync runs with the same three values the blocking GetRecetaHdrLine sends.
        ''' </summary>
        Public Overloads Sub GetRecetaHdrLineAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.GetRecetaHdrLineOperationCompleted Is Nothing) Then
                Me.GetRecetaHdrLineOperationCompleted = AddressOf Me.OnGetRecetaHdrLineOperationCompleted
            End If
            ' The operation name must stay identical to the one in GetRecetaHdrLine, because
            ' InvokeAsync looks up that method's SOAP layout by name.
            Me.InvokeAsync("GetRecetaHdrLine", New Object() {NumFactura, CodCaja, CodApertura}, Me.GetRecetaHdrLineOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRecetaHdrLineOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the completed GetRecetaHdrLine reply is discarded.
            If (Not (Me.GetRecetaHdrLineCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetRecetaHdrLineCompleted(Me, New GetRecetaHdrLineCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetDatosFacturaByMesa", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDatosFacturaByMesa(ByVal MesaId As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' Sends MesaId, CodCaja and CodApertura in that order and blocks until the DataSet
            ' reply arrives.
            Dim results() As Object = Me.Invoke("GetDatosFacturaByMesa", New Object() {MesaId, CodCaja, CodApertura})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState to the full overload below.
        ''' </summary>
        Public Overloads Sub GetDatosFacturaByMesaAsync(ByVal MesaId As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetDatosFacturaByMesaAsync(MesaId, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' The first call stores OnGetDatosFacturaByMesaOperationCompleted in the field, and every
        ''' later call reuses it.
        ''' </summary>
        Public Overloads Sub GetDatosFacturaByMesaAsync(ByVal MesaId As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.GetDatosFacturaByMesaOperationCompleted Is Nothing) Then
                Me.GetDatosFacturaByMesaOperationCompleted = AddressOf Me.OnGetDatosFacturaByMesaOperationCompleted
            End If
            Me.InvokeAsync("GetDatosFacturaByMesa", New Object() {MesaId, CodCaja, CodApertura}, Me.GetDatosFacturaByMesaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDatosFacturaByMesaOperationCompleted(ByVal arg As Object)
            ' Raises GetDatosFacturaByMesaCompleted only when a handler is attached, so the result
            ' is lost if the caller subscribes too late.
            If (Not (Me.GetDatosFacturaByMesaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDatosFacturaByMesaCompleted(Me, New GetDatosFacturaByMesaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetZonaDeliveriesSelectAll", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetZonaDeliveriesSelectAll() As System.Data.DataSet
            ' New Object(-1) {} creates a zero-length array: an upper bound of -1 means no
            ' elements. The operation takes no parameters, and the base class expects an empty
            ' array here, not Nothing.
            Dim results() As Object = Me.Invoke("GetZonaDeliveriesSelectAll", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Convenience overload with no userState for the parameterless zone query.
        ''' </summary>
        Public Overloads Sub GetZonaDeliveriesSelectAllAsync()
            Me.GetZonaDeliveriesSelectAllAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetZonaDeliveriesSelectAllAsync(ByVal userState As Object)
            If (Me.GetZonaDeliveriesSelectAllOperationCompleted Is Nothing) Then
                Me.GetZonaDeliveriesSelectAllOperationCompleted = AddressOf Me.OnGetZonaDeliveriesSelectAllOperationCompleted
            End If
            ' Sends the same empty argument array as the blocking form, together with the cached
            ' callback and the caller's state.
            Me.InvokeAsync("GetZonaDeliveriesSelectAll", New Object(-1) {}, Me.GetZonaDeliveriesSelectAllOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetZonaDeliveriesSelectAllOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetZonaDeliveriesSelectAllCompletedEvent) Is Nothing) Then
                ' Rebuilds the completion data as GetZonaDeliveriesSelectAllCompletedEventArgs so
                ' handlers get a typed wrapper instead of the raw InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetZonaDeliveriesSelectAllCompleted(Me, New GetZonaDeliveriesSelectAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetDeliveriesByFactura", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDeliveriesByFactura(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' Same three key values as GetRecetaHdrLine and GetComentariosFactura, in the same
            ' order: invoice number, register code, opening code.
            Dim results() As Object = Me.Invoke("GetDeliveriesByFactura", New Object() {NumFactura, CodCaja, CodApertura})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetDeliveriesByFacturaAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetDeliveriesByFacturaAsync(NumFactura, CodCaja, CodApertura, Nothing)
        End Sub
        
        Public Overloads Sub GetDeliveriesByFacturaAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            ' Lazily creates the callback for GetDeliveriesByFactura, as the other Async methods
            ' in this class do for their own operations.
            If (Me.GetDeliveriesByFacturaOperationCompleted Is Nothing) Then
                Me.GetDeliveriesByFacturaOperationCompleted = AddressOf Me.OnGetDeliveriesByFacturaOperationCompleted
            End If
            Me.InvokeAsync("GetDeliveriesByFactura", New Object() {NumFactura, CodCaja, CodApertura}, Me.GetDeliveriesByFacturaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDeliveriesByFacturaOperationCompleted(ByVal arg As Object)
            ' Nothing is raised when no handler is attached.
            If (Not (Me.GetDeliveriesByFacturaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDeliveriesByFacturaCompleted(Me, New GetDeliveriesByFacturaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetComentariosFactura", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetComentariosFactura(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' Blocks until the comments for the invoice arrive as a DataSet. A SOAP fault arrives
            ' as a SoapException rather than as an empty result.
            Dim results() As Object = Me.Invoke("GetComentariosFactura", New Object() {NumFactura, CodCaja, CodApertura})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetComentariosFacturaAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetComentariosFacturaAsync(NumFactura, CodCaja, CodApertura, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState flows through InvokeAsync into the GetComentariosFacturaCompleted event args.
        ''' </summary>
        Public Overloads Sub GetComentariosFacturaAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.GetComentariosFacturaOperationCompleted Is Nothing) Then
                Me.GetComentariosFacturaOperationCompleted = AddressOf Me.OnGetComentariosFacturaOperationCompleted
            End If
            Me.InvokeAsync("GetComentariosFactura", New Object() {NumFactura, CodCaja, CodApertura}, Me.GetComentariosFacturaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetComentariosFacturaOperationCompleted(ByVal arg As Object)
            ' A completion with no subscriber is dropped, including any error it reports.
            If (Not (Me.GetComentariosFacturaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetComentariosFacturaCompleted(Me, New GetComentariosFacturaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the invoice-key queries above, this operation takes a single Integer key. It is
        ''' written as an XML integer element named llave, so the name and type must match what the
        ''' server expects.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetDevolucionesByFactura", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDevolucionesByFactura(ByVal llave As Integer) As System.Data.DataSet
            ' The one-element array carries llave boxed as Integer, matching the single parameter
            ' of this method.
            Dim results() As Object = Me.Invoke("GetDevolucionesByFactura", New Object() {llave})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetDevolucionesByFacturaAsync(ByVal llave As Integer)
            Me.GetDevolucionesByFacturaAsync(llave, Nothing)
        End Sub
        
        ''' <summary>
        ''' The caller's Integer is boxed into the argument array, and the cached completion
        ''' delegate is reused across calls.
        ''' </summary>
        Public Overloads Sub GetDevolucionesByFacturaAsync(ByVal llave As Integer, ByVal userState As Object)
            If (Me.GetDevolucionesByFacturaOperationCompleted Is Nothing) Then
                Me.GetDevolucionesByFacturaOperationCompleted = AddressOf Me.OnGetDevolucionesByFacturaOperationCompleted
            End If
            Me.InvokeAsync("GetDevolucionesByFactura", New Object() {llave}, Me.GetDevolucionesByFacturaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDevolucionesByFacturaOperationCompleted(ByVal arg As Object)
            ' Skips raising GetDevolucionesByFacturaCompleted when no handler is attached.
            If (Not (Me.GetDevolucionesByFacturaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDevolucionesByFacturaCompleted(Me, New GetDevolucionesByFacturaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes two string filters, Grupo and CodArticulo. Their names become the XML element
        ''' names under the wrapped document/literal style.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetComentarios", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetComentarios(ByVal Grupo As String, ByVal CodArticulo As String) As System.Data.DataSet
            ' Sends Grupo before CodArticulo, matching the parameter order of this method.
            Dim results() As Object = Me.Invoke("GetComentarios", New Object() {Grupo, CodArticulo})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetComentariosAsync(ByVal Grupo As String, ByVal CodArticulo As String)
            Me.GetComentariosAsync(Grupo, CodArticulo, Nothing)
        End Sub
        
        ''' <summary>
        ''' Stores the completion delegate once, then starts the GetComentarios call without
        ''' blocking.
        ''' </summary>
        Public Overloads Sub GetComentariosAsync(ByVal Grupo As String, ByVal CodArticulo As String, ByVal userState As Object)
            If (Me.GetComentariosOperationCompleted Is Nothing) Then
                Me.GetComentariosOperationCompleted = AddressOf Me.OnGetComentariosOperationCompleted
            End If
            Me.InvokeAsync("GetComentarios", New Object() {Grupo, CodArticulo}, Me.GetComentariosOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetComentariosOperationCompleted(ByVal arg As Object)
            ' An unsubscribed completion of GetComentarios is discarded.
            If (Not (Me.GetComentariosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetComentariosCompleted(Me, New GetComentariosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Declared to return Object, unlike the DataSet and String operations. The caller receives
        ''' whatever the XML serializer produced for the response element and must check its runtime
        ''' type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateUpdateFacturaMesa", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateUpdateFacturaMesa(ByVal MesaId As String, ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal Cobrada As Boolean) As Object
            ' Cobrada is boxed as Boolean and serialized as an XML boolean. The five values must
            ' stay in the order MesaId, NumFactura, CodCaja, CodApertura, Cobrada.
            Dim results() As Object = Me.Invoke("CreateUpdateFacturaMesa", New Object() {MesaId, NumFactura, CodCaja, CodApertura, Cobrada})
            ' Returns results(0) without a cast, so a missing return element yields Nothing.
            Return results(0)
        End Function
        
        ''' <summary>
        ''' Forwards all five values plus Nothing as userState.
        ''' </summary>
        Public Overloads Sub CreateUpdateFacturaMesaAsync(ByVal MesaId As String, ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal Cobrada As Boolean)
            Me.CreateUpdateFacturaMesaAsync(MesaId, NumFactura, CodCaja, CodApertura, Cobrada, Nothing)
        End Sub
        
        ''' <summary>
        ''' The full overload caches its callback and sends the same five-element array as the
        ''' blocking form.
        ''' </summary>
        Public Overloads Sub CreateUpdateFacturaMesaAsync(ByVal MesaId As String, ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal Cobrada As Boolean, ByVal userState As Object)
            If (Me.CreateUpdateFacturaMesaOperationCompleted Is Nothing) Then
                Me.CreateUpdateFacturaMesaOperationCompleted = AddressOf Me.OnCreateUpdateFacturaMesaOperationCompleted
            End If
            Me.InvokeAsync("CreateUpdateFacturaMesa", New Object() {MesaId, NumFactura, CodCaja, CodApertura, Cobrada}, Me.CreateUpdateFacturaMesaOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateUpdateFacturaMesaOperationCompleted(ByVal arg As Object)
            ' The create-or-update reply, including any failure it reports, is lost when no
            ' handler is attached to CreateUpdateFacturaMesaCompleted.
            If (Not (Me.CreateUpdateFacturaMesaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateUpdateFacturaMesaCompleted(Me, New CreateUpdateFacturaMesaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Writes one comment row keyed by invoice, article, warehouse, register and opening, and
        ''' returns the raw first result as Object.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateFacturaComentarios", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateFacturaComentarios(ByVal NumFactura As String, ByVal CodArticulo As String, ByVal CodAlmacen As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal Comentario As String) As Object
            ' The six values must keep this exact order. Comentario goes last and is sent as plain
            ' text in its XML element.
            Dim results() As Object = Me.Invoke("CreateFacturaComentarios", New Object() {NumFactura, CodArticulo, CodAlmacen, CodCaja, CodApertura, Comentario})
            ' No cast is applied, so the caller gets the deserialized return value as is.
            Return results(0)
        End Function
        
        ''' <summary>
        ''' Forwards the six values with Nothing as userState.
        ''' </summary>
        Public Overloads Sub CreateFacturaComentariosAsync(ByVal NumFactura As String, ByVal CodArticulo As String, ByVal CodAlmacen As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal Comentario As String)
            Me.CreateFacturaComentariosAsync(NumFactura, CodArticulo, CodAlmacen, CodCaja, CodApertura, Comentario, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same caching-then-InvokeAsync sequence. The argument array mirrors the blocking call
        ''' element for element.
        ''' </summary>
        Public Overloads Sub CreateFacturaComentariosAsync(ByVal NumFactura As String, ByVal CodArticulo As String, ByVal CodAlmacen As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal Comentario As String, ByVal userState As Object)
            If (Me.CreateFacturaComentariosOperationCompleted Is Nothing) Then
                Me.CreateFacturaComentariosOperationCompleted = AddressOf Me.OnCreateFacturaComentariosOperationCompleted
            End If
            Me.InvokeAsync("CreateFacturaComentarios", New Object() {NumFactura, CodArticulo, CodAlmacen, CodCaja, CodApertura, Comentario}, Me.CreateFacturaComentariosOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateFacturaComentariosOperationCompleted(ByVal arg As Object)
            ' A comment insert that completes with no subscriber gives no signal of success or
            ' failure.
            If (Not (Me.CreateFacturaComentariosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateFacturaComentariosCompleted(Me, New CreateFacturaComentariosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends an old key and a new key as strings and returns the server's String reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateLlaveDevoluciones", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateLlaveDevoluciones(ByVal llaveAnterior As String, ByVal llaveNueva As String) As String
            ' llaveAnterior must come before llaveNueva. Swapping them sends the two keys under
            ' each other's element names.
            Dim results() As Object = Me.Invoke("UpdateLlaveDevoluciones", New Object() {llaveAnterior, llaveNueva})
            ' CType to String yields Nothing when the response has no return element.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards both keys with Nothing as userState.
        ''' </summary>
        Public Overloads Sub UpdateLlaveDevolucionesAsync(ByVal llaveAnterior As String, ByVal llaveNueva As String)
            Me.UpdateLlaveDevolucionesAsync(llaveAnterior, llaveNueva, Nothing)
        End Sub
        
        ''' <summary>
        ''' The completion delegate is created on first use and reused afterwards.
        ''' </summary>
        Public Overloads Sub UpdateLlaveDevolucionesAsync(ByVal llaveAnterior As String, ByVal llaveNueva As String, ByVal userState As Object)
            If (Me.UpdateLlaveDevolucionesOperationCompleted Is Nothing) Then
                Me.UpdateLlaveDevolucionesOperationCompleted = AddressOf Me.OnUpdateLlaveDevolucionesOperationCompleted
            End If
            Me.InvokeAsync("UpdateLlaveDevoluciones", New Object() {llaveAnterior, llaveNueva}, Me.UpdateLlaveDevolucionesOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateLlaveDevolucionesOperationCompleted(ByVal arg As Object)
            ' Raises UpdateLlaveDevolucionesCompleted only when a handler is attached.
            If (Not (Me.UpdateLlaveDevolucionesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateLlaveDevolucionesCompleted(Me, New UpdateLlaveDevolucionesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetFacturasenEsperaNuevoMesas", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFacturasenEsperaNuevoMesas(ByVal MesaId As String) As System.Data.DataSet
            ' Only MesaId is sent, and the reply is returned as a DataSet. A missing reply becomes
            ' Nothing.
            Dim results() As Object = Me.Invoke("GetFacturasenEsperaNuevoMesas", New Object() {MesaId})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetFacturasenEsperaNuevoMesasAsync(ByVal MesaId As String)
            Me.GetFacturasenEsperaNuevoMesasAsync(MesaId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Caches the callback for GetFacturasenEsperaNuevoMesas and starts the call with the
        ''' single table id.
        ''' </summary>
        Public Overloads Sub GetFacturasenEsperaNuevoMesasAsync(ByVal MesaId As String, ByVal userState As Object)
            If (Me.GetFacturasenEsperaNuevoMesasOperationCompleted Is Nothing) Then
                Me.GetFacturasenEsperaNuevoMesasOperationCompleted = AddressOf Me.OnGetFacturasenEsperaNuevoMesasOperationCompleted
            End If
            Me.InvokeAsync("GetFacturasenEsperaNuevoMesas", New Object() {MesaId}, Me.GetFacturasenEsperaNuevoMesasOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFacturasenEsperaNuevoMesasOperationCompleted(ByVal arg As Object)
            ' The reply is dropped if no handler is attached.
            If (Not (Me.GetFacturasenEsperaNuevoMesasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFacturasenEsperaNuevoMesasCompleted(Me, New GetFacturasenEsperaNuevoMesasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the most parameters in this file: nine values covering invoice, article, register,
        ''' opening, user, date, returned quantity, order slip and table. It returns the server's
        ''' String reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/InsertarDevolucionArticuloLinea", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InsertarDevolucionArticuloLinea(ByVal NumFactura As String, ByVal CodArticulo As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal IdUsuario As String, ByVal Fecha As Date, ByVal CantidadDevuelta As Decimal, ByVal Comanda As String, ByVal MesaId As String) As String
            ' Fecha is serialized as an XML dateTime and CantidadDevuelta as an XML decimal, so
            ' the quantity keeps its exact decimal value, for example 1.5 stays 1.5. The array
            ' order must match the nine parameters one for one.
            Dim results() As Object = Me.Invoke("InsertarDevolucionArticuloLinea", New Object() {NumFactura, CodArticulo, CodCaja, CodApertura, IdUsuario, Fecha, CantidadDevuelta, Comanda, MesaId})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards all nine values with Nothing as userState.
        ''' </summary>
        Public Overloads Sub InsertarDevolucionArticuloLineaAsync(ByVal NumFactura As String, ByVal CodArticulo As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal IdUsuario As String, ByVal Fecha As Date, ByVal CantidadDevuelta As Decimal, ByVal Comanda As String, ByVal MesaId As String)
            Me.InsertarDevolucionArticuloLineaAsync(NumFactura, CodArticulo, CodCaja, CodApertura, IdUsuario, Fecha, CantidadDevuelta, Comanda, MesaId, Nothing)
        End Sub
        
        ''' <summary>
        ''' The nine values plus userState reach InvokeAsync in the same order as in the blocking
        ''' call.
        ''' </summary>
        Public Overloads Sub InsertarDevolucionArticuloLineaAsync(ByVal NumFactura As String, ByVal CodArticulo As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal IdUsuario As String, ByVal Fecha As Date, ByVal CantidadDevuelta As Decimal, ByVal Comanda As String, ByVal MesaId As String, ByVal userState As Object)
            If (Me.InsertarDevolucionArticuloLineaOperationCompleted Is Nothing) Then
                Me.InsertarDevolucionArticuloLineaOperationCompleted = AddressOf Me.OnInsertarDevolucionArticuloLineaOperationCompleted
            End If
            Me.InvokeAsync("InsertarDevolucionArticuloLinea", New Object() {NumFactura, CodArticulo, CodCaja, CodApertura, IdUsuario, Fecha, CantidadDevuelta, Comanda, MesaId}, Me.InsertarDevolucionArticuloLineaOperationCompleted, userState)
        End Sub
        
        Private Sub OnInsertarDevolucionArticuloLineaOperationCompleted(ByVal arg As Object)
            ' An unsubscribed completion of the return insert is discarded, along with any error.
            If (Not (Me.InsertarDevolucionArticuloLineaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent InsertarDevolucionArticuloLineaCompleted(Me, New InsertarDevolucionArticuloLineaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetAllMenuItemsTipos", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllMenuItemsTipos() As System.Data.DataSet
            ' Parameterless query: the empty array created with upper bound -1 carries no
            ' arguments.
            Dim results() As Object = Me.Invoke("GetAllMenuItemsTipos", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetAllMenuItemsTiposAsync()
            Me.GetAllMenuItemsTiposAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily stores the completion delegate, then sends the empty argument array without
        ''' blocking.
        ''' </summary>
        Public Overloads Sub GetAllMenuItemsTiposAsync(ByVal userState As Object)
            If (Me.GetAllMenuItemsTiposOperationCompleted Is Nothing) Then
                Me.GetAllMenuItemsTiposOperationCompleted = AddressOf Me.OnGetAllMenuItemsTiposOperationCompleted
            End If
            Me.InvokeAsync("GetAllMenuItemsTipos", New Object(-1) {}, Me.GetAllMenuItemsTiposOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAllMenuItemsTiposOperationCompleted(ByVal arg As Object)
            ' Skips the event when no handler is attached.
            If (Not (Me.GetAllMenuItemsTiposCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllMenuItemsTiposCompleted(Me, New GetAllMenuItemsTiposCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetAllMenuItemsComponentes", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllMenuItemsComponentes() As System.Data.DataSet
            ' Blocks until the components DataSet arrives, sending no arguments.
            Dim results() As Object = Me.Invoke("GetAllMenuItemsComponentes", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState to the overload that takes a state object.
        ''' </summary>
        Public Overloads Sub GetAllMenuItemsComponentesAsync()
            Me.GetAllMenuItemsComponentesAsync(Nothing)
        End Sub
        
    End Class
    
End Namespace
