' Client-side calls to a SOAP web service that reads and synchronizes articles, stock per
' warehouse, prices and price lists. Each operation comes in two forms: a blocking function and an
' event-based asynchronous pair. The blocking function hands the operation name and an argument
' array to the inherited Invoke, then casts element zero of the reply to String or DataSet. The
' asynchronous sub stores a completion callback in a per-operation field the first time it runs,
' then passes it to InvokeAsync along with a caller token. When the reply arrives, the matching
' On…Completed handler wraps the framework's InvokeCompletedEventArgs in an operation-specific
' argument object and raises the operation's event if anyone has subscribed. Read operations
' filter by a day count, a timestamp string or a warehouse code. Synchronize operations upload a
' DataSet and get a string back.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


Namespace ServicioP2K12
    
    Partial Public Class P2K12WS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetArticulosAll2K12Transaccional", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetArticulosAll2K12Transaccional(ByVal DiasAnteriores As Integer) As String
            ' Invoke uses the method name string to find this function's SOAP attribute by
            ' reflection, so the literal must match the function name exactly; renaming one
            ' without the other fails at run time. DiasAnteriores is sent as an int element inside
            ' a wrapper element named after the operation. The client does not check it, so 0 or a
            ' negative count reaches the server unchanged. The call blocks until the reply
            ' arrives, and a SOAP fault surfaces as a SoapException.
            Dim results() As Object = Me.Invoke("ProfitGetArticulosAll2K12Transaccional", New Object() {DiasAnteriores})
            ' Index zero of the response array holds the operation's return value. CType passes
            ' Nothing through, so a reply without a value yields Nothing, not an empty string.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProfitGetArticulosAll2K12TransaccionalAsync(ByVal DiasAnteriores As Integer)
            ' Nothing as user state gives the completion no distinguishing token, so use the
            ' two-argument overload when several calls may be pending at once or when CancelAsync
            ' must target this call.
            Me.ProfitGetArticulosAll2K12TransaccionalAsync(DiasAnteriores, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProfitGetArticulosAll2K12TransaccionalAsync(ByVal DiasAnteriores As Integer, ByVal userState As Object)
            ' The callback delegate is created once per proxy instance and then reused, so every
            ' pending call of this operation shares it. Those calls are told apart only by the
            ' user state carried back in the completion arguments.
            If (Me.ProfitGetArticulosAll2K12TransaccionalOperationCompleted Is Nothing) Then
                Me.ProfitGetArticulosAll2K12TransaccionalOperationCompleted = AddressOf Me.OnProfitGetArticulosAll2K12TransaccionalOperationCompleted
            End If
            ' InvokeAsync returns at once and sends the request in the background. When the
            ' exchange finishes, the framework posts the stored callback through the
            ' synchronization context captured here, so with a UI context the completion event
            ' fires on the calling thread. Failures during the exchange arrive in the Error of the
            ' completion arguments instead of being thrown from this call.
            Me.InvokeAsync("ProfitGetArticulosAll2K12Transaccional", New Object() {DiasAnteriores}, Me.ProfitGetArticulosAll2K12TransaccionalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The parameter is typed Object because SendOrPostCallback takes a single Object; the cast
        ''' below depends on InvokeAsync supplying an InvokeCompletedEventArgs.
        ''' </summary>
        Private Sub OnProfitGetArticulosAll2K12TransaccionalOperationCompleted(ByVal arg As Object)
            ' The …CompletedEvent field is the delegate Visual Basic keeps behind the event. When
            ' it is Nothing, no handler is attached, so no argument object is built and the reply
            ' is discarded.
            If (Not (Me.ProfitGetArticulosAll2K12TransaccionalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied across unchanged. A handler
                ' should check Error and Cancelled before it reads the result, because a failed or
                ' cancelled call carries no reply value.
                RaiseEvent ProfitGetArticulosAll2K12TransaccionalCompleted(Me, New ProfitGetArticulosAll2K12TransaccionalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetArticulosAll2K12Transaccional_By_UltimaModificacio"& _ 
            "n", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetArticulosAll2K12Transaccional_By_UltimaModificacion(ByVal fechahora As String) As String
            ' The action URI in the attribute above is split into two concatenated literals that
            ' together spell the full operation name, so editing it means changing both pieces.
            ' fechahora is sent exactly as given, with no parsing or formatting here, so the
            ' caller must supply the text in whatever format the server accepts.
            Dim results() As Object = Me.Invoke("ProfitGetArticulosAll2K12Transaccional_By_UltimaModificacion", New Object() {fechahora})
            ' This timestamp-filtered article read returns a String, as the day-count variant
            ' does; the stock and price-list reads further down return a DataSet.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProfitGetArticulosAll2K12Transaccional_By_UltimaModificacionAsync(ByVal fechahora As String)
            ' Forwards with a Nothing user state, so the completion handler cannot tell concurrent
            ' calls of this operation apart.
            Me.ProfitGetArticulosAll2K12Transaccional_By_UltimaModificacionAsync(fechahora, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProfitGetArticulosAll2K12Transaccional_By_UltimaModificacionAsync(ByVal fechahora As String, ByVal userState As Object)
            ' This variant has its own callback field and its own event, separate from the
            ' day-count variant, so subscribers of one never see the other's completions.
            If (Me.ProfitGetArticulosAll2K12Transaccional_By_UltimaModificacionOperationCompleted Is Nothing) Then
                Me.ProfitGetArticulosAll2K12Transaccional_By_UltimaModificacionOperationCompleted = AddressOf Me.OnProfitGetArticulosAll2K12Transaccional_By_UltimaModificacionOperationCompleted
            End If
            ' The single-element array carries fechahora as the only member of the request
            ' wrapper, matching the blocking form's argument list.
            Me.InvokeAsync("ProfitGetArticulosAll2K12Transaccional_By_UltimaModificacion", New Object() {fechahora}, Me.ProfitGetArticulosAll2K12Transaccional_By_UltimaModificacionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the timestamp-filtered read finishes; if the reply failed or was cancelled,
        ''' that state is forwarded, not thrown here.
        ''' </summary>
        Private Sub OnProfitGetArticulosAll2K12Transaccional_By_UltimaModificacionOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the string reply of this asynchronous call is lost; attach the
            ' handler before calling the Async sub so a fast reply is not missed.
            If (Not (Me.ProfitGetArticulosAll2K12Transaccional_By_UltimaModificacionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event argument type is specific to this operation, so handlers for the
                ' day-count variant cannot be attached here without matching signatures.
                RaiseEvent ProfitGetArticulosAll2K12Transaccional_By_UltimaModificacionCompleted(Me, New ProfitGetArticulosAll2K12Transaccional_By_UltimaModificacionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitSincronizarArticulos2K12", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarArticulos2K12(ByVal Datos As System.Data.DataSet, ByVal CodigoAlmacen As String, ByVal CodListaPrecio As String) As String
            ' The array order Datos, CodigoAlmacen, CodListaPrecio must follow the parameter list,
            ' because values are matched to parameters by position. The DataSet is written into
            ' the request as XML with its schema and rows, so a large set makes a large message,
            ' and this call blocks for the whole upload and the server's processing.
            Dim results() As Object = Me.Invoke("ProfitSincronizarArticulos2K12", New Object() {Datos, CodigoAlmacen, CodListaPrecio})
            ' The server's answer to the upload comes back as a String and is not interpreted by
            ' the client; callers must read it to learn the outcome.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProfitSincronizarArticulos2K12Async(ByVal Datos As System.Data.DataSet, ByVal CodigoAlmacen As String, ByVal CodListaPrecio As String)
            ' Same three arguments as the blocking form, plus a Nothing token.
            Me.ProfitSincronizarArticulos2K12Async(Datos, CodigoAlmacen, CodListaPrecio, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProfitSincronizarArticulos2K12Async(ByVal Datos As System.Data.DataSet, ByVal CodigoAlmacen As String, ByVal CodListaPrecio As String, ByVal userState As Object)
            ' The callback is created lazily on first use and kept for the life of the proxy
            ' instance, so later uploads reuse it.
            If (Me.ProfitSincronizarArticulos2K12OperationCompleted Is Nothing) Then
                Me.ProfitSincronizarArticulos2K12OperationCompleted = AddressOf Me.OnProfitSincronizarArticulos2K12OperationCompleted
            End If
            ' The DataSet is serialized when the request is built, not when this sub returns, so
            ' the caller should not modify Datos until the completion event fires.
            Me.InvokeAsync("ProfitSincronizarArticulos2K12", New Object() {Datos, CodigoAlmacen, CodListaPrecio}, Me.ProfitSincronizarArticulos2K12OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles completion of the article upload, which yields the server's string reply on
        ''' success.
        ''' </summary>
        Private Sub OnProfitSincronizarArticulos2K12OperationCompleted(ByVal arg As Object)
            ' If no handler is attached to ProfitSincronizarArticulos2K12Completed, the outcome of
            ' the upload, including any error, is silently dropped.
            If (Not (Me.ProfitSincronizarArticulos2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error carries transport or SOAP faults; a handler that ignores it cannot tell a
                ' failed upload from one whose reply string is empty.
                RaiseEvent ProfitSincronizarArticulos2K12Completed(Me, New ProfitSincronizarArticulos2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitSincronizarUnidadesConsolidado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarUnidadesConsolidado(ByVal Datos As System.Data.DataSet) As String
            ' Takes a single DataSet and no warehouse or price-list code, so every row in Datos
            ' must carry whatever identifies its target on the server side.
            Dim results() As Object = Me.Invoke("ProfitSincronizarUnidadesConsolidado", New Object() {Datos})
            ' As with the other uploads, the returned String is the server's reply and is passed
            ' back without checks.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProfitSincronizarUnidadesConsolidadoAsync(ByVal Datos As System.Data.DataSet)
            ' Convenience overload with no user state.
            Me.ProfitSincronizarUnidadesConsolidadoAsync(Datos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProfitSincronizarUnidadesConsolidadoAsync(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            ' Lazy, once-per-instance creation of this operation's completion callback.
            If (Me.ProfitSincronizarUnidadesConsolidadoOperationCompleted Is Nothing) Then
                Me.ProfitSincronizarUnidadesConsolidadoOperationCompleted = AddressOf Me.OnProfitSincronizarUnidadesConsolidadoOperationCompleted
            End If
            ' Wraps Datos in a one-element array; the request has the same shape as the blocking
            ' call.
            Me.InvokeAsync("ProfitSincronizarUnidadesConsolidado", New Object() {Datos}, Me.ProfitSincronizarUnidadesConsolidadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for the consolidated units upload.
        ''' </summary>
        Private Sub OnProfitSincronizarUnidadesConsolidadoOperationCompleted(ByVal arg As Object)
            ' The guard avoids building the argument object when nothing is listening.
            If (Not (Me.ProfitSincronizarUnidadesConsolidadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The result, error, cancellation flag and token are forwarded as received.
                RaiseEvent ProfitSincronizarUnidadesConsolidadoCompleted(Me, New ProfitSincronizarUnidadesConsolidadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetCategoriasCostoProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCategoriasCostoProfit() As System.Data.DataSet
            ' New Object(-1) {} has upper bound -1, so the array has zero elements and the request
            ' wrapper element has no children. Passing an array rather than Nothing keeps the call
            ' the same shape as the operations that take arguments.
            Dim results() As Object = Me.Invoke("GetCategoriasCostoProfit", New Object(-1) {})
            ' The reply is cast to DataSet; which tables and columns it holds is decided by the
            ' server's response, not by this client.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetCategoriasCostoProfitAsync()
            ' No arguments besides the optional token, so this overload only supplies Nothing for
            ' it.
            Me.GetCategoriasCostoProfitAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCategoriasCostoProfitAsync(ByVal userState As Object)
            ' The callback field for this operation is set only on the first asynchronous call
            ' from this instance.
            If (Me.GetCategoriasCostoProfitOperationCompleted Is Nothing) Then
                Me.GetCategoriasCostoProfitOperationCompleted = AddressOf Me.OnGetCategoriasCostoProfitOperationCompleted
            End If
            ' Same empty argument array as the blocking form.
            Me.InvokeAsync("GetCategoriasCostoProfit", New Object(-1) {}, Me.GetCategoriasCostoProfitOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Delivers the category DataSet, or the error, to subscribers.
        ''' </summary>
        Private Sub OnGetCategoriasCostoProfitOperationCompleted(ByVal arg As Object)
            ' No subscriber means the fetched DataSet is discarded.
            If (Not (Me.GetCategoriasCostoProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers should test Error and Cancelled before reading the DataSet result.
                RaiseEvent GetCategoriasCostoProfitCompleted(Me, New GetCategoriasCostoProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetExistenciaByAlmacen2K12", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetExistenciaByAlmacen2K12(ByVal CodigoAlmacen As String) As System.Data.DataSet
            ' CodigoAlmacen selects the warehouse whose stock is returned; it is sent as given,
            ' and Nothing is passed to the serializer unchanged without a client-side check.
            Dim results() As Object = Me.Invoke("ProfitGetExistenciaByAlmacen2K12", New Object() {CodigoAlmacen})
            ' Stock comes back as a DataSet, unlike the article reads, which return a String.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProfitGetExistenciaByAlmacen2K12Async(ByVal CodigoAlmacen As String)
            ' Forwards with no token.
            Me.ProfitGetExistenciaByAlmacen2K12Async(CodigoAlmacen, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProfitGetExistenciaByAlmacen2K12Async(ByVal CodigoAlmacen As String, ByVal userState As Object)
            ' Created once, then reused by later asynchronous stock reads on this instance.
            If (Me.ProfitGetExistenciaByAlmacen2K12OperationCompleted Is Nothing) Then
                Me.ProfitGetExistenciaByAlmacen2K12OperationCompleted = AddressOf Me.OnProfitGetExistenciaByAlmacen2K12OperationCompleted
            End If
            ' A one-element array carrying only the warehouse code.
            Me.InvokeAsync("ProfitGetExistenciaByAlmacen2K12", New Object() {CodigoAlmacen}, Me.ProfitGetExistenciaByAlmacen2K12OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for the per-warehouse stock read.
        ''' </summary>
        Private Sub OnProfitGetExistenciaByAlmacen2K12OperationCompleted(ByVal arg As Object)
            ' The stock DataSet is dropped when no handler is attached.
            If (Not (Me.ProfitGetExistenciaByAlmacen2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' All four completion values are passed through without inspection.
                RaiseEvent ProfitGetExistenciaByAlmacen2K12Completed(Me, New ProfitGetExistenciaByAlmacen2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetExistenciaByAlmacen2K12_By_UltimaModificacion", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetExistenciaByAlmacen2K12_By_UltimaModificacion(ByVal CodigoAlmacen As String, ByVal fechahora As String) As System.Data.DataSet
            ' The array order CodigoAlmacen, fechahora must match the parameter order; swapping
            ' them would send the warehouse code where the timestamp is expected, because values
            ' are matched by position.
            Dim results() As Object = Me.Invoke("ProfitGetExistenciaByAlmacen2K12_By_UltimaModificacion", New Object() {CodigoAlmacen, fechahora})
            ' Same DataSet shape decision as the unfiltered stock read: whatever the server
            ' returns is cast and handed back.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProfitGetExistenciaByAlmacen2K12_By_UltimaModificacionAsync(ByVal CodigoAlmacen As String, ByVal fechahora As String)
            ' Two arguments plus a Nothing token.
            Me.ProfitGetExistenciaByAlmacen2K12_By_UltimaModificacionAsync(CodigoAlmacen, fechahora, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProfitGetExistenciaByAlmacen2K12_By_UltimaModificacionAsync(ByVal CodigoAlmacen As String, ByVal fechahora As String, ByVal userState As Object)
            ' Separate callback field from the unfiltered stock read, so each raises only its own
            ' completion event.
            If (Me.ProfitGetExistenciaByAlmacen2K12_By_UltimaModificacionOperationCompleted Is Nothing) Then
                Me.ProfitGetExistenciaByAlmacen2K12_By_UltimaModificacionOperationCompleted = AddressOf Me.OnProfitGetExistenciaByAlmacen2K12_By_UltimaModificacionOperationCompleted
            End If
            ' The two-element array mirrors the blocking call, keeping warehouse code first and
            ' timestamp second.
            Me.InvokeAsync("ProfitGetExistenciaByAlmacen2K12_By_UltimaModificacion", New Object() {CodigoAlmacen, fechahora}, Me.ProfitGetExistenciaByAlmacen2K12_By_UltimaModificacionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the timestamp-filtered stock read completes.
        ''' </summary>
        Private Sub OnProfitGetExistenciaByAlmacen2K12_By_UltimaModificacionOperationCompleted(ByVal arg As Object)
            ' The guard skips the event when no handler is attached.
            If (Not (Me.ProfitGetExistenciaByAlmacen2K12_By_UltimaModificacionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled travel with the DataSet result, so handlers must check them
                ' first.
                RaiseEvent ProfitGetExistenciaByAlmacen2K12_By_UltimaModificacionCompleted(Me, New ProfitGetExistenciaByAlmacen2K12_By_UltimaModificacionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitSincronizarExistencias2K12", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarExistencias2K12(ByVal Datos As System.Data.DataSet) As String
            ' Uploads stock rows in a DataSet with no separate warehouse argument, unlike the
            ' article upload, which also sends a warehouse code and a price-list code.
            Dim results() As Object = Me.Invoke("ProfitSincronizarExistencias2K12", New Object() {Datos})
            ' The reply text is returned as received.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProfitSincronizarExistencias2K12Async(ByVal Datos As System.Data.DataSet)
            ' Nothing is used as the user state.
            Me.ProfitSincronizarExistencias2K12Async(Datos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProfitSincronizarExistencias2K12Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            ' Lazy creation of this operation's callback.
            If (Me.ProfitSincronizarExistencias2K12OperationCompleted Is Nothing) Then
                Me.ProfitSincronizarExistencias2K12OperationCompleted = AddressOf Me.OnProfitSincronizarExistencias2K12OperationCompleted
            End If
            ' The DataSet is serialized into the request body when the request is built.
            Me.InvokeAsync("ProfitSincronizarExistencias2K12", New Object() {Datos}, Me.ProfitSincronizarExistencias2K12OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for the stock upload.
        ''' </summary>
        Private Sub OnProfitSincronizarExistencias2K12OperationCompleted(ByVal arg As Object)
            ' With no subscriber, the upload result and any error are lost.
            If (Not (Me.ProfitSincronizarExistencias2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The fields are forwarded unchanged.
                RaiseEvent ProfitSincronizarExistencias2K12Completed(Me, New ProfitSincronizarExistencias2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetPrecios2K12", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetPrecios2K12() As System.Data.DataSet
            ' A zero-length argument array, as in the other parameterless reads, so the request
            ' carries only the empty wrapper element.
            Dim results() As Object = Me.Invoke("ProfitGetPrecios2K12", New Object(-1) {})
            ' Prices come back as a DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProfitGetPrecios2K12Async()
            ' Only fills in the token.
            Me.ProfitGetPrecios2K12Async(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProfitGetPrecios2K12Async(ByVal userState As Object)
            ' The callback is created on first use and shared by later calls on this instance.
            If (Me.ProfitGetPrecios2K12OperationCompleted Is Nothing) Then
                Me.ProfitGetPrecios2K12OperationCompleted = AddressOf Me.OnProfitGetPrecios2K12OperationCompleted
            End If
            ' Same empty argument array as the blocking call.
            Me.InvokeAsync("ProfitGetPrecios2K12", New Object(-1) {}, Me.ProfitGetPrecios2K12OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Delivers the price DataSet or the failure.
        ''' </summary>
        Private Sub OnProfitGetPrecios2K12OperationCompleted(ByVal arg As Object)
            ' Skips raising the event when no handler exists.
            If (Not (Me.ProfitGetPrecios2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read the result only after checking Error and Cancelled.
                RaiseEvent ProfitGetPrecios2K12Completed(Me, New ProfitGetPrecios2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetPrecios2K12Transaccional", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetPrecios2K12Transaccional(ByVal DiasAnteriores As Integer) As System.Data.DataSet
            ' DiasAnteriores is sent as an int; for example, a value of 7 produces a wrapper
            ' element with one child holding 7. No range is enforced on the client.
            Dim results() As Object = Me.Invoke("ProfitGetPrecios2K12Transaccional", New Object() {DiasAnteriores})
            ' This day-count price read returns a DataSet, whereas the day-count article read
            ' returns a String.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProfitGetPrecios2K12TransaccionalAsync(ByVal DiasAnteriores As Integer)
            ' Adds a Nothing token and forwards.
            Me.ProfitGetPrecios2K12TransaccionalAsync(DiasAnteriores, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProfitGetPrecios2K12TransaccionalAsync(ByVal DiasAnteriores As Integer, ByVal userState As Object)
            ' Has its own field, distinct from the unfiltered price read.
            If (Me.ProfitGetPrecios2K12TransaccionalOperationCompleted Is Nothing) Then
                Me.ProfitGetPrecios2K12TransaccionalOperationCompleted = AddressOf Me.OnProfitGetPrecios2K12TransaccionalOperationCompleted
            End If
            ' One-element array with the day count.
            Me.InvokeAsync("ProfitGetPrecios2K12Transaccional", New Object() {DiasAnteriores}, Me.ProfitGetPrecios2K12TransaccionalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for the day-count price read.
        ''' </summary>
        Private Sub OnProfitGetPrecios2K12TransaccionalOperationCompleted(ByVal arg As Object)
            ' No handler means the reply is discarded.
            If (Not (Me.ProfitGetPrecios2K12TransaccionalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Values are passed through as received.
                RaiseEvent ProfitGetPrecios2K12TransaccionalCompleted(Me, New ProfitGetPrecios2K12TransaccionalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetPrecios2K12Transaccional_By_UltimaModificacion", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetPrecios2K12Transaccional_By_UltimaModificacion(ByVal fechahora As String) As String
            ' Unlike the day-count price read, this timestamp variant returns a String, not a
            ' DataSet, so callers cannot treat the two interchangeably.
            Dim results() As Object = Me.Invoke("ProfitGetPrecios2K12Transaccional_By_UltimaModificacion", New Object() {fechahora})
            ' Nothing in the reply value becomes Nothing here.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProfitGetPrecios2K12Transaccional_By_UltimaModificacionAsync(ByVal fechahora As String)
            ' Forwards with no token.
            Me.ProfitGetPrecios2K12Transaccional_By_UltimaModificacionAsync(fechahora, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProfitGetPrecios2K12Transaccional_By_UltimaModificacionAsync(ByVal fechahora As String, ByVal userState As Object)
            ' Separate lazily created callback for this operation.
            If (Me.ProfitGetPrecios2K12Transaccional_By_UltimaModificacionOperationCompleted Is Nothing) Then
                Me.ProfitGetPrecios2K12Transaccional_By_UltimaModificacionOperationCompleted = AddressOf Me.OnProfitGetPrecios2K12Transaccional_By_UltimaModificacionOperationCompleted
            End If
            ' fechahora is the only member of the request and is sent without formatting.
            Me.InvokeAsync("ProfitGetPrecios2K12Transaccional_By_UltimaModificacion", New Object() {fechahora}, Me.ProfitGetPrecios2K12Transaccional_By_UltimaModificacionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the timestamp-filtered price read finishes.
        ''' </summary>
        Private Sub OnProfitGetPrecios2K12Transaccional_By_UltimaModificacionOperationCompleted(ByVal arg As Object)
            ' The string reply is dropped if nobody has subscribed.
            If (Not (Me.ProfitGetPrecios2K12Transaccional_By_UltimaModificacionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers must check Error before using the string result.
                RaiseEvent ProfitGetPrecios2K12Transaccional_By_UltimaModificacionCompleted(Me, New ProfitGetPrecios2K12Transaccional_By_UltimaModificacionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitSincronizarPrecios2K12", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarPrecios2K12(ByVal Datos As System.Data.DataSet) As String
            ' Uploads price rows; it sends no price-list code, unlike the article upload.
            Dim results() As Object = Me.Invoke("ProfitSincronizarPrecios2K12", New Object() {Datos})
            ' The server's reply text is returned without checks.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProfitSincronizarPrecios2K12Async(ByVal Datos As System.Data.DataSet)
            ' Nothing is used as the user state.
            Me.ProfitSincronizarPrecios2K12Async(Datos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProfitSincronizarPrecios2K12Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            ' Created once per proxy instance.
            If (Me.ProfitSincronizarPrecios2K12OperationCompleted Is Nothing) Then
                Me.ProfitSincronizarPrecios2K12OperationCompleted = AddressOf Me.OnProfitSincronizarPrecios2K12OperationCompleted
            End If
            ' The DataSet is written into the request when it is built, so keep it unchanged until
            ' completion.
            Me.InvokeAsync("ProfitSincronizarPrecios2K12", New Object() {Datos}, Me.ProfitSincronizarPrecios2K12OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for the price upload.
        ''' </summary>
        Private Sub OnProfitSincronizarPrecios2K12OperationCompleted(ByVal arg As Object)
            ' Without a subscriber, both success and failure go unreported.
            If (Not (Me.ProfitSincronizarPrecios2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Completion values are forwarded as received.
                RaiseEvent ProfitSincronizarPrecios2K12Completed(Me, New ProfitSincronizarPrecios2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetListaPreciosAll2K12", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetListaPreciosAll2K12() As System.Data.DataSet
            ' No arguments: the zero-length array yields an empty request wrapper.
            Dim results() As Object = Me.Invoke("ProfitGetListaPreciosAll2K12", New Object(-1) {})
            ' Price lists come back as a DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProfitGetListaPreciosAll2K12Async()
            ' Fills in the token.
            Me.ProfitGetListaPreciosAll2K12Async(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProfitGetListaPreciosAll2K12Async(ByVal userState As Object)
            ' Lazy, once-per-instance callback creation.
            If (Me.ProfitGetListaPreciosAll2K12OperationCompleted Is Nothing) Then
                Me.ProfitGetListaPreciosAll2K12OperationCompleted = AddressOf Me.OnProfitGetListaPreciosAll2K12OperationCompleted
            End If
            ' Same empty argument array as the blocking form.
            Me.InvokeAsync("ProfitGetListaPreciosAll2K12", New Object(-1) {}, Me.ProfitGetListaPreciosAll2K12OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Delivers the price-list DataSet or the failure.
        ''' </summary>
        Private Sub OnProfitGetListaPreciosAll2K12OperationCompleted(ByVal arg As Object)
            ' Skips the event when no handler is attached.
            If (Not (Me.ProfitGetListaPreciosAll2K12CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers check Error and Cancelled before reading the result.
                RaiseEvent ProfitGetListaPreciosAll2K12Completed(Me, New ProfitGetListaPreciosAll2K12CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitSincronizarListaPrecioAll2k12", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarListaPrecioAll2k12(ByVal Datos As System.Data.DataSet) As String
            ' Uploads price lists in one DataSet; the lowercase "2k12" in the operation name must
            ' stay identical in the function name, the Invoke literal and the attribute's action
            ' URI.
            Dim results() As Object = Me.Invoke("ProfitSincronizarListaPrecioAll2k12", New Object() {Datos})
            ' The reply text is returned as received.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProfitSincronizarListaPrecioAll2k12Async(ByVal Datos As System.Data.DataSet)
            ' Forwards with a Nothing token.
            Me.ProfitSincronizarListaPrecioAll2k12Async(Datos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProfitSincronizarListaPrecioAll2k12Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            ' The callback is stored on first use and reused afterwards.
            If (Me.ProfitSincronizarListaPrecioAll2k12OperationCompleted Is Nothing) Then
                Me.ProfitSincronizarListaPrecioAll2k12OperationCompleted = AddressOf Me.OnProfitSincronizarListaPrecioAll2k12OperationCompleted
            End If
            ' The completion callback passed here receives the result; like the other operations,
            ' its event fires only when a handler is attached.
            Me.InvokeAsync("ProfitSincronizarListaPrecioAll2k12", New Object() {Datos}, Me.ProfitSincronizarListaPrecioAll2k12OperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
