' Client-side SOAP proxy: each operation packs its arguments into an object array and sends them
' as a document/literal request, then returns the first reply value as a String, a DataSet or a
' plain Object. Every operation comes in two forms. The blocking function calls Invoke. The
' asynchronous pair calls InvokeAsync: the short overload forwards with Nothing as userState, and
' the long one creates a shared per-operation callback on first use, which raises a Completed
' event when the reply arrives. Every operation also sends the member named AutorizationTokenValue
' as a SOAP header, so that member has to hold the intended header before any call is made.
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
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateFacturaEnUso", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateFacturaEnUso(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal EnUso As Boolean, ByVal EnUsoEstacion As String) As String
            ' Invoke finds the method named "UpdateFacturaEnUso" in this class to read its SOAP
            ' attributes, so the string must stay equal to the function's name. The array is
            ' matched to the declared parameters by position, so its order must follow the
            ' signature. The call blocks the thread until the reply arrives or Timeout runs out. A
            ' SOAP fault surfaces as a SoapException instead of a return value.
            Dim results() As Object = Me.Invoke("UpdateFacturaEnUso", New Object() {NumFactura, CodCaja, CodApertura, EnUso, EnUsoEstacion})
            ' results holds the return value at index 0, followed by any out parameters; this
            ' operation has none. A reply with no value gives Nothing here, while a value of
            ' another type raises InvalidCastException.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateFacturaEnUsoAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal EnUso As Boolean, ByVal EnUsoEstacion As String)
            ' Passing Nothing as userState means the call carries no token. It therefore cannot be
            ' singled out by CancelAsync, and handlers see UserState as Nothing.
            Me.UpdateFacturaEnUsoAsync(NumFactura, CodCaja, CodApertura, EnUso, EnUsoEstacion, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateFacturaEnUsoAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal EnUso As Boolean, ByVal EnUsoEstacion As String, ByVal userState As Object)
            ' The callback delegate is built only on the first asynchronous call and is reused for
            ' every later one. The same handler serves all calls of this operation, and the calls
            ' are told apart by their userState.
            If (Me.UpdateFacturaEnUsoOperationCompleted Is Nothing) Then
                ' AddressOf binds the private completion handler of this instance, so replies come
                ' back to the same proxy object that sent them.
                Me.UpdateFacturaEnUsoOperationCompleted = AddressOf Me.OnUpdateFacturaEnUsoOperationCompleted
            End If
            ' InvokeAsync returns at once. When the reply arrives, the callback is posted through
            ' the synchronization context captured at this call, so a call made on a UI thread
            ' gets its completion on that thread. A non-Nothing userState that is still pending
            ' from an earlier call on this proxy is rejected with ArgumentException.
            Me.InvokeAsync("UpdateFacturaEnUso", New Object() {NumFactura, CodCaja, CodApertura, EnUso, EnUsoEstacion}, Me.UpdateFacturaEnUsoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' arg is the InvokeCompletedEventArgs that InvokeAsync built. It carries the reply values,
        ''' any error, the cancelled flag and the caller's userState.
        ''' </summary>
        Private Sub OnUpdateFacturaEnUsoOperationCompleted(ByVal arg As Object)
            ' UpdateFacturaEnUsoCompletedEvent is the hidden field Visual Basic generates for the
            ' UpdateFacturaEnUsoCompleted event. Testing it skips building event arguments when no
            ' handler is attached, so the reply and error of an unobserved call are dropped.
            If (Not (Me.UpdateFacturaEnUsoCompletedEvent) Is Nothing) Then
                ' The cast only fails if the callback is invoked with some other argument type,
                ' which InvokeAsync does not do for this delegate.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are passed on unchanged alongside Results, so a handler has
                ' to check them before trusting any reply value.
                RaiseEvent UpdateFacturaEnUsoCompleted(Me, New UpdateFacturaEnUsoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ModificarMesaFactura", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ModificarMesaFactura(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal MesaNueva As String, ByVal NombreMesaNueva As String) As Object
            ' The same positional rule applies here. Swapping MesaNueva and NombreMesaNueva in
            ' this array would send each value under the other's element name, without any
            ' compile-time error.
            Dim results() As Object = Me.Invoke("ModificarMesaFactura", New Object() {NumFactura, CodCaja, CodApertura, MesaNueva, NombreMesaNueva})
            ' The reply is returned exactly as deserialized, with no cast. Its runtime type
            ' depends on what the serializer built for the response element, so callers must
            ' inspect it before use.
            Return results(0)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ModificarMesaFacturaAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal MesaNueva As String, ByVal NombreMesaNueva As String)
            ' Forwards to the six-argument overload with Nothing as userState, so the call cannot
            ' be cancelled on its own.
            Me.ModificarMesaFacturaAsync(NumFactura, CodCaja, CodApertura, MesaNueva, NombreMesaNueva, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ModificarMesaFacturaAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal MesaNueva As String, ByVal NombreMesaNueva As String, ByVal userState As Object)
            ' This delegate field is assigned only once per proxy instance; later calls find it
            ' already set and reuse it.
            If (Me.ModificarMesaFacturaOperationCompleted Is Nothing) Then
                Me.ModificarMesaFacturaOperationCompleted = AddressOf Me.OnModificarMesaFacturaOperationCompleted
            End If
            ' InvokeAsync resolves the same method metadata as ModificarMesaFactura by name. This
            ' array must therefore keep the exact order used in the blocking call, or the two
            ' forms would send different messages.
            Me.InvokeAsync("ModificarMesaFactura", New Object() {NumFactura, CodCaja, CodApertura, MesaNueva, NombreMesaNueva}, Me.ModificarMesaFacturaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs through the captured synchronization context once the ModificarMesaFactura reply,
        ''' fault or cancellation is known.
        ''' </summary>
        Private Sub OnModificarMesaFacturaOperationCompleted(ByVal arg As Object)
            ' With no handler attached to ModificarMesaFacturaCompleted, the outcome is discarded
            ' here, including any error.
            If (Not (Me.ModificarMesaFacturaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed event arguments receive the raw Results array, so the Object reply
                ' reaches handlers without conversion, just as in the blocking form.
                RaiseEvent ModificarMesaFacturaCompleted(Me, New ModificarMesaFacturaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetArtSugerido", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArtSugerido(ByVal Cedula As String) As System.Data.DataSet
            ' Cedula is the only value sent. Nothing and an empty string are passed through as
            ' they are, with no check here.
            Dim results() As Object = Me.Invoke("GetArtSugerido", New Object() {Cedula})
            ' The reply is read back through DataSet's own XML serialization, schema and rows
            ' together. A reply with no element gives Nothing, so callers need to test for that
            ' before touching Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetArtSugeridoAsync(ByVal Cedula As String)
            ' Same forwarding pattern: Nothing becomes the userState of the two-argument overload.
            Me.GetArtSugeridoAsync(Cedula, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetArtSugeridoAsync(ByVal Cedula As String, ByVal userState As Object)
            ' The shared callback is created lazily so that proxies which never use GetArtSugerido
            ' asynchronously never allocate it.
            If (Me.GetArtSugeridoOperationCompleted Is Nothing) Then
                Me.GetArtSugeridoOperationCompleted = AddressOf Me.OnGetArtSugeridoOperationCompleted
            End If
            ' One-element array, matching the single Cedula parameter of GetArtSugerido by
            ' position.
            Me.InvokeAsync("GetArtSugerido", New Object() {Cedula}, Me.GetArtSugeridoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetArtSugeridoOperationCompleted(ByVal arg As Object)
            ' The GetArtSugeridoCompletedEvent field is Nothing until some code adds a handler to
            ' GetArtSugeridoCompleted.
            If (Not (Me.GetArtSugeridoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results still holds the DataSet at index 0, exactly as in the blocking call.
                RaiseEvent GetArtSugeridoCompleted(Me, New GetArtSugeridoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetListaMaterialesHDRLINEByID", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListaMaterialesHDRLINEByID(ByVal CodLista As String) As System.Data.DataSet
            ' CodLista is sent as a string element. Because no local validation happens, an
            ' unknown code only shows up in what the server returns.
            Dim results() As Object = Me.Invoke("GetListaMaterialesHDRLINEByID", New Object() {CodLista})
            ' As with the other DataSet operations, a missing reply gives Nothing, while a
            ' non-DataSet reply raises InvalidCastException.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListaMaterialesHDRLINEByIDAsync(ByVal CodLista As String)
            ' Forwards with Nothing as userState, leaving the call without a cancellation token.
            Me.GetListaMaterialesHDRLINEByIDAsync(CodLista, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListaMaterialesHDRLINEByIDAsync(ByVal CodLista As String, ByVal userState As Object)
            ' The check is needed so that the delegate is not rebuilt on every call.
            If (Me.GetListaMaterialesHDRLINEByIDOperationCompleted Is Nothing) Then
                Me.GetListaMaterialesHDRLINEByIDOperationCompleted = AddressOf Me.OnGetListaMaterialesHDRLINEByIDOperationCompleted
            End If
            ' The method name string must match both the blocking function and the SOAP action
            ' attribute it carries, because InvokeAsync looks the metadata up through that name.
            Me.InvokeAsync("GetListaMaterialesHDRLINEByID", New Object() {CodLista}, Me.GetListaMaterialesHDRLINEByIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetListaMaterialesHDRLINEByIDOperationCompleted(ByVal arg As Object)
            ' Skipped entirely when nobody listens to GetListaMaterialesHDRLINEByIDCompleted.
            If (Not (Me.GetListaMaterialesHDRLINEByIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState travel with the reply, so a handler serving
                ' several pending calls can match each one by UserState.
                RaiseEvent GetListaMaterialesHDRLINEByIDCompleted(Me, New GetListaMaterialesHDRLINEByIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetListaMaterialesHDR_ALL", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListaMaterialesHDR_ALL() As System.Data.DataSet
            ' New Object(-1) {} is an empty array: an upper bound of -1 gives zero elements. This
            ' matches an operation declared without parameters, so only the wrapper element is
            ' sent.
            Dim results() As Object = Me.Invoke("GetListaMaterialesHDR_ALL", New Object(-1) {})
            ' All rows come back in a single DataSet, so the whole reply is held in memory at
            ' once.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListaMaterialesHDR_ALLAsync()
            ' Nothing is the only argument forwarded, because the operation itself takes none.
            Me.GetListaMaterialesHDR_ALLAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListaMaterialesHDR_ALLAsync(ByVal userState As Object)
            ' The delegate is shared by every pending GetListaMaterialesHDR_ALL call on this
            ' proxy.
            If (Me.GetListaMaterialesHDR_ALLOperationCompleted Is Nothing) Then
                Me.GetListaMaterialesHDR_ALLOperationCompleted = AddressOf Me.OnGetListaMaterialesHDR_ALLOperationCompleted
            End If
            ' The empty array must match the blocking form. Adding an element here without adding
            ' a parameter to the function would break the mapping by position.
            Me.InvokeAsync("GetListaMaterialesHDR_ALL", New Object(-1) {}, Me.GetListaMaterialesHDR_ALLOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetListaMaterialesHDR_ALLOperationCompleted(ByVal arg As Object)
            ' Same handler check as the other operations: no subscriber means no event arguments
            ' are built.
            If (Not (Me.GetListaMaterialesHDR_ALLCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed arguments are built from the same four values InvokeAsync supplies.
                RaiseEvent GetListaMaterialesHDR_ALLCompleted(Me, New GetListaMaterialesHDR_ALLCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetListaMaterialesHLine_CodLista", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListaMaterialesHLine_CodLista(ByVal CodLista As Object) As System.Data.DataSet
            ' CodLista is typed Object, so XmlSerializer writes its runtime type as xsi:type. A
            ' String and an Integer therefore go out with different type marks, and a type the
            ' serializer cannot map makes the request fail before it is sent.
            Dim results() As Object = Me.Invoke("GetListaMaterialesHLine_CodLista", New Object() {CodLista})
            ' Only the reply is cast; the Object parameter has no effect on it.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListaMaterialesHLine_CodListaAsync(ByVal CodLista As Object)
            ' The same Object rule applies to the asynchronous form, since the value goes into the
            ' same array slot.
            Me.GetListaMaterialesHLine_CodListaAsync(CodLista, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListaMaterialesHLine_CodListaAsync(ByVal CodLista As Object, ByVal userState As Object)
            ' This field is separate from the one for GetListaMaterialesHDRLINEByID, so each
            ' operation keeps its own callback.
            If (Me.GetListaMaterialesHLine_CodListaOperationCompleted Is Nothing) Then
                Me.GetListaMaterialesHLine_CodListaOperationCompleted = AddressOf Me.OnGetListaMaterialesHLine_CodListaOperationCompleted
            End If
            ' If CodLista cannot be serialized, the failure may show up when the request is built
            ' rather than in the completed event's Error.
            Me.InvokeAsync("GetListaMaterialesHLine_CodLista", New Object() {CodLista}, Me.GetListaMaterialesHLine_CodListaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetListaMaterialesHLine_CodListaOperationCompleted(ByVal arg As Object)
            ' No handler on GetListaMaterialesHLine_CodListaCompleted means the reply is ignored.
            If (Not (Me.GetListaMaterialesHLine_CodListaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers must check Error before reading the DataSet, because a failed call
                ' carries no usable reply.
                RaiseEvent GetListaMaterialesHLine_CodListaCompleted(Me, New GetListaMaterialesHLine_CodListaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetOrdenesAll", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetOrdenesAll(ByVal Procesando As Boolean, ByVal Finalizado As Boolean) As System.Data.DataSet
            ' Both flags are sent as xsd boolean values, Procesando first and then Finalizado. For
            ' example, (True, False) sends Procesando=true and Finalizado=false. Reordering the
            ' array would swap their meaning on the server.
            Dim results() As Object = Me.Invoke("GetOrdenesAll", New Object() {Procesando, Finalizado})
            ' Whatever filtering the two flags cause happens on the server; this method only casts
            ' the reply.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetOrdenesAllAsync(ByVal Procesando As Boolean, ByVal Finalizado As Boolean)
            ' Forwards both flags unchanged, with Nothing as userState.
            Me.GetOrdenesAllAsync(Procesando, Finalizado, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetOrdenesAllAsync(ByVal Procesando As Boolean, ByVal Finalizado As Boolean, ByVal userState As Object)
            ' The delegate is created on the first asynchronous call and kept for the life of the
            ' proxy.
            If (Me.GetOrdenesAllOperationCompleted Is Nothing) Then
                Me.GetOrdenesAllOperationCompleted = AddressOf Me.OnGetOrdenesAllOperationCompleted
            End If
            ' The flags sit in the same order as in GetOrdenesAll, which is required because both
            ' forms resolve the same metadata.
            Me.InvokeAsync("GetOrdenesAll", New Object() {Procesando, Finalizado}, Me.GetOrdenesAllOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetOrdenesAllOperationCompleted(ByVal arg As Object)
            ' With no subscriber on GetOrdenesAllCompleted, the reply is dropped.
            If (Not (Me.GetOrdenesAllCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet stays inside Results; the typed arguments decide how it is exposed.
                RaiseEvent GetOrdenesAllCompleted(Me, New GetOrdenesAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateFacturaLineEstadoOrden", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateFacturaLineEstadoOrden(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal CodArticulo As String, ByVal CantidadComanda As Decimal, ByVal Notificado As Boolean, ByVal Procesando As Boolean, ByVal Finalizado As Boolean) As String
            ' Eight values in signature order. CantidadComanda is a Decimal written with
            ' XmlConvert's invariant format, so 1.5 is sent as "1.5" whatever the local culture's
            ' decimal separator. The three Boolean flags follow in the order Notificado,
            ' Procesando, Finalizado.
            Dim results() As Object = Me.Invoke("UpdateFacturaLineEstadoOrden", New Object() {NumFactura, CodCaja, CodApertura, CodArticulo, CantidadComanda, Notificado, Procesando, Finalizado})
            ' The server's string reply is returned as is. This method does not interpret it as
            ' success or failure.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateFacturaLineEstadoOrdenAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal CodArticulo As String, ByVal CantidadComanda As Decimal, ByVal Notificado As Boolean, ByVal Procesando As Boolean, ByVal Finalizado As Boolean)
            ' All eight values are forwarded unchanged, with Nothing as userState appended.
            Me.UpdateFacturaLineEstadoOrdenAsync(NumFactura, CodCaja, CodApertura, CodArticulo, CantidadComanda, Notificado, Procesando, Finalizado, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateFacturaLineEstadoOrdenAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal CodArticulo As String, ByVal CantidadComanda As Decimal, ByVal Notificado As Boolean, ByVal Procesando As Boolean, ByVal Finalizado As Boolean, ByVal userState As Object)
            ' The callback for this operation is created once and reused by later calls.
            If (Me.UpdateFacturaLineEstadoOrdenOperationCompleted Is Nothing) Then
                Me.UpdateFacturaLineEstadoOrdenOperationCompleted = AddressOf Me.OnUpdateFacturaLineEstadoOrdenOperationCompleted
            End If
            ' The array must mirror the blocking call's array element by element. With three
            ' adjacent Boolean flags, a misordering would still compile and send wrong values.
            Me.InvokeAsync("UpdateFacturaLineEstadoOrden", New Object() {NumFactura, CodCaja, CodApertura, CodArticulo, CantidadComanda, Notificado, Procesando, Finalizado}, Me.UpdateFacturaLineEstadoOrdenOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateFacturaLineEstadoOrdenOperationCompleted(ByVal arg As Object)
            ' No handler on UpdateFacturaLineEstadoOrdenCompleted means the string reply and any
            ' fault are discarded.
            If (Not (Me.UpdateFacturaLineEstadoOrdenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A handler that issued several updates can match each reply by the UserState it
                ' passed in.
                RaiseEvent UpdateFacturaLineEstadoOrdenCompleted(Me, New UpdateFacturaLineEstadoOrdenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateFacturaLineOrdenHora", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateFacturaLineOrdenHora(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal CodArticulo As String, ByVal tipoHora As String) As String
            ' tipoHora is sent as a free string. No accepted values are checked here; the server
            ' alone decides what it means.
            Dim results() As Object = Me.Invoke("UpdateFacturaLineOrdenHora", New Object() {NumFactura, CodCaja, CodApertura, CodArticulo, tipoHora})
            ' The string reply is passed back to the caller as is, without checking it.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateFacturaLineOrdenHoraAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal CodArticulo As String, ByVal tipoHora As String)
            ' The five values are forwarded in order, with Nothing as userState.
            Me.UpdateFacturaLineOrdenHoraAsync(NumFactura, CodCaja, CodApertura, CodArticulo, tipoHora, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateFacturaLineOrdenHoraAsync(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal CodArticulo As String, ByVal tipoHora As String, ByVal userState As Object)
            ' The same one-time delegate creation as for every other asynchronous operation.
            If (Me.UpdateFacturaLineOrdenHoraOperationCompleted Is Nothing) Then
                Me.UpdateFacturaLineOrdenHoraOperationCompleted = AddressOf Me.OnUpdateFacturaLineOrdenHoraOperationCompleted
            End If
            ' Argument order is identical to UpdateFacturaLineOrdenHora, as InvokeAsync requires.
            Me.InvokeAsync("UpdateFacturaLineOrdenHora", New Object() {NumFactura, CodCaja, CodApertura, CodArticulo, tipoHora}, Me.UpdateFacturaLineOrdenHoraOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateFacturaLineOrdenHoraOperationCompleted(ByVal arg As Object)
            ' The outcome is dropped when UpdateFacturaLineOrdenHoraCompleted has no handler.
            If (Not (Me.UpdateFacturaLineOrdenHoraCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error is forwarded so that a fault on the server reaches the handler instead of
                ' being thrown on this thread.
                RaiseEvent UpdateFacturaLineOrdenHoraCompleted(Me, New UpdateFacturaLineOrdenHoraCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateCantidadesComanda", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateCantidadesComanda() As String
            ' Empty argument array, because the operation takes no parameters. The string reply is
            ' read from index 0.
            Dim results() As Object = Me.Invoke("UpdateCantidadesComanda", New Object(-1) {})
            ' A reply of another type raises InvalidCastException here.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateCantidadesComandaAsync()
            ' Only the userState is forwarded, as Nothing.
            Me.UpdateCantidadesComandaAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateCantidadesComandaAsync(ByVal userState As Object)
            ' Shared callback for every pending UpdateCantidadesComanda call.
            If (Me.UpdateCantidadesComandaOperationCompleted Is Nothing) Then
                Me.UpdateCantidadesComandaOperationCompleted = AddressOf Me.OnUpdateCantidadesComandaOperationCompleted
            End If
            ' Zero-element array to match the parameterless blocking form.
            Me.InvokeAsync("UpdateCantidadesComanda", New Object(-1) {}, Me.UpdateCantidadesComandaOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateCantidadesComandaOperationCompleted(ByVal arg As Object)
            ' If UpdateCantidadesComandaCompleted has no subscriber, no event arguments are built.
            If (Not (Me.UpdateCantidadesComandaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled is true only for calls stopped through CancelAsync with their
                ' userState.
                RaiseEvent UpdateCantidadesComandaCompleted(Me, New UpdateCantidadesComandaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetDevolucionesSelectAll", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDevolucionesSelectAll() As System.Data.DataSet
            ' Parameterless request; the reply's schema and rows are loaded into a new DataSet.
            Dim results() As Object = Me.Invoke("GetDevolucionesSelectAll", New Object(-1) {})
            ' A missing reply gives Nothing rather than an empty DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetDevolucionesSelectAllAsync()
            ' Forwards with Nothing, so this call cannot be cancelled on its own.
            Me.GetDevolucionesSelectAllAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetDevolucionesSelectAllAsync(ByVal userState As Object)
            ' The delegate field is unique to GetDevolucionesSelectAll, so its completions never
            ' reach another operation's event.
            If (Me.GetDevolucionesSelectAllOperationCompleted Is Nothing) Then
                Me.GetDevolucionesSelectAllOperationCompleted = AddressOf Me.OnGetDevolucionesSelectAllOperationCompleted
            End If
            ' Empty array, consistent with the blocking call.
            Me.InvokeAsync("GetDevolucionesSelectAll", New Object(-1) {}, Me.GetDevolucionesSelectAllOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDevolucionesSelectAllOperationCompleted(ByVal arg As Object)
            ' Skipped when GetDevolucionesSelectAllCompleted has no handler.
            If (Not (Me.GetDevolucionesSelectAllCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the raw Results array through to the typed arguments.
                RaiseEvent GetDevolucionesSelectAllCompleted(Me, New GetDevolucionesSelectAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetParametrizacionComandas", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetParametrizacionComandas() As System.Data.DataSet
            ' No arguments are sent; the returned DataSet's contents are defined only by the
            ' server.
            Dim results() As Object = Me.Invoke("GetParametrizacionComandas", New Object(-1) {})
            ' Callers get Nothing if the reply holds no DataSet element.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetParametrizacionComandasAsync()
            ' Forwards with Nothing as userState.
            Me.GetParametrizacionComandasAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetParametrizacionComandasAsync(ByVal userState As Object)
            ' The same first-use initialization of the callback as the other operations.
            If (Me.GetParametrizacionComandasOperationCompleted Is Nothing) Then
                Me.GetParametrizacionComandasOperationCompleted = AddressOf Me.OnGetParametrizacionComandasOperationCompleted
            End If
            ' Empty argument array, matching GetParametrizacionComandas.
            Me.InvokeAsync("GetParametrizacionComandas", New Object(-1) {}, Me.GetParametrizacionComandasOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetParametrizacionComandasOperationCompleted(ByVal arg As Object)
            ' No subscriber means no event and no error report.
            If (Not (Me.GetParametrizacionComandasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error is passed on so that handlers can tell a failed call from an empty reply.
                RaiseEvent GetParametrizacionComandasCompleted(Me, New GetParametrizacionComandasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetMesasAreasActivas", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMesasAreasActivas() As System.Data.DataSet
            ' Parameterless call; the reply is cast straight to DataSet.
            Dim results() As Object = Me.Invoke("GetMesasAreasActivas", New Object(-1) {})
            ' A wrong reply type raises InvalidCastException in the caller's thread.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetMesasAreasActivasAsync()
            ' Only Nothing is forwarded, as the userState.
            Me.GetMesasAreasActivasAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetMesasAreasActivasAsync(ByVal userState As Object)
            ' The callback is built lazily and then reused.
            If (Me.GetMesasAreasActivasOperationCompleted Is Nothing) Then
                Me.GetMesasAreasActivasOperationCompleted = AddressOf Me.OnGetMesasAreasActivasOperationCompleted
            End If
            ' InvokeAsync returns at once; the result arrives later through
            ' GetMesasAreasActivasCompleted.
            Me.InvokeAsync("GetMesasAreasActivas", New Object(-1) {}, Me.GetMesasAreasActivasOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMesasAreasActivasOperationCompleted(ByVal arg As Object)
            ' Skipped when the event has no handler.
            If (Not (Me.GetMesasAreasActivasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled, Error and UserState reach the handler unchanged.
                RaiseEvent GetMesasAreasActivasCompleted(Me, New GetMesasAreasActivasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetMesasAll", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMesasAll(ByVal Tipo As String) As System.Data.DataSet
            ' Tipo is the only value sent and is passed on without any check. Which rows come back
            ' for a given Tipo is up to the server.
            Dim results() As Object = Me.Invoke("GetMesasAll", New Object() {Tipo})
            ' A missing reply gives Nothing, which callers must test for before reading tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetMesasAllAsync(ByVal Tipo As String)
            ' Forwards Tipo with Nothing as userState.
            Me.GetMesasAllAsync(Tipo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetMesasAllAsync(ByVal Tipo As String, ByVal userState As Object)
            ' The delegate is created once per proxy and reused for every GetMesasAll call.
            If (Me.GetMesasAllOperationCompleted Is Nothing) Then
                Me.GetMesasAllOperationCompleted = AddressOf Me.OnGetMesasAllOperationCompleted
            End If
            ' One-element array holding Tipo, in the same slot as in the blocking call.
            Me.InvokeAsync("GetMesasAll", New Object() {Tipo}, Me.GetMesasAllOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMesasAllOperationCompleted(ByVal arg As Object)
            ' Without a handler on GetMesasAllCompleted, the reply is discarded.
            If (Not (Me.GetMesasAllCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed arguments wrap the same values InvokeAsync delivered.
                RaiseEvent GetMesasAllCompleted(Me, New GetMesasAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetFacturaByMesa", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFacturaByMesa(ByVal MesaId As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' Three keys in the order MesaId, CodCaja, CodApertura. CodCaja and CodApertura appear
            ' in other operations as invoice keys, so keeping their order matters when copying
            ' calls between methods.
            Dim results() As Object = Me.Invoke("GetFacturaByMesa", New Object() {MesaId, CodCaja, CodApertura})
            ' The reply is cast to DataSet and gives Nothing when absent.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetFacturaByMesaAsync(ByVal MesaId As String, ByVal CodCaja As String, ByVal CodApertura As String)
            ' Forwards all three keys to the four-argument overload with Nothing as userState, so
            ' this call has no cancellation token.
            Me.GetFacturaByMesaAsync(MesaId, CodCaja, CodApertura, Nothing)
        End Sub
        
    End Class
    
End Namespace
