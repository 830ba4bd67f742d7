' Gives calling code typed access to thirteen remote SOAP operations, each exposed as a blocking
' function, two asynchronous overloads and a private completion handler. The blocking function
' packs its arguments, in declaration order, into an object array and passes it to the inherited
' Invoke. It then casts the first element of the returned array to the declared type: DataSet,
' String or Boolean. The asynchronous path lazily caches one callback delegate per operation and
' hands the same array to InvokeAsync. When the call finishes, the handler raises the matching
' Completed event with typed arguments. Every operation also sends the value held in the
' AutorizationTokenValue member as a SOAP header, so whatever that member holds when a call starts
' goes out with the request.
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
        ''' The SoapHeader attribute makes the proxy serialize the AutorizationTokenValue member
        ''' into this request's SOAP header. The SoapDocumentMethod attribute fixes the SOAPAction
        ''' string and the request and response namespaces. With Wrapped and Literal, the whole call
        ''' travels as one element named after the operation, with any parameters as child elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTipoEgresoAll", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTipoEgresoAll() As System.Data.DataSet
            ' New Object(-1) {} has an upper bound of -1, which means zero elements, so there is
            ' nothing to serialize. Invoke finds this method's SOAP metadata through the name
            ' string, so the string must match the method name exactly.
            Dim results() As Object = Me.Invoke("GetTipoEgresoAll", New Object(-1) {})
            ' Invoke returns the deserialized return value first, followed by any out values, so
            ' results(0) is the DataSet the server sent. A SOAP fault is thrown from Invoke as an
            ' exception and never reaches this cast.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards Nothing as userState, so the Completed event's UserState is Nothing and
        ''' concurrent calls started this way can't be told apart in a handler.
        ''' </summary>
        Public Overloads Sub GetTipoEgresoAllAsync()
            Me.GetTipoEgresoAllAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetTipoEgresoAllAsync(ByVal userState As Object)
            ' The completion delegate is created on the first asynchronous call and kept in a
            ' field, so later calls reuse it instead of allocating a new one. If it stayed
            ' Nothing, InvokeAsync would have no callback and GetTipoEgresoAllCompleted would
            ' never be raised.
            If (Me.GetTipoEgresoAllOperationCompleted Is Nothing) Then
                Me.GetTipoEgresoAllOperationCompleted = AddressOf Me.OnGetTipoEgresoAllOperationCompleted
            End If
            ' InvokeAsync returns at once and the base class runs the request in the background.
            ' It later calls the cached delegate through the synchronization context captured when
            ' the call began, so a UI caller's handlers run on its own thread. userState is also
            ' the key the inherited CancelAsync takes to cancel this pending call.
            Me.InvokeAsync("GetTipoEgresoAll", New Object(-1) {}, Me.GetTipoEgresoAllOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTipoEgresoAllOperationCompleted(ByVal arg As Object)
            ' In Visual Basic the hidden GetTipoEgresoAllCompletedEvent field holds the event's
            ' handler list. Checking it first skips the cast and the event-args allocation when no
            ' one has subscribed.
            If (Not (Me.GetTipoEgresoAllCompletedEvent) Is Nothing) Then
                ' The base class passes an InvokeCompletedEventArgs as the callback argument,
                ' which is why a direct CType is enough here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into the operation-specific
                ' args. A failed or cancelled request reaches subscribers through Error or
                ' Cancelled rather than as an exception thrown here, so they need to check those
                ' first.
                RaiseEvent GetTipoEgresoAllCompleted(Me, New GetTipoEgresoAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' CodCaja travels as a child element named CodCaja inside the wrapper, because wrapped
        ''' literal style names each element after its parameter. Renaming the parameter therefore
        ''' changes the XML the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetEgresoCorrelativo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetEgresoCorrelativo(ByVal CodCaja As String) As System.Data.DataSet
            ' The array holds one element because Invoke matches array positions to this method's
            ' parameters in order. A count or type mismatch would fail during serialization.
            Dim results() As Object = Me.Invoke("GetEgresoCorrelativo", New Object() {CodCaja})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards Nothing as userState, so GetEgresoCorrelativoCompleted reports no caller token
        ''' for calls made through this overload.
        ''' </summary>
        Public Overloads Sub GetEgresoCorrelativoAsync(ByVal CodCaja As String)
            Me.GetEgresoCorrelativoAsync(CodCaja, Nothing)
        End Sub
        
        Public Overloads Sub GetEgresoCorrelativoAsync(ByVal CodCaja As String, ByVal userState As Object)
            ' Same lazy caching as the other operations: the delegate field is assigned only here,
            ' just before its first use.
            If (Me.GetEgresoCorrelativoOperationCompleted Is Nothing) Then
                Me.GetEgresoCorrelativoOperationCompleted = AddressOf Me.OnGetEgresoCorrelativoOperationCompleted
            End If
            Me.InvokeAsync("GetEgresoCorrelativo", New Object() {CodCaja}, Me.GetEgresoCorrelativoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetEgresoCorrelativoOperationCompleted(ByVal arg As Object)
            ' The handler does nothing when GetEgresoCorrelativoCompleted has no subscribers.
            ' Otherwise it rewraps the base-class args into the operation's own type.
            If (Not (Me.GetEgresoCorrelativoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetEgresoCorrelativoCompleted(Me, New GetEgresoCorrelativoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Eighteen scalar values make one request: ten Strings, one Date, two Integers and five
        ''' Decimals. Fecha is written as an XML dateTime and the Decimal amounts and rates as XML
        ''' decimals. The String result is whatever text the server returns.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateUpdateArqueoCaja_Egresos", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateUpdateArqueoCaja_Egresos(ByVal CodEgreso As String, ByVal Fecha As Date, ByVal CodApertura As String, ByVal CodCaja As String, ByVal CodigoVendedorPOS As String, ByVal Orden As Integer, ByVal CodTipoEgreso As String, ByVal TipoEgreso As String, ByVal CuentaContable As String, ByVal Monto As Decimal, ByVal MontoUsd As Decimal, ByVal Id_Usuario As String, ByVal NombreUsuario As String, ByVal Comentario As String, ByVal TasaUSD As Decimal, ByVal TasaEUR As Decimal, ByVal TasaCOP As Decimal, ByVal NroTurno As Integer) As String
            ' The array order mirrors the signature exactly, for example Monto at index 9 and
            ' NroTurno at index 17. Adding, removing or reordering a parameter needs the same
            ' change here and in both asynchronous overloads. Otherwise values are written under
            ' the wrong element names or fail to serialize.
            Dim results() As Object = Me.Invoke("CreateUpdateArqueoCaja_Egresos", New Object() {CodEgreso, Fecha, CodApertura, CodCaja, CodigoVendedorPOS, Orden, CodTipoEgreso, TipoEgreso, CuentaContable, Monto, MontoUsd, Id_Usuario, NombreUsuario, Comentario, TasaUSD, TasaEUR, TasaCOP, NroTurno})
            ' CType to String yields Nothing when results(0) is Nothing, so callers can receive
            ' Nothing as well as text.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CreateUpdateArqueoCaja_EgresosAsync(ByVal CodEgreso As String, ByVal Fecha As Date, ByVal CodApertura As String, ByVal CodCaja As String, ByVal CodigoVendedorPOS As String, ByVal Orden As Integer, ByVal CodTipoEgreso As String, ByVal TipoEgreso As String, ByVal CuentaContable As String, ByVal Monto As Decimal, ByVal MontoUsd As Decimal, ByVal Id_Usuario As String, ByVal NombreUsuario As String, ByVal Comentario As String, ByVal TasaUSD As Decimal, ByVal TasaEUR As Decimal, ByVal TasaCOP As Decimal, ByVal NroTurno As Integer)
            ' Forwards all eighteen values unchanged, adding Nothing as userState.
            Me.CreateUpdateArqueoCaja_EgresosAsync(CodEgreso, Fecha, CodApertura, CodCaja, CodigoVendedorPOS, Orden, CodTipoEgreso, TipoEgreso, CuentaContable, Monto, MontoUsd, Id_Usuario, NombreUsuario, Comentario, TasaUSD, TasaEUR, TasaCOP, NroTurno, Nothing)
        End Sub
        
        Public Overloads Sub CreateUpdateArqueoCaja_EgresosAsync(ByVal CodEgreso As String, ByVal Fecha As Date, ByVal CodApertura As String, ByVal CodCaja As String, ByVal CodigoVendedorPOS As String, ByVal Orden As Integer, ByVal CodTipoEgreso As String, ByVal TipoEgreso As String, ByVal CuentaContable As String, ByVal Monto As Decimal, ByVal MontoUsd As Decimal, ByVal Id_Usuario As String, ByVal NombreUsuario As String, ByVal Comentario As String, ByVal TasaUSD As Decimal, ByVal TasaEUR As Decimal, ByVal TasaCOP As Decimal, ByVal NroTurno As Integer, ByVal userState As Object)
            If (Me.CreateUpdateArqueoCaja_EgresosOperationCompleted Is Nothing) Then
                Me.CreateUpdateArqueoCaja_EgresosOperationCompleted = AddressOf Me.OnCreateUpdateArqueoCaja_EgresosOperationCompleted
            End If
            ' This array repeats the one in the blocking call, element for element; the two lists
            ' have to stay in step.
            Me.InvokeAsync("CreateUpdateArqueoCaja_Egresos", New Object() {CodEgreso, Fecha, CodApertura, CodCaja, CodigoVendedorPOS, Orden, CodTipoEgreso, TipoEgreso, CuentaContable, Monto, MontoUsd, Id_Usuario, NombreUsuario, Comentario, TasaUSD, TasaEUR, TasaCOP, NroTurno}, Me.CreateUpdateArqueoCaja_EgresosOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateUpdateArqueoCaja_EgresosOperationCompleted(ByVal arg As Object)
            ' Same pattern as the other handlers: no subscribers means no work, otherwise the
            ' results are wrapped in CreateUpdateArqueoCaja_EgresosCompletedEventArgs.
            If (Not (Me.CreateUpdateArqueoCaja_EgresosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateUpdateArqueoCaja_EgresosCompleted(Me, New CreateUpdateArqueoCaja_EgresosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes CodApertura then CodCaja. GetPasesBovedaSelectAll takes the same two values in the
        ''' opposite order, so swapping arguments between these calls still compiles, since both are
        ''' Strings, but sends each value under the other element name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetArqueoCaja_EgresosSinAnular", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetArqueoCaja_EgresosSinAnular(ByVal CodApertura As String, ByVal CodCaja As String) As System.Data.DataSet
            ' The array order, CodApertura at index 0 and CodCaja at index 1, must match the
            ' parameter order above.
            Dim results() As Object = Me.Invoke("GetArqueoCaja_EgresosSinAnular", New Object() {CodApertura, CodCaja})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetArqueoCaja_EgresosSinAnularAsync(ByVal CodApertura As String, ByVal CodCaja As String)
            Me.GetArqueoCaja_EgresosSinAnularAsync(CodApertura, CodCaja, Nothing)
        End Sub
        
        Public Overloads Sub GetArqueoCaja_EgresosSinAnularAsync(ByVal CodApertura As String, ByVal CodCaja As String, ByVal userState As Object)
            If (Me.GetArqueoCaja_EgresosSinAnularOperationCompleted Is Nothing) Then
                Me.GetArqueoCaja_EgresosSinAnularOperationCompleted = AddressOf Me.OnGetArqueoCaja_EgresosSinAnularOperationCompleted
            End If
            ' Uses the same two-element array as the blocking call, in the same order.
            Me.InvokeAsync("GetArqueoCaja_EgresosSinAnular", New Object() {CodApertura, CodCaja}, Me.GetArqueoCaja_EgresosSinAnularOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetArqueoCaja_EgresosSinAnularOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetArqueoCaja_EgresosSinAnularCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetArqueoCaja_EgresosSinAnularCompleted(Me, New GetArqueoCaja_EgresosSinAnularCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Three String keys go out in the order NroEgreso, CodCaja, CodApertura, which differs
        ''' from the queries that put CodApertura first. The String reply is passed back without any
        ''' check of its content.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateArqueoCajaEgresoAnulado", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateArqueoCajaEgresoAnulado(ByVal NroEgreso As String, ByVal CodCaja As String, ByVal CodApertura As String) As String
            ' Index 0 is NroEgreso, index 1 is CodCaja and index 2 is CodApertura, matching the
            ' parameter list exactly.
            Dim results() As Object = Me.Invoke("UpdateArqueoCajaEgresoAnulado", New Object() {NroEgreso, CodCaja, CodApertura})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UpdateArqueoCajaEgresoAnuladoAsync(ByVal NroEgreso As String, ByVal CodCaja As String, ByVal CodApertura As String)
            Me.UpdateArqueoCajaEgresoAnuladoAsync(NroEgreso, CodCaja, CodApertura, Nothing)
        End Sub
        
        Public Overloads Sub UpdateArqueoCajaEgresoAnuladoAsync(ByVal NroEgreso As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.UpdateArqueoCajaEgresoAnuladoOperationCompleted Is Nothing) Then
                Me.UpdateArqueoCajaEgresoAnuladoOperationCompleted = AddressOf Me.OnUpdateArqueoCajaEgresoAnuladoOperationCompleted
            End If
            ' The cached delegate and the argument array follow the same rules as the blocking
            ' call; only the completion path differs.
            Me.InvokeAsync("UpdateArqueoCajaEgresoAnulado", New Object() {NroEgreso, CodCaja, CodApertura}, Me.UpdateArqueoCajaEgresoAnuladoOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateArqueoCajaEgresoAnuladoOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateArqueoCajaEgresoAnuladoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateArqueoCajaEgresoAnuladoCompleted(Me, New UpdateArqueoCajaEgresoAnuladoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No schema is applied on this side: the returned DataSet's tables and columns come
        ''' entirely from the XML the server sends.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetEfectivoDisponibleEgresosCaja", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetEfectivoDisponibleEgresosCaja(ByVal CodApertura As String, ByVal CodCaja As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetEfectivoDisponibleEgresosCaja", New Object() {CodApertura, CodCaja})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetEfectivoDisponibleEgresosCajaAsync(ByVal CodApertura As String, ByVal CodCaja As String)
            Me.GetEfectivoDisponibleEgresosCajaAsync(CodApertura, CodCaja, Nothing)
        End Sub
        
        Public Overloads Sub GetEfectivoDisponibleEgresosCajaAsync(ByVal CodApertura As String, ByVal CodCaja As String, ByVal userState As Object)
            ' The first call creates the delegate and later calls reuse it, as with every other
            ' operation here.
            If (Me.GetEfectivoDisponibleEgresosCajaOperationCompleted Is Nothing) Then
                Me.GetEfectivoDisponibleEgresosCajaOperationCompleted = AddressOf Me.OnGetEfectivoDisponibleEgresosCajaOperationCompleted
            End If
            Me.InvokeAsync("GetEfectivoDisponibleEgresosCaja", New Object() {CodApertura, CodCaja}, Me.GetEfectivoDisponibleEgresosCajaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetEfectivoDisponibleEgresosCajaOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetEfectivoDisponibleEgresosCajaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetEfectivoDisponibleEgresosCajaCompleted(Me, New GetEfectivoDisponibleEgresosCajaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation sends a DataSet rather than scalar values. The XmlSerializer writes the
        ''' DataSet's schema along with its data, so the server receives table structure together
        ''' with the rows.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateUpdatePaseBoveda", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateUpdatePaseBoveda(ByVal DatosPaseBoveda As System.Data.DataSet) As String
            ' The DataSet reference goes into the array as the only element, and Invoke serializes
            ' it while sending the request.
            Dim results() As Object = Me.Invoke("CreateUpdatePaseBoveda", New Object() {DatosPaseBoveda})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CreateUpdatePaseBovedaAsync(ByVal DatosPaseBoveda As System.Data.DataSet)
            Me.CreateUpdatePaseBovedaAsync(DatosPaseBoveda, Nothing)
        End Sub
        
        Public Overloads Sub CreateUpdatePaseBovedaAsync(ByVal DatosPaseBoveda As System.Data.DataSet, ByVal userState As Object)
            If (Me.CreateUpdatePaseBovedaOperationCompleted Is Nothing) Then
                Me.CreateUpdatePaseBovedaOperationCompleted = AddressOf Me.OnCreateUpdatePaseBovedaOperationCompleted
            End If
            ' The same DataSet reference is handed to InvokeAsync, which sends it in the
            ' background after this method returns.
            Me.InvokeAsync("CreateUpdatePaseBoveda", New Object() {DatosPaseBoveda}, Me.CreateUpdatePaseBovedaOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateUpdatePaseBovedaOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateUpdatePaseBovedaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateUpdatePaseBovedaCompleted(Me, New CreateUpdatePaseBovedaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Two String keys, NDocumento then CodCaja, select the record; the reply is a DataSet
        ''' whose tables come entirely from the server's XML.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetPaseBoveda", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPaseBoveda(ByVal NDocumento As String, ByVal CodCaja As String) As System.Data.DataSet
            ' The array order matches the signature, NDocumento at index 0 and CodCaja at index 1.
            Dim results() As Object = Me.Invoke("GetPaseBoveda", New Object() {NDocumento, CodCaja})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetPaseBovedaAsync(ByVal NDocumento As String, ByVal CodCaja As String)
            Me.GetPaseBovedaAsync(NDocumento, CodCaja, Nothing)
        End Sub
        
        Public Overloads Sub GetPaseBovedaAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal userState As Object)
            If (Me.GetPaseBovedaOperationCompleted Is Nothing) Then
                Me.GetPaseBovedaOperationCompleted = AddressOf Me.OnGetPaseBovedaOperationCompleted
            End If
            Me.InvokeAsync("GetPaseBoveda", New Object() {NDocumento, CodCaja}, Me.GetPaseBovedaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPaseBovedaOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPaseBovedaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPaseBovedaCompleted(Me, New GetPaseBovedaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shape matches GetEgresoCorrelativo, with one CodCaja argument and a DataSet reply. The
        ''' two calls differ only in the operation name and SOAPAction sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetPaseBovedaCorrelativo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPaseBovedaCorrelativo(ByVal CodCaja As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetPaseBovedaCorrelativo", New Object() {CodCaja})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetPaseBovedaCorrelativoAsync(ByVal CodCaja As String)
            Me.GetPaseBovedaCorrelativoAsync(CodCaja, Nothing)
        End Sub
        
        Public Overloads Sub GetPaseBovedaCorrelativoAsync(ByVal CodCaja As String, ByVal userState As Object)
            If (Me.GetPaseBovedaCorrelativoOperationCompleted Is Nothing) Then
                Me.GetPaseBovedaCorrelativoOperationCompleted = AddressOf Me.OnGetPaseBovedaCorrelativoOperationCompleted
            End If
            Me.InvokeAsync("GetPaseBovedaCorrelativo", New Object() {CodCaja}, Me.GetPaseBovedaCorrelativoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPaseBovedaCorrelativoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPaseBovedaCorrelativoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPaseBovedaCorrelativoCompleted(Me, New GetPaseBovedaCorrelativoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' CodCaja comes first here and CodApertura second, the reverse of
        ''' GetArqueoCaja_EgresosSinAnular and GetEfectivoDisponibleEgresosCaja.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetPasesBovedaSelectAll", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPasesBovedaSelectAll(ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' Index 0 is CodCaja and index 1 is CodApertura, so the array follows this method's
            ' own order, not that of the other two-key queries.
            Dim results() As Object = Me.Invoke("GetPasesBovedaSelectAll", New Object() {CodCaja, CodApertura})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetPasesBovedaSelectAllAsync(ByVal CodCaja As String, ByVal CodApertura As String)
            Me.GetPasesBovedaSelectAllAsync(CodCaja, CodApertura, Nothing)
        End Sub
        
        Public Overloads Sub GetPasesBovedaSelectAllAsync(ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            If (Me.GetPasesBovedaSelectAllOperationCompleted Is Nothing) Then
                Me.GetPasesBovedaSelectAllOperationCompleted = AddressOf Me.OnGetPasesBovedaSelectAllOperationCompleted
            End If
            ' The same reversed order is kept in the asynchronous array.
            Me.InvokeAsync("GetPasesBovedaSelectAll", New Object() {CodCaja, CodApertura}, Me.GetPasesBovedaSelectAllOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPasesBovedaSelectAllOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPasesBovedaSelectAllCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPasesBovedaSelectAllCompleted(Me, New GetPasesBovedaSelectAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no arguments, like GetTipoEgresoAll, so both Invoke and InvokeAsync receive an
        ''' empty array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetCajaOperativaAll", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCajaOperativaAll() As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetCajaOperativaAll", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetCajaOperativaAllAsync()
            Me.GetCajaOperativaAllAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetCajaOperativaAllAsync(ByVal userState As Object)
            If (Me.GetCajaOperativaAllOperationCompleted Is Nothing) Then
                Me.GetCajaOperativaAllOperationCompleted = AddressOf Me.OnGetCajaOperativaAllOperationCompleted
            End If
            ' New Object(-1) {} again stands for zero parameters on the asynchronous path.
            Me.InvokeAsync("GetCajaOperativaAll", New Object(-1) {}, Me.GetCajaOperativaAllOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCajaOperativaAllOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCajaOperativaAllCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCajaOperativaAllCompleted(Me, New GetCajaOperativaAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the reply as a plain String, so unlike the correlative queries there is no
        ''' DataSet to unpack.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetNextAperturaCajaNumberNew", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNextAperturaCajaNumberNew(ByVal CodCaja As String) As String
            Dim results() As Object = Me.Invoke("GetNextAperturaCajaNumberNew", New Object() {CodCaja})
            ' CType to String yields Nothing if the response carried no value.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetNextAperturaCajaNumberNewAsync(ByVal CodCaja As String)
            Me.GetNextAperturaCajaNumberNewAsync(CodCaja, Nothing)
        End Sub
        
        Public Overloads Sub GetNextAperturaCajaNumberNewAsync(ByVal CodCaja As String, ByVal userState As Object)
            If (Me.GetNextAperturaCajaNumberNewOperationCompleted Is Nothing) Then
                Me.GetNextAperturaCajaNumberNewOperationCompleted = AddressOf Me.OnGetNextAperturaCajaNumberNewOperationCompleted
            End If
            Me.InvokeAsync("GetNextAperturaCajaNumberNew", New Object() {CodCaja}, Me.GetNextAperturaCajaNumberNewOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetNextAperturaCajaNumberNewOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetNextAperturaCajaNumberNewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNextAperturaCajaNumberNewCompleted(Me, New GetNextAperturaCajaNumberNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the only operation here with a Boolean reply. It takes just CodApertura.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/VerificaNextAperturaCajaNumberDisponible", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function VerificaNextAperturaCajaNumberDisponible(ByVal CodApertura As String) As Boolean
            Dim results() As Object = Me.Invoke("VerificaNextAperturaCajaNumberDisponible", New Object() {CodApertura})
            ' CType unboxes the deserialized value. If results(0) were Nothing, Visual Basic would
            ' convert it to False instead of throwing, so False alone can't separate a real False
            ' reply from a missing value.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub VerificaNextAperturaCajaNumberDisponibleAsync(ByVal CodApertura As String)
            Me.VerificaNextAperturaCajaNumberDisponibleAsync(CodApertura, Nothing)
        End Sub
        
        Public Overloads Sub VerificaNextAperturaCajaNumberDisponibleAsync(ByVal CodApertura As String, ByVal userState As Object)
            If (Me.VerificaNextAperturaCajaNumberDisponibleOperationCompleted Is Nothing) Then
                Me.VerificaNextAperturaCajaNumberDisponibleOperationCompleted = AddressOf Me.OnVerificaNextAperturaCajaNumberDisponibleOperationCompleted
            End If
            ' Uses the cached delegate and the same one-element array as the blocking call.
            Me.InvokeAsync("VerificaNextAperturaCajaNumberDisponible", New Object() {CodApertura}, Me.VerificaNextAperturaCajaNumberDisponibleOperationCompleted, userState)
        End Sub
        
        Private Sub OnVerificaNextAperturaCajaNumberDisponibleOperationCompleted(ByVal arg As Object)
            ' Like the other handlers, it returns without work when
            ' VerificaNextAperturaCajaNumberDisponibleCompleted has no subscribers. Otherwise it
            ' passes the raw results on, and subscribers read the Boolean from the typed args.
            If (Not (Me.VerificaNextAperturaCajaNumberDisponibleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent VerificaNextAperturaCajaNumberDisponibleCompleted(Me, New VerificaNextAperturaCajaNumberDisponibleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
