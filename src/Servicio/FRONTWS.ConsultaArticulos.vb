' Client-side SOAP proxy operations for a remote service that handles article lookups, price
' lists, credit and debit note concepts and stock updates; each operation comes as a blocking
' function, a pair of Async overloads and a private completion handler. The blocking function
' packs its arguments, in declared order, into an object array for the inherited Invoke and casts
' the first returned element, which is a DataSet for the queries and a String for the two stock
' updates. Each Async overload stores a delegate to its private handler in a per-operation field
' the first time it runs, then starts InvokeAsync. When the request ends, the base class calls
' that handler, which copies results, error, cancellation flag and user state into the operation's
' own event arguments and raises its Completed event. Each operation declares the
' AutorizationTokenValue member as a SOAP header, so whatever that member holds when a request is
' built travels with it.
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
        ''' Completion callback for the GetArticuloServicio operation; InvokeAsync calls it with an
        ''' InvokeCompletedEventArgs once the request has finished, whether it succeeded, failed or
        ''' was cancelled, and it turns that into the typed GetArticuloServicioCompleted event.
        ''' </summary>
        Private Sub OnGetArticuloServicioOperationCompleted(ByVal arg As Object)
            ' GetArticuloServicioCompletedEvent is the hidden delegate field Visual Basic
            ' generates for the event; it is Nothing when no handler is attached, and then the
            ' outcome of the call, including any error, is dropped without building event
            ' arguments.
            If (Not (Me.GetArticuloServicioCompletedEvent) Is Nothing) Then
                ' The cast throws InvalidCastException if arg is anything other than
                ' InvokeCompletedEventArgs, which is the type InvokeAsync hands to its callback.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Failures are not thrown on this path: a transport error or SOAP fault arrives in
                ' invokeArgs.Error and a CancelAsync call sets Cancelled, so subscribers must
                ' check both before they read the result.
                RaiseEvent GetArticuloServicioCompleted(Me, New GetArticuloServicioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The header attribute makes the proxy write the AutorizationTokenValue member into this
        ''' request's envelope; with Literal use and Wrapped style, the parameters travel as child
        ''' elements of a single element named after the operation, in the request namespace given
        ''' here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetArticuloConsultaPrecio", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArticuloConsultaPrecio(ByVal CodigoBarra As String) As System.Data.DataSet
            ' Invoke finds the SOAP mapping through the method name string, which must equal this
            ' function's own name, and it blocks the calling thread until a response or fault
            ' arrives; a fault surfaces as a thrown SoapException.
            Dim results() As Object = Me.Invoke("GetArticuloConsultaPrecio", New Object() {CodigoBarra})
            ' Element zero of the returned array is the operation's return value; if the response
            ' carries no result, it is Nothing and so is the returned DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' This overload starts the call with no user state, so the Completed event reports
        ''' UserState as Nothing and cannot tell this call apart from other stateless calls to the
        ''' same operation.
        ''' </summary>
        Public Overloads Sub GetArticuloConsultaPrecioAsync(ByVal CodigoBarra As String)
            Me.GetArticuloConsultaPrecioAsync(CodigoBarra, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the barcode price query without blocking; the result reaches the caller only
        ''' through GetArticuloConsultaPrecioCompleted, and userState comes back untouched in the
        ''' event arguments and is also the token that CancelAsync accepts to cancel this call.
        ''' </summary>
        Public Overloads Sub GetArticuloConsultaPrecioAsync(ByVal CodigoBarra As String, ByVal userState As Object)
            ' The delegate is created on first use and cached in the field, so every later
            ' asynchronous call to this operation reuses the same instance.
            If (Me.GetArticuloConsultaPrecioOperationCompleted Is Nothing) Then
                Me.GetArticuloConsultaPrecioOperationCompleted = AddressOf Me.OnGetArticuloConsultaPrecioOperationCompleted
            End If
            ' InvokeAsync returns at once; the callback runs later with the single argument
            ' CodigoBarra, sent as a one-element array.
            Me.InvokeAsync("GetArticuloConsultaPrecio", New Object() {CodigoBarra}, Me.GetArticuloConsultaPrecioOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' It is skipped entirely when nothing subscribes to GetArticuloConsultaPrecioCompleted;
        ''' otherwise it re-raises the base class outcome with typed event arguments.
        ''' </summary>
        Private Sub OnGetArticuloConsultaPrecioOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetArticuloConsultaPrecioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetArticuloConsultaPrecioCompleted(Me, New GetArticuloConsultaPrecioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Like the plain barcode query, but the service also receives a price-list code; both
        ''' strings go out as elements of the wrapped request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetArticuloConsultaPrecioByListaPrecio", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArticuloConsultaPrecioByListaPrecio(ByVal CodigoBarra As String, ByVal CodListaPrecio As String) As System.Data.DataSet
            ' Arguments are matched to request elements by position, so swapping CodigoBarra and
            ' CodListaPrecio in this array would send each value under the other's name.
            Dim results() As Object = Me.Invoke("GetArticuloConsultaPrecioByListaPrecio", New Object() {CodigoBarra, CodListaPrecio})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state to the three-argument overload.
        ''' </summary>
        Public Overloads Sub GetArticuloConsultaPrecioByListaPrecioAsync(ByVal CodigoBarra As String, ByVal CodListaPrecio As String)
            Me.GetArticuloConsultaPrecioByListaPrecioAsync(CodigoBarra, CodListaPrecio, Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate is cached on first use and InvokeAsync is then started; the outcome arrives
        ''' through GetArticuloConsultaPrecioByListaPrecioCompleted, and userState is echoed back
        ''' there.
        ''' </summary>
        Public Overloads Sub GetArticuloConsultaPrecioByListaPrecioAsync(ByVal CodigoBarra As String, ByVal CodListaPrecio As String, ByVal userState As Object)
            If (Me.GetArticuloConsultaPrecioByListaPrecioOperationCompleted Is Nothing) Then
                Me.GetArticuloConsultaPrecioByListaPrecioOperationCompleted = AddressOf Me.OnGetArticuloConsultaPrecioByListaPrecioOperationCompleted
            End If
            Me.InvokeAsync("GetArticuloConsultaPrecioByListaPrecio", New Object() {CodigoBarra, CodListaPrecio}, Me.GetArticuloConsultaPrecioByListaPrecioOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetArticuloConsultaPrecioByListaPrecioCompleted only when a handler is attached;
        ''' errors and cancellation travel inside the event arguments.
        ''' </summary>
        Private Sub OnGetArticuloConsultaPrecioByListaPrecioOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetArticuloConsultaPrecioByListaPrecioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetArticuloConsultaPrecioByListaPrecioCompleted(Me, New GetArticuloConsultaPrecioByListaPrecioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Queries by warehouse code and price-list code and returns the whole answer in one
        ''' DataSet; the paged variant below adds a text filter and page parameters.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetArticuloTodosBusquedaAlmacen", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArticuloTodosBusquedaAlmacen(ByVal CodAlmacen As String, ByVal CodListaPrecio As String) As System.Data.DataSet
            ' The order is warehouse code, then price-list code, the same order as the parameter
            ' list.
            Dim results() As Object = Me.Invoke("GetArticuloTodosBusquedaAlmacen", New Object() {CodAlmacen, CodListaPrecio})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state to the full overload.
        ''' </summary>
        Public Overloads Sub GetArticuloTodosBusquedaAlmacenAsync(ByVal CodAlmacen As String, ByVal CodListaPrecio As String)
            Me.GetArticuloTodosBusquedaAlmacenAsync(CodAlmacen, CodListaPrecio, Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate is stored on first use, then the request starts without blocking; the
        ''' result is reported through GetArticuloTodosBusquedaAlmacenCompleted.
        ''' </summary>
        Public Overloads Sub GetArticuloTodosBusquedaAlmacenAsync(ByVal CodAlmacen As String, ByVal CodListaPrecio As String, ByVal userState As Object)
            If (Me.GetArticuloTodosBusquedaAlmacenOperationCompleted Is Nothing) Then
                Me.GetArticuloTodosBusquedaAlmacenOperationCompleted = AddressOf Me.OnGetArticuloTodosBusquedaAlmacenOperationCompleted
            End If
            Me.InvokeAsync("GetArticuloTodosBusquedaAlmacen", New Object() {CodAlmacen, CodListaPrecio}, Me.GetArticuloTodosBusquedaAlmacenOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds GetArticuloTodosBusquedaAlmacenCompletedEventArgs from the raw results only if
        ''' someone is listening.
        ''' </summary>
        Private Sub OnGetArticuloTodosBusquedaAlmacenOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetArticuloTodosBusquedaAlmacenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetArticuloTodosBusquedaAlmacenCompleted(Me, New GetArticuloTodosBusquedaAlmacenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The proxy checks neither paginaActual nor tamanoPagina, so zero or negative values reach
        ''' the service unchanged and how they are handled depends on the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetArticulosPaginadosBusqueda", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArticulosPaginadosBusqueda(ByVal CodAlmacen As String, ByVal CodListaPrecio As String, ByVal filtroTexto As String, ByVal paginaActual As Integer, ByVal tamanoPagina As Integer) As System.Data.DataSet
            ' The five values keep their declared order, with the integers boxed; for example,
            ' warehouse "01", list "A", filter "tor", page 2 and size 20 become the array {"01",
            ' "A", "tor", 2, 20}.
            Dim results() As Object = Me.Invoke("GetArticulosPaginadosBusqueda", New Object() {CodAlmacen, CodListaPrecio, filtroTexto, paginaActual, tamanoPagina})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state to the six-argument overload.
        ''' </summary>
        Public Overloads Sub GetArticulosPaginadosBusquedaAsync(ByVal CodAlmacen As String, ByVal CodListaPrecio As String, ByVal filtroTexto As String, ByVal paginaActual As Integer, ByVal tamanoPagina As Integer)
            Me.GetArticulosPaginadosBusquedaAsync(CodAlmacen, CodListaPrecio, filtroTexto, paginaActual, tamanoPagina, Nothing)
        End Sub
        
        ''' <summary>
        ''' Each page request is a separate asynchronous call; several may be outstanding at once,
        ''' and a distinct userState lets the Completed handler match each result to the page it
        ''' asked for.
        ''' </summary>
        Public Overloads Sub GetArticulosPaginadosBusquedaAsync(ByVal CodAlmacen As String, ByVal CodListaPrecio As String, ByVal filtroTexto As String, ByVal paginaActual As Integer, ByVal tamanoPagina As Integer, ByVal userState As Object)
            If (Me.GetArticulosPaginadosBusquedaOperationCompleted Is Nothing) Then
                Me.GetArticulosPaginadosBusquedaOperationCompleted = AddressOf Me.OnGetArticulosPaginadosBusquedaOperationCompleted
            End If
            ' The argument array must match the synchronous version's order so the same request
            ' elements are produced.
            Me.InvokeAsync("GetArticulosPaginadosBusqueda", New Object() {CodAlmacen, CodListaPrecio, filtroTexto, paginaActual, tamanoPagina}, Me.GetArticulosPaginadosBusquedaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetArticulosPaginadosBusquedaCompleted only when subscribed; a failed page shows
        ''' up in Error, not as an exception.
        ''' </summary>
        Private Sub OnGetArticulosPaginadosBusquedaOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetArticulosPaginadosBusquedaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetArticulosPaginadosBusquedaCompleted(Me, New GetArticulosPaginadosBusquedaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The filter text comes first here, before the warehouse and price-list codes, unlike the
        ''' paged query where it is third; callers moving between the two must reorder their
        ''' arguments.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetArticuloTodosBusquedaByFiltro", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArticuloTodosBusquedaByFiltro(ByVal Filtro As String, ByVal CodAlmacen As String, ByVal CodListaPrecio As String) As System.Data.DataSet
            ' The array follows this method's own parameter order: Filtro, CodAlmacen,
            ' CodListaPrecio.
            Dim results() As Object = Me.Invoke("GetArticuloTodosBusquedaByFiltro", New Object() {Filtro, CodAlmacen, CodListaPrecio})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state to the four-argument overload.
        ''' </summary>
        Public Overloads Sub GetArticuloTodosBusquedaByFiltroAsync(ByVal Filtro As String, ByVal CodAlmacen As String, ByVal CodListaPrecio As String)
            Me.GetArticuloTodosBusquedaByFiltroAsync(Filtro, CodAlmacen, CodListaPrecio, Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate is cached on first use, then the request is started; the result arrives
        ''' through GetArticuloTodosBusquedaByFiltroCompleted.
        ''' </summary>
        Public Overloads Sub GetArticuloTodosBusquedaByFiltroAsync(ByVal Filtro As String, ByVal CodAlmacen As String, ByVal CodListaPrecio As String, ByVal userState As Object)
            If (Me.GetArticuloTodosBusquedaByFiltroOperationCompleted Is Nothing) Then
                Me.GetArticuloTodosBusquedaByFiltroOperationCompleted = AddressOf Me.OnGetArticuloTodosBusquedaByFiltroOperationCompleted
            End If
            Me.InvokeAsync("GetArticuloTodosBusquedaByFiltro", New Object() {Filtro, CodAlmacen, CodListaPrecio}, Me.GetArticuloTodosBusquedaByFiltroOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' With no subscriber, the result of the filtered search is dropped.
        ''' </summary>
        Private Sub OnGetArticuloTodosBusquedaByFiltroOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetArticuloTodosBusquedaByFiltroCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetArticuloTodosBusquedaByFiltroCompleted(Me, New GetArticuloTodosBusquedaByFiltroCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends only the filter text; no warehouse or price list goes with the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetArticulosBusquedaByFiltro", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArticulosBusquedaByFiltro(ByVal Filtro As String) As System.Data.DataSet
            ' A single-element argument array carries Filtro.
            Dim results() As Object = Me.Invoke("GetArticulosBusquedaByFiltro", New Object() {Filtro})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state to the two-argument overload.
        ''' </summary>
        Public Overloads Sub GetArticulosBusquedaByFiltroAsync(ByVal Filtro As String)
            Me.GetArticulosBusquedaByFiltroAsync(Filtro, Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate is created lazily and reused; the outcome is raised as
        ''' GetArticulosBusquedaByFiltroCompleted.
        ''' </summary>
        Public Overloads Sub GetArticulosBusquedaByFiltroAsync(ByVal Filtro As String, ByVal userState As Object)
            If (Me.GetArticulosBusquedaByFiltroOperationCompleted Is Nothing) Then
                Me.GetArticulosBusquedaByFiltroOperationCompleted = AddressOf Me.OnGetArticulosBusquedaByFiltroOperationCompleted
            End If
            Me.InvokeAsync("GetArticulosBusquedaByFiltro", New Object() {Filtro}, Me.GetArticulosBusquedaByFiltroOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The typed event is raised only when a handler is attached.
        ''' </summary>
        Private Sub OnGetArticulosBusquedaByFiltroOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetArticulosBusquedaByFiltroCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetArticulosBusquedaByFiltroCompleted(Me, New GetArticulosBusquedaByFiltroCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no parameters; the request carries only the header and the empty wrapper element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetConceptosNotaCreditoDebitoFinancieras", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetConceptosNotaCreditoDebitoFinancieras() As System.Data.DataSet
            ' New Object(-1) {} has an upper bound of -1, giving a zero-length array, so no
            ' parameter elements are written.
            Dim results() As Object = Me.Invoke("GetConceptosNotaCreditoDebitoFinancieras", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state to the overload below.
        ''' </summary>
        Public Overloads Sub GetConceptosNotaCreditoDebitoFinancierasAsync()
            Me.GetConceptosNotaCreditoDebitoFinancierasAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' The empty argument array matches the synchronous call; the result is raised as
        ''' GetConceptosNotaCreditoDebitoFinancierasCompleted.
        ''' </summary>
        Public Overloads Sub GetConceptosNotaCreditoDebitoFinancierasAsync(ByVal userState As Object)
            If (Me.GetConceptosNotaCreditoDebitoFinancierasOperationCompleted Is Nothing) Then
                Me.GetConceptosNotaCreditoDebitoFinancierasOperationCompleted = AddressOf Me.OnGetConceptosNotaCreditoDebitoFinancierasOperationCompleted
            End If
            Me.InvokeAsync("GetConceptosNotaCreditoDebitoFinancieras", New Object(-1) {}, Me.GetConceptosNotaCreditoDebitoFinancierasOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' It returns without raising anything when no handler is subscribed.
        ''' </summary>
        Private Sub OnGetConceptosNotaCreditoDebitoFinancierasOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetConceptosNotaCreditoDebitoFinancierasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetConceptosNotaCreditoDebitoFinancierasCompleted(Me, New GetConceptosNotaCreditoDebitoFinancierasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Looks up a concept by Codigo together with a price-list code; both are plain strings and
        ''' the proxy does no validation, so empty or Nothing values go to the service as they are.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetConceptosNotaCreditoDebitoFinancierasByCodigo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetConceptosNotaCreditoDebitoFinancierasByCodigo(ByVal Codigo As String, ByVal CodListaPrecio As String) As System.Data.DataSet
            ' Codigo comes first and the price-list code second, matching the declared parameters.
            Dim results() As Object = Me.Invoke("GetConceptosNotaCreditoDebitoFinancierasByCodigo", New Object() {Codigo, CodListaPrecio})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state to the three-argument overload.
        ''' </summary>
        Public Overloads Sub GetConceptosNotaCreditoDebitoFinancierasByCodigoAsync(ByVal Codigo As String, ByVal CodListaPrecio As String)
            Me.GetConceptosNotaCreditoDebitoFinancierasByCodigoAsync(Codigo, CodListaPrecio, Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate is cached on first use; the outcome arrives as
        ''' GetConceptosNotaCreditoDebitoFinancierasByCodigoCompleted.
        ''' </summary>
        Public Overloads Sub GetConceptosNotaCreditoDebitoFinancierasByCodigoAsync(ByVal Codigo As String, ByVal CodListaPrecio As String, ByVal userState As Object)
            If (Me.GetConceptosNotaCreditoDebitoFinancierasByCodigoOperationCompleted Is Nothing) Then
                Me.GetConceptosNotaCreditoDebitoFinancierasByCodigoOperationCompleted = AddressOf Me.OnGetConceptosNotaCreditoDebitoFinancierasByCodigoOperationCompleted
            End If
            Me.InvokeAsync("GetConceptosNotaCreditoDebitoFinancierasByCodigo", New Object() {Codigo, CodListaPrecio}, Me.GetConceptosNotaCreditoDebitoFinancierasByCodigoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Error and Cancelled are passed through, so subscribers see failures here rather than as
        ''' exceptions.
        ''' </summary>
        Private Sub OnGetConceptosNotaCreditoDebitoFinancierasByCodigoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetConceptosNotaCreditoDebitoFinancierasByCodigoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetConceptosNotaCreditoDebitoFinancierasByCodigoCompleted(Me, New GetConceptosNotaCreditoDebitoFinancierasByCodigoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A parameterless query; only the SOAP header distinguishes one caller's request from
        ''' another's.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetArticulosVentaControlada", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArticulosVentaControlada() As System.Data.DataSet
            ' The zero-length array means an empty request wrapper.
            Dim results() As Object = Me.Invoke("GetArticulosVentaControlada", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state to the overload below.
        ''' </summary>
        Public Overloads Sub GetArticulosVentaControladaAsync()
            Me.GetArticulosVentaControladaAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate is cached on first use, then InvokeAsync starts the request with no
        ''' arguments.
        ''' </summary>
        Public Overloads Sub GetArticulosVentaControladaAsync(ByVal userState As Object)
            If (Me.GetArticulosVentaControladaOperationCompleted Is Nothing) Then
                Me.GetArticulosVentaControladaOperationCompleted = AddressOf Me.OnGetArticulosVentaControladaOperationCompleted
            End If
            Me.InvokeAsync("GetArticulosVentaControlada", New Object(-1) {}, Me.GetArticulosVentaControladaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetArticulosVentaControladaCompleted only when subscribed.
        ''' </summary>
        Private Sub OnGetArticulosVentaControladaOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetArticulosVentaControladaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetArticulosVentaControladaCompleted(Me, New GetArticulosVentaControladaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Another parameterless query; its DataSet contents are defined entirely by the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetValidacionServiciosDelivery", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetValidacionServiciosDelivery() As System.Data.DataSet
            ' The zero-length argument array is passed just as for the other parameterless
            ' operations.
            Dim results() As Object = Me.Invoke("GetValidacionServiciosDelivery", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state to the overload below.
        ''' </summary>
        Public Overloads Sub GetValidacionServiciosDeliveryAsync()
            Me.GetValidacionServiciosDeliveryAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' The lazily cached delegate routes the result to GetValidacionServiciosDeliveryCompleted.
        ''' </summary>
        Public Overloads Sub GetValidacionServiciosDeliveryAsync(ByVal userState As Object)
            If (Me.GetValidacionServiciosDeliveryOperationCompleted Is Nothing) Then
                Me.GetValidacionServiciosDeliveryOperationCompleted = AddressOf Me.OnGetValidacionServiciosDeliveryOperationCompleted
            End If
            Me.InvokeAsync("GetValidacionServiciosDelivery", New Object(-1) {}, Me.GetValidacionServiciosDeliveryOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' With no subscriber, the outcome is dropped, including any fault.
        ''' </summary>
        Private Sub OnGetValidacionServiciosDeliveryOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetValidacionServiciosDeliveryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetValidacionServiciosDeliveryCompleted(Me, New GetValidacionServiciosDeliveryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' It takes the same two arguments as GetArticuloConsultaPrecioByListaPrecio but is a
        ''' distinct operation with its own SOAPAction, so the two cannot be swapped without the
        ''' server treating the request differently.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetArticuloConsultaPrecioByListaPrecioVarios", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArticuloConsultaPrecioByListaPrecioVarios(ByVal CodigoBarra As String, ByVal CodListaPrecio As String) As System.Data.DataSet
            ' The barcode comes first and the price-list code second, the same order as the
            ' single-list variant.
            Dim results() As Object = Me.Invoke("GetArticuloConsultaPrecioByListaPrecioVarios", New Object() {CodigoBarra, CodListaPrecio})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state to the three-argument overload.
        ''' </summary>
        Public Overloads Sub GetArticuloConsultaPrecioByListaPrecioVariosAsync(ByVal CodigoBarra As String, ByVal CodListaPrecio As String)
            Me.GetArticuloConsultaPrecioByListaPrecioVariosAsync(CodigoBarra, CodListaPrecio, Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate is created on first use; the result is raised as
        ''' GetArticuloConsultaPrecioByListaPrecioVariosCompleted.
        ''' </summary>
        Public Overloads Sub GetArticuloConsultaPrecioByListaPrecioVariosAsync(ByVal CodigoBarra As String, ByVal CodListaPrecio As String, ByVal userState As Object)
            If (Me.GetArticuloConsultaPrecioByListaPrecioVariosOperationCompleted Is Nothing) Then
                Me.GetArticuloConsultaPrecioByListaPrecioVariosOperationCompleted = AddressOf Me.OnGetArticuloConsultaPrecioByListaPrecioVariosOperationCompleted
            End If
            Me.InvokeAsync("GetArticuloConsultaPrecioByListaPrecioVarios", New Object() {CodigoBarra, CodListaPrecio}, Me.GetArticuloConsultaPrecioByListaPrecioVariosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The typed event is raised only when a handler is attached.
        ''' </summary>
        Private Sub OnGetArticuloConsultaPrecioByListaPrecioVariosOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetArticuloConsultaPrecioByListaPrecioVariosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetArticuloConsultaPrecioByListaPrecioVariosCompleted(Me, New GetArticuloConsultaPrecioByListaPrecioVariosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a stock quantity for an article in a warehouse and returns the service's String
        ''' reply instead of a DataSet; the meaning of that string is set by the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateExistencia", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateExistencia(ByVal CodArticulo As String, ByVal CodigoAlmacen As String, ByVal Existencia As Decimal) As String
            ' Existencia is serialized as xsd:decimal in culture-invariant form, so 12,5 in a
            ' comma-decimal locale is sent as 12.5.
            Dim results() As Object = Me.Invoke("UpdateExistencia", New Object() {CodArticulo, CodigoAlmacen, Existencia})
            ' If the response has no result element, the returned String is Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state to the four-argument overload.
        ''' </summary>
        Public Overloads Sub UpdateExistenciaAsync(ByVal CodArticulo As String, ByVal CodigoAlmacen As String, ByVal Existencia As Decimal)
            Me.UpdateExistenciaAsync(CodArticulo, CodigoAlmacen, Existencia, Nothing)
        End Sub
        
        ''' <summary>
        ''' The update runs asynchronously; no retry is made, so a failed update is visible only
        ''' through Error in UpdateExistenciaCompleted.
        ''' </summary>
        Public Overloads Sub UpdateExistenciaAsync(ByVal CodArticulo As String, ByVal CodigoAlmacen As String, ByVal Existencia As Decimal, ByVal userState As Object)
            If (Me.UpdateExistenciaOperationCompleted Is Nothing) Then
                Me.UpdateExistenciaOperationCompleted = AddressOf Me.OnUpdateExistenciaOperationCompleted
            End If
            Me.InvokeAsync("UpdateExistencia", New Object() {CodArticulo, CodigoAlmacen, Existencia}, Me.UpdateExistenciaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises UpdateExistenciaCompleted only when subscribed, so an unobserved update failure
        ''' leaves no trace.
        ''' </summary>
        Private Sub OnUpdateExistenciaOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateExistenciaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateExistenciaCompleted(Me, New UpdateExistenciaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The lot variant puts Lote first, ahead of the article, warehouse and quantity that
        ''' UpdateExistencia takes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateExistenciaLote", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateExistenciaLote(ByVal Lote As String, ByVal CodArticulo As String, ByVal CodigoAlmacen As String, ByVal Existencia As Decimal) As String
            ' The order Lote, CodArticulo, CodigoAlmacen, Existencia must match the parameter
            ' list, because the arguments are matched by position.
            Dim results() As Object = Me.Invoke("UpdateExistenciaLote", New Object() {Lote, CodArticulo, CodigoAlmacen, Existencia})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state to the five-argument overload.
        ''' </summary>
        Public Overloads Sub UpdateExistenciaLoteAsync(ByVal Lote As String, ByVal CodArticulo As String, ByVal CodigoAlmacen As String, ByVal Existencia As Decimal)
            Me.UpdateExistenciaLoteAsync(Lote, CodArticulo, CodigoAlmacen, Existencia, Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate is cached on first use; the reply string arrives through
        ''' UpdateExistenciaLoteCompleted.
        ''' </summary>
        Public Overloads Sub UpdateExistenciaLoteAsync(ByVal Lote As String, ByVal CodArticulo As String, ByVal CodigoAlmacen As String, ByVal Existencia As Decimal, ByVal userState As Object)
            If (Me.UpdateExistenciaLoteOperationCompleted Is Nothing) Then
                Me.UpdateExistenciaLoteOperationCompleted = AddressOf Me.OnUpdateExistenciaLoteOperationCompleted
            End If
            Me.InvokeAsync("UpdateExistenciaLote", New Object() {Lote, CodArticulo, CodigoAlmacen, Existencia}, Me.UpdateExistenciaLoteOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' As with the other handlers, it does nothing unless UpdateExistenciaLoteCompleted has a
        ''' subscriber.
        ''' </summary>
        Private Sub OnUpdateExistenciaLoteOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateExistenciaLoteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateExistenciaLoteCompleted(Me, New UpdateExistenciaLoteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
