' Declares callback signatures for completion events in three namespaces, Servicio,
' ServicioImagenes and ServicioP2K12, and holds no logic of its own. Each delegate is a Sub taking
' sender As Object and an e whose type has the same prefix and ends in CompletedEventArgs, looked
' up from the delegate's own namespace. When code raises one of these events, Invoke runs each
' attached handler in the order they were combined, and a handler's only input is that sender and
' e pair. The delegates share no state and need no call order; a handler's parameter list only has
' to be compatible with the delegate it is attached to. Option Strict Off and Option Explicit On
' apply to this file only, and since it holds only declarations they change nothing here.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Servicio
    
    ''' <summary>
    ''' Like every delegate in this file, this one becomes a sealed class derived from
    ''' MulticastDelegate with Invoke, BeginInvoke and EndInvoke. Several handlers can be combined
    ''' on it through AddHandler or Delegate.Combine, and one raise runs all of them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetValidacionServiciosDeliveryCompletedEventHandler(ByVal sender As Object, ByVal e As GetValidacionServiciosDeliveryCompletedEventArgs)
    
    ''' <summary>
    ''' GeneratedCodeAttribute only records a tool name and a version string as metadata. It changes
    ''' no run-time behaviour, and analyzers may use it to leave these declarations out of their
    ''' reports.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetValidarFacturasSinDespacharCompletedEventHandler(ByVal sender As Object, ByVal e As GetValidarFacturasSinDespacharCompletedEventArgs)
    
    ''' <summary>
    ''' The space and underscore at the end of the attribute line is an explicit line continuation.
    ''' The attribute and the Delegate declaration therefore form one logical line, so the attribute
    ''' applies to this delegate.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetVendedorActivosAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetVendedorActivosAllCompletedEventArgs)
    
    ''' <summary>
    ''' A handler for this delegate must be a Sub. VB relaxed delegate conversion also lets
    ''' AddressOf bind a Sub that declares e with a wider type such as Object, or one that omits
    ''' both parameters, because no narrowing is needed in either case.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetVendedorPorUsuarioCompletedEventHandler(ByVal sender As Object, ByVal e As GetVendedorPorUsuarioCompletedEventArgs)
    
    ''' <summary>
    ''' sender is typed Object, so a handler that needs members of the raising object must cast it
    ''' first, for example with TryCast. A TryCast result of Nothing means the sender was some other
    ''' type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetVendedorSapB1AllCompletedEventHandler(ByVal sender As Object, ByVal e As GetVendedorSapB1AllCompletedEventArgs)
    
    ''' <summary>
    ''' Throughout this file, the handler name ending in CompletedEventHandler and the argument type
    ''' ending in CompletedEventArgs share one prefix. A rename must change both sides, or handlers
    ''' written against the old argument name stop compiling.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetVerificaFacturaEnEsperaCompletedEventHandler(ByVal sender As Object, ByVal e As GetVerificaFacturaEnEsperaCompletedEventArgs)
    
    ''' <summary>
    ''' The type of e is written without a namespace, so it is looked up in Servicio first. Imported
    ''' namespaces are searched only if Servicio has no type by that name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetVerificacionArticuloEnPromocionCompletedEventHandler(ByVal sender As Object, ByVal e As GetVerificacionArticuloEnPromocionCompletedEventArgs)
    
    ''' <summary>
    ''' Delegate types are matched by identity, not by shape. Two delegates with identical parameter
    ''' lists, like the ones here, cannot be assigned to each other; one has to be wrapped in a new
    ''' instance of the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetVerificarNcontrolDocRegistradoCompletedEventHandler(ByVal sender As Object, ByVal e As GetVerificarNcontrolDocRegistradoCompletedEventArgs)
    
    ''' <summary>
    ''' Invoke runs the handlers synchronously on whichever thread raises the event. Any move to
    ''' another thread, such as a UI thread, is left to the raiser or the handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetViajesEcommerceCompletedEventHandler(ByVal sender As Object, ByVal e As GetViajesEcommerceCompletedEventArgs)
    
    ''' <summary>
    ''' GetWalletSelect and GetWalletsByCodCliente below differ in name and argument type. A single
    ''' handler meant for both must declare e As Object and test its runtime type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetWalletSelectCompletedEventHandler(ByVal sender As Object, ByVal e As GetWalletSelectCompletedEventArgs)
    
    ''' <summary>
    ''' A lambda such as Sub(s, ev) attached with AddHandler takes its parameter types from this
    ''' delegate. To detach it later, keep the delegate instance in a variable: a second, identical
    ''' lambda is a different instance, and RemoveHandler will not find it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetWalletsByCodClienteCompletedEventHandler(ByVal sender As Object, ByVal e As GetWalletsByCodClienteCompletedEventArgs)
    
    ''' <summary>
    ''' While the event source holds this delegate, an attached instance method keeps its target
    ''' object reachable. Use RemoveHandler when the handler's owner is finished, so the owner is
    ''' not kept alive.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetZonaDeliveriesSelectAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetZonaDeliveriesSelectAllCompletedEventArgs)
    
    ''' <summary>
    ''' Get_ names are used as they stand. Callers must write the underscore, but letter case may
    ''' vary because VB identifiers are case-insensitive.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Get_ParametrizacionImpresoraFiscalCompletedEventHandler(ByVal sender As Object, ByVal e As Get_ParametrizacionImpresoraFiscalCompletedEventArgs)
    
    ''' <summary>
    ''' This delegate and the one above share the Get_Parametrizacion prefix but bind different
    ''' argument types. A handler cannot move between them unless its e type changes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Get_ParametrizacionTickeraCompletedEventHandler(ByVal sender As Object, ByVal e As Get_ParametrizacionTickeraCompletedEventArgs)
    
    ''' <summary>
    ''' RemoveHandler removes one occurrence of a matching handler. A method added twice runs twice
    ''' per raise until it is removed twice.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Get_PorcDescuentoParametizacionCompletedEventHandler(ByVal sender As Object, ByVal e As Get_PorcDescuentoParametizacionCompletedEventArgs)
    
    ''' <summary>
    ''' With no handler attached, the delegate behind an event is Nothing. RaiseEvent checks for
    ''' this and does nothing, but calling Invoke directly on Nothing throws NullReferenceException.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Get_UltimaTasaCambioByFechaCompletedEventHandler(ByVal sender As Object, ByVal e As Get_UltimaTasaCambioByFechaCompletedEventArgs)
    
    ''' <summary>
    ''' HasAccessFRONT is used as it stands. VB ignores case in names, so no other delegate that
    ''' differs from it only in letter case can be declared in this namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub HasAccessFRONTCompletedEventHandler(ByVal sender As Object, ByVal e As HasAccessFRONTCompletedEventArgs)
    
    ''' <summary>
    ''' A delegate with this exact name also exists in EVSAZA.ServicioP2K12. Here e resolves to
    ''' the argument type in EVSAZA.Servicio, so handlers for the two events are not
    ''' interchangeable. Qualify the name wherever both namespaces are in scope.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub InsertFacturaEnEsperaPedidoCotizacionProfitCompletedEventHandler(ByVal sender As Object, ByVal e As InsertFacturaEnEsperaPedidoCotizacionProfitCompletedEventArgs)
    
    ''' <summary>
    ''' A handler declared with Handles on a WithEvents variable is attached when that variable is
    ''' assigned. It is detached when the variable is reassigned or set to Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub InsertarDevolucionArticuloLineaCompletedEventHandler(ByVal sender As Object, ByVal e As InsertarDevolucionArticuloLineaCompletedEventArgs)
    
    ''' <summary>
    ''' IsImeiExists and IsSerialExists below have the same shape but separate argument types. A
    ''' handler must read only the members of the type it actually receives.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub IsImeiExistsCompletedEventHandler(ByVal sender As Object, ByVal e As IsImeiExistsCompletedEventArgs)
    
    ''' <summary>
    ''' Exceptions thrown inside a handler of this type are not caught by the delegate. They
    ''' propagate to the code that invoked it, and handlers later in the invocation list do not run.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub IsSerialExistsCompletedEventHandler(ByVal sender As Object, ByVal e As IsSerialExistsCompletedEventArgs)
    
    ''' <summary>
    ''' The NORVALOR delegates below each report a different step. Their names are used as they
    ''' stand, and each binds to its own argument type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub NORVALORCierreDeCaja_XCompletedEventHandler(ByVal sender As Object, ByVal e As NORVALORCierreDeCaja_XCompletedEventArgs)
    
    ''' <summary>
    ''' The _X suffix is part of the name and is used as it stands. Without it the identifier refers
    ''' to something else.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub NORVALOR_ARQUEOCAJA_TURNO_Update_XCompletedEventHandler(ByVal sender As Object, ByVal e As NORVALOR_ARQUEOCAJA_TURNO_Update_XCompletedEventArgs)
    
    ''' <summary>
    ''' The name ends in X with no underscore before it, unlike the Update_X delegate above. Wire
    ''' handlers with the exact spelling.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub NORVALOR_CIERRE_Z_ArqueosXCompletedEventHandler(ByVal sender As Object, ByVal e As NORVALOR_CIERRE_Z_ArqueosXCompletedEventArgs)
    
    ''' <summary>
    ''' To run each handler of a multi-handler delegate on its own, loop over GetInvocationList and
    ''' invoke each entry inside its own Try. A failing handler then does not stop the rest.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub NORVALOR_CIERRE_Z_VerificaCantCierresXCompletedEventHandler(ByVal sender As Object, ByVal e As NORVALOR_CIERRE_Z_VerificaCantCierresXCompletedEventArgs)
    
    ''' <summary>
    ''' Login and the delegate after it are separate types, even though the second name only adds a
    ''' suffix. A handler for one does not fit the other unless e is declared As Object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub LoginCompletedEventHandler(ByVal sender As Object, ByVal e As LoginCompletedEventArgs)
    
    ''' <summary>
    ''' Delegates are immutable. Adding or removing a handler builds a new invocation list, so a
    ''' reference taken before the change still calls the old set of handlers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub LoginUniditalCompletedEventHandler(ByVal sender As Object, ByVal e As LoginUniditalCompletedEventArgs)
    
    ''' <summary>
    ''' Delegate equality compares both the target object and the method. RemoveHandler with
    ''' AddressOf on a different instance of the same class leaves this instance's handler attached.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub MarcarViajeEntregadoEcommerceCompletedEventHandler(ByVal sender As Object, ByVal e As MarcarViajeEntregadoEcommerceCompletedEventArgs)
    
    ''' <summary>
    ''' This delegate, SepararMesas, UpdateEstadoMesa and the two UpdateMesaDisponible delegates
    ''' each bind their own argument type. A handler shared among them must take e As Object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub ModificarMesaFacturaCompletedEventHandler(ByVal sender As Object, ByVal e As ModificarMesaFacturaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub ObtenerInformacionUnidigitalCompletedEventHandler(ByVal sender As Object, ByVal e As ObtenerInformacionUnidigitalCompletedEventArgs)
    
    ''' <summary>
    ''' Only the signature is fixed here. What e carries and when the event fires are decided by the
    ''' argument type and the code that raises it, so a handler should check e before reading a
    ''' result from it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub ProcesarConsultaMasterSqlCompletedEventHandler(ByVal sender As Object, ByVal e As ProcesarConsultaMasterSqlCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SepararMesasCompletedEventHandler(ByVal sender As Object, ByVal e As SepararMesasCompletedEventArgs)
    
    ''' <summary>
    ''' Code outside the class that declares an event cannot assign to the event directly. Handlers
    ''' of this type are attached with AddHandler, or with Handles on a WithEvents field.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SetPrecioDeliveryCompletedEventHandler(ByVal sender As Object, ByVal e As SetPrecioDeliveryCompletedEventArgs)
    
    ''' <summary>
    ''' The two UpdateArqueoCaja delegates and UpdateCierreCajaRequerido below share no base type
    ''' other than MulticastDelegate. A variable typed as one of them cannot hold the others.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateArqueoCajaEgresoAnuladoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateArqueoCajaEgresoAnuladoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateArqueoCajaRequeridoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateArqueoCajaRequeridoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateCantidadesComandaCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateCantidadesComandaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateCierreCajaRequeridoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateCierreCajaRequeridoCompletedEventArgs)
    
    ''' <summary>
    ''' This delegate starts a run of seven UpdateCorrelativoCaja variants that ends at
    ''' UpdateCorrelativoCajaNroControlNotaDebito. Each has its own argument type, so one handler
    ''' serving all seven must declare e As Object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateCorrelativoCajaDevolucionNotaEntregaCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateCorrelativoCajaDevolucionNotaEntregaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateCorrelativoCajaFacturaCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateCorrelativoCajaFacturaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateCorrelativoCajaNotaCreditoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateCorrelativoCajaNotaCreditoCompletedEventArgs)
    
    ''' <summary>
    ''' UpdateCorrelativoCajaNotaDebito here and UpdateCorrelativoCajaNroControlNotaDebito below
    ''' both end in NotaDebito but are separate delegates. Match the whole name when wiring a
    ''' handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateCorrelativoCajaNotaDebitoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateCorrelativoCajaNotaDebitoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateCorrelativoCajaNotaEntregaCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateCorrelativoCajaNotaEntregaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateCorrelativoCajaNroControlCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateCorrelativoCajaNroControlCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateCorrelativoCajaNroControlNotaDebitoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateCorrelativoCajaNroControlNotaDebitoCompletedEventArgs)
    
    ''' <summary>
    ''' UpdateCorrelativoCorteX comes right after the UpdateCorrelativoCaja run but does not belong
    ''' to it; its name has no Caja.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateCorrelativoCorteXCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateCorrelativoCorteXCompletedEventArgs)
    
    ''' <summary>
    ''' This delegate and the next two all start with UpdateCotizacion and differ only in the last
    ''' word. Each has its own argument type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateCotizacionEnEsperaCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateCotizacionEnEsperaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateCotizacionEnviadaCorreoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateCotizacionEnviadaCorreoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateCotizacionProcesadaCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateCotizacionProcesadaCompletedEventArgs)
    
    ''' <summary>
    ''' This delegate and UpdateNroControlDocumentoElectronico, further down, share a long suffix
    ''' but are unrelated types. Neither converts to the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateDocumentoElectronicoEnviadoUnidigitalCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateDocumentoElectronicoEnviadoUnidigitalCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnterioresCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnterioresCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateEstadoMesaCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateEstadoMesaCompletedEventArgs)
    
    ''' <summary>
    ''' UpdateExistencia and UpdateExistenciaLote below differ only by the Lote suffix. A handler
    ''' written for one will not bind to the other with a specific e type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateExistenciaCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateExistenciaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateExistenciaLoteCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateExistenciaLoteCompletedEventArgs)
    
    ''' <summary>
    ''' This delegate and the next two share the UpdateFacturaCredito prefix. The NotaDebito variant
    ''' two lines down is a third, separate type, not an overload.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateFacturaCreditoAnuladaCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateFacturaCreditoAnuladaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateFacturaCreditoMontoPendienteCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateFacturaCreditoMontoPendienteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateFacturaCreditoMontoPendienteNotaDebitoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateFacturaCreditoMontoPendienteNotaDebitoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateFacturaEnUsoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateFacturaEnUsoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateFacturaEsperaPermanenteCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateFacturaEsperaPermanenteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateFacturaImpresoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateFacturaImpresoCompletedEventArgs)
    
    ''' <summary>
    ''' The three UpdateFacturaLine delegates starting here are distinct from the UpdateFactura
    ''' delegates just above. The extra Line in each name selects a different argument type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateFacturaLineEstadoOrdenCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateFacturaLineEstadoOrdenCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateFacturaLineImpresoDespachoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateFacturaLineImpresoDespachoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateFacturaLineOrdenHoraCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateFacturaLineOrdenHoraCompletedEventArgs)
    
    ''' <summary>
    ''' UpdateIMEIDisponible pairs by name with UpdateSerialDisponible further down, just as
    ''' IsImeiExists pairs with IsSerialExists above. IMEI and Imei name the same identifier to VB
    ''' because case is ignored.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateIMEIDisponibleCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateIMEIDisponibleCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateImpresoTicketOrdenDespachoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateImpresoTicketOrdenDespachoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateLlaveDevolucionesCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateLlaveDevolucionesCompletedEventArgs)
    
    ''' <summary>
    ''' UpdateMesaDisponible and UpdateMesaDisponibleGeneral below differ only by the General
    ''' suffix. Each binds its own argument type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateMesaDisponibleCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateMesaDisponibleCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateMesaDisponibleGeneralCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateMesaDisponibleGeneralCompletedEventArgs)
    
    ''' <summary>
    ''' UpdateNCImpreso, UpdateNCLineImpresoDespacho and UpdateNCreditoAplicado differ in more than
    ''' a suffix. Search by the exact name when tracing a handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateNCImpresoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateNCImpresoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateNCLineImpresoDespachoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateNCLineImpresoDespachoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateNCreditoAplicadoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateNCreditoAplicadoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateNroControlDocumentoElectronicoUnidigitalCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateNroControlDocumentoElectronicoUnidigitalCompletedEventArgs)
    
    ''' <summary>
    ''' Use this spelling exactly as declared. The argument type repeats the same prefix letter for
    ''' letter, and handler code elsewhere must match both.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateNunSeqTraferenciaIntSitefByCajaCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateNunSeqTraferenciaIntSitefByCajaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateReimprimirDespachoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateReimprimirDespachoCompletedEventArgs)
    
    ''' <summary>
    ''' UpdateSaldoGiftCard and UpdateSaldoWallet below have the same shape. A handler for both
    ''' needs e As Object, because their argument types differ.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateSaldoGiftCardCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateSaldoGiftCardCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateSaldoWalletCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateSaldoWalletCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateSerialDisponibleCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateSerialDisponibleCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateViajeEcommerceCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateViajeEcommerceCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub VerificaNextAperturaCajaNumberDisponibleCompletedEventHandler(ByVal sender As Object, ByVal e As VerificaNextAperturaCajaNumberDisponibleCompletedEventArgs)
    
    ''' <summary>
    ''' This delegate and the next two start with VerificaSerialDisponible. The ByCodArticuloAlmacen
    ''' and ByCodArticulo variants differ only in the final word, so check the full name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub VerificaSerialDisponibleByCodArticuloAlmacenCompletedEventHandler(ByVal sender As Object, ByVal e As VerificaSerialDisponibleByCodArticuloAlmacenCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub VerificaSerialDisponibleByCodArticuloCompletedEventHandler(ByVal sender As Object, ByVal e As VerificaSerialDisponibleByCodArticuloCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub VerificaSerialDisponibleExcluyendoNumPedidoCompletedEventHandler(ByVal sender As Object, ByVal e As VerificaSerialDisponibleExcluyendoNumPedidoCompletedEventArgs)
    
    ''' <summary>
    ''' This delegate and the next end in LINE written in capitals. VB ignores case, so callers may
    ''' spell it Line, but no other name that differs only in case can sit beside them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub VerificarTodasLineasImpresasFacturaLINECompletedEventHandler(ByVal sender As Object, ByVal e As VerificarTodasLineasImpresasFacturaLINECompletedEventArgs)
    
    ''' <summary>
    ''' This is the last delegate in Servicio. The End Namespace after it closes that scope, and the
    ''' delegates that follow belong to other namespaces even where their names repeat.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub VerificarTodasLineasImpresasNCLINECompletedEventHandler(ByVal sender As Object, ByVal e As VerificarTodasLineasImpresasNCLINECompletedEventArgs)
    
End Namespace

Namespace ServicioImagenes
    
    ''' <summary>
    ''' This is the only delegate in EVSAZA.ServicioImagenes. Its argument type is looked up in
    ''' this namespace, not in EVSAZA.Servicio. The generator version string differs from the one
    ''' on the EVSAZA.Servicio delegates, which changes nothing at run time.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub U_VerificarImagenArticuloAutoservicioCompletedEventHandler(ByVal sender As Object, ByVal e As U_VerificarImagenArticuloAutoservicioCompletedEventArgs)
    
End Namespace

Namespace ServicioP2K12
    
    ''' <summary>
    ''' The EVSAZA.ServicioP2K12 delegates start here. Several of them differ only by a suffix
    ''' such as Transaccional, Consolidado, Fiscal or _By_UltimaModificacion. Check the full name
    ''' when wiring a handler, because the argument types differ even where the names nearly match.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub CreateUpdateParametrizacionesTasaCambioSincCompletedEventHandler(ByVal sender As Object, ByVal e As CreateUpdateParametrizacionesTasaCambioSincCompletedEventArgs)
    
    ''' <summary>
    ''' This delegate and the next share the GetAnticipos prefix and the Consolidado suffix but take
    ''' different argument types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetAnticiposHDRConsolidadoCompletedEventHandler(ByVal sender As Object, ByVal e As GetAnticiposHDRConsolidadoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetAnticiposSelectRowConsolidadoCompletedEventHandler(ByVal sender As Object, ByVal e As GetAnticiposSelectRowConsolidadoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetCategoriasCostoProfitCompletedEventHandler(ByVal sender As Object, ByVal e As GetCategoriasCostoProfitCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetClienteSelectRifCompletedEventHandler(ByVal sender As Object, ByVal e As GetClienteSelectRifCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetDatosFacturaProfitCompletedEventHandler(ByVal sender As Object, ByVal e As GetDatosFacturaProfitCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetFacturaSerialConsolidadoCompletedEventHandler(ByVal sender As Object, ByVal e As GetFacturaSerialConsolidadoCompletedEventArgs)
    
    ''' <summary>
    ''' This delegate and the next share the GetFacturasPorEnviar prefix and differ only in the
    ''' final word. Each takes its own argument type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetFacturasPorEnviarDespachoERPCompletedEventHandler(ByVal sender As Object, ByVal e As GetFacturasPorEnviarDespachoERPCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetFacturasPorEnviarProfitCompletedEventHandler(ByVal sender As Object, ByVal e As GetFacturasPorEnviarProfitCompletedEventArgs)
    
    ''' <summary>
    ''' This delegate and the next differ only by the trailing Fiscal. A handler that declares the
    ''' specific e type of one cannot be attached to the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetNCHDRConsolidadoProfitCompletedEventHandler(ByVal sender As Object, ByVal e As GetNCHDRConsolidadoProfitCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetNCHDRConsolidadoProfitFiscalCompletedEventHandler(ByVal sender As Object, ByVal e As GetNCHDRConsolidadoProfitFiscalCompletedEventArgs)
    
    ''' <summary>
    ''' GetParametrizacionIntegracion and GetParametrizacionSelectAll below share a prefix but are
    ''' unrelated types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetParametrizacionIntegracionCompletedEventHandler(ByVal sender As Object, ByVal e As GetParametrizacionIntegracionCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetParametrizacionSelectAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetParametrizacionSelectAllCompletedEventArgs)
    
    ''' <summary>
    ''' This delegate begins a run of five GetTabla delegates that ends with the ReciboCobro one.
    ''' Some names say Tabla and some say Tablas; each is used as it stands and pairs with an
    ''' argument type of its own prefix.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetTablaCobrosByCodigoConsolidadoProfit2K12CompletedEventHandler(ByVal sender As Object, ByVal e As GetTablaCobrosByCodigoConsolidadoProfit2K12CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetTablaCobrosHDRConsolidadoProfitCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablaCobrosHDRConsolidadoProfitCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetTablasFacturasByCodigoConsolidadoProfit2K12CompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasFacturasByCodigoConsolidadoProfit2K12CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetTablasNCreditoByCodigoConsolidadoProfit2K12CompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasNCreditoByCodigoConsolidadoProfit2K12CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetTablasReciboCobroByNroCobroConsolidadoCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasReciboCobroByNroCobroConsolidadoCompletedEventArgs)
    
    ''' <summary>
    ''' This delegate has the same name as the one in EVSAZA.Servicio, but the two are distinct
    ''' types, and each takes the argument type of its own namespace. A file that imports both
    ''' namespaces must qualify the name, or the reference is ambiguous and will not compile. A
    ''' handler written against one cannot be attached to the other's event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub InsertFacturaEnEsperaPedidoCotizacionProfitCompletedEventHandler(ByVal sender As Object, ByVal e As InsertFacturaEnEsperaPedidoCotizacionProfitCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub InsertFacturaRealizadaProfitCompletedEventHandler(ByVal sender As Object, ByVal e As InsertFacturaRealizadaProfitCompletedEventArgs)
    
    ''' <summary>
    ''' In this namespace, e resolves against ServicioP2K12 types. A file that imports both this
    ''' namespace and Servicio must qualify only the names that exist in both.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ProfitGetAlmacenes2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetAlmacenes2K12CompletedEventArgs)
    
    ''' <summary>
    ''' This delegate and the next two share one stem and differ by added suffixes. All three take
    ''' distinct argument types, so a handler is bound to exactly one of them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ProfitGetArticulosAll2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetArticulosAll2K12CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ProfitGetArticulosAll2K12TransaccionalCompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetArticulosAll2K12TransaccionalCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ProfitGetArticulosAll2K12Transaccional_By_UltimaModificacionCompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetArticulosAll2K12Transaccional_By_UltimaModificacionCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ProfitGetBancos2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetBancos2K12CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ProfitGetCajas2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetCajas2K12CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ProfitGetCuentasBancos2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetCuentasBancos2K12CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ProfitGetDatosTarjeta2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetDatosTarjeta2K12CompletedEventArgs)
    
    ''' <summary>
    ''' This delegate and the next differ only by the _By_UltimaModificacion suffix. A handler for
    ''' both needs e As Object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ProfitGetExistenciaByAlmacen2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetExistenciaByAlmacen2K12CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ProfitGetExistenciaByAlmacen2K12_By_UltimaModificacionCompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetExistenciaByAlmacen2K12_By_UltimaModificacionCompletedEventArgs)
    
    ''' <summary>
    ''' This delegate and the next two write 2k12 in lower case, unlike the 2K12 spelling elsewhere.
    ''' VB treats both spellings as the same identifier, so either may be used in calling code.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ProfitGetExistenciasLote2k12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetExistenciasLote2k12CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ProfitGetExistenciasLote2k12TransaccionalCompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetExistenciasLote2k12TransaccionalCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ProfitGetExistenciasLote2k12_By_UltimaModificacionCompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetExistenciasLote2k12_By_UltimaModificacionCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ProfitGetFacturasProfitDsALLCompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetFacturasProfitDsALLCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ProfitGetFacturasSincronizarCompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetFacturasSincronizarCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ProfitGetImpuestos2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetImpuestos2K12CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ProfitGetListaPreciosAll2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetListaPreciosAll2K12CompletedEventArgs)
    
    ''' <summary>
    ''' This is the last delegate in the file. A new delegate here that follows the same pattern
    ''' needs the Sub shape with sender As Object and an e type declared in ServicioP2K12 with the
    ''' matching prefix.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ProfitGetMonedas2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetMonedas2K12CompletedEventArgs)
    
End Namespace
