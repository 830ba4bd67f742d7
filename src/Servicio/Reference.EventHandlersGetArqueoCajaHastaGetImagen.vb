' Declares public delegate types in the Servicio namespace, one for each name from
' GetArqueoCaja_MontosporVendedor to GetImagenXML. Each takes an Object sender and an args object
' whose type has the same name, with CompletedEventArgs in place of CompletedEventHandler. Nothing
' here holds state or runs logic; the file only fixes the signature that a subscribing method must
' match and that the raising code must pass. Every declaration carries GeneratedCodeAttribute
' naming System.Web.Services, and they are listed in ordinal order, by character code, of their
' names. Option Explicit On and Option Strict Off apply only to this file, and since it holds
' declarations alone they do not change how handlers in other files bind.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Servicio
    
    ''' <summary>
    ''' Like every declaration here, this compiles to a sealed class derived from MulticastDelegate
    ''' whose Invoke method takes exactly sender and e. AddHandler, RaiseEvent and Handles clauses
    ''' check a method against that class. GeneratedCodeAttribute only records the producing tool
    ''' and its version as metadata, so it has no effect at run time.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArqueoCaja_MontosporVendedorCompletedEventHandler(ByVal sender As Object, ByVal e As GetArqueoCaja_MontosporVendedorCompletedEventArgs)
    
    ''' <summary>
    ''' A handler need not copy this signature exactly. Visual Basic relaxed delegate conversion
    ''' accepts a Sub with no parameters, or one whose e parameter is a base type such as Object,
    ''' because the real args value widens to it. A parameter of an unrelated or narrower type is
    ''' rejected at compile time.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArqueoCaja_MovimientosCompletedEventHandler(ByVal sender As Object, ByVal e As GetArqueoCaja_MovimientosCompletedEventArgs)
    
    ''' <summary>
    ''' Several names share the GetArqueoCaja_ prefix, but each delegate has its own args type. A
    ''' method written with e As GetArqueoCaja_MovimientosCompletedEventArgs therefore cannot
    ''' subscribe through this type. One method meant to serve the whole group has to take e As
    ''' Object and test the runtime type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArqueoCaja_MovimientosNCCompletedEventHandler(ByVal sender As Object, ByVal e As GetArqueoCaja_MovimientosNCCompletedEventArgs)
    
    ''' <summary>
    ''' Both parameters are ByVal, so a handler that assigns a new object to sender or e changes
    ''' only its local copy of the reference. Changes made to members of the object that e refers to
    ''' stay visible to the caller and to later handlers in the same invocation list.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArqueoCaja_PaseBovedaCompletedEventHandler(ByVal sender As Object, ByVal e As GetArqueoCaja_PaseBovedaCompletedEventArgs)
    
    ''' <summary>
    ''' Attaching the same method twice puts it in the invocation list twice, so it runs twice per
    ''' raise. Removing it once takes out only the last matching entry, which leaves one copy still
    ''' attached.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArqueoCaja_ReintegrosCompletedEventHandler(ByVal sender As Object, ByVal e As GetArqueoCaja_ReintegrosCompletedEventArgs)
    
    ''' <summary>
    ''' The methods in an invocation list run one after another in the order they were added, on
    ''' whatever thread calls Invoke or RaiseEvent. Nothing in this type moves the call to a UI
    ''' thread, so a handler that touches controls has to marshal the call itself.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArqueoCaja_VerifyCajaArqueoAbiertoCompletedEventHandler(ByVal sender As Object, ByVal e As GetArqueoCaja_VerifyCajaArqueoAbiertoCompletedEventArgs)
    
    ''' <summary>
    ''' If one handler throws, the exception leaves through Invoke or RaiseEvent, and the handlers
    ''' added after it do not run for that raise. Handlers added before it have already run and are
    ''' not undone.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArqueoCaja_VerifyCajaArqueoAbierto_DatosCompletedEventHandler(ByVal sender As Object, ByVal e As GetArqueoCaja_VerifyCajaArqueoAbierto_DatosCompletedEventArgs)
    
    ''' <summary>
    ''' Declared as Sub, the delegate returns nothing. Any data a handler needs arrives through
    ''' sender or e, and any result it produces must be stored elsewhere, since several handlers
    ''' leave no return value to combine.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArqueoCaja_VueltosCompletedEventHandler(ByVal sender As Object, ByVal e As GetArqueoCaja_VueltosCompletedEventArgs)
    
    ''' <summary>
    ''' RaiseEvent on an event of this type does nothing when no handler is attached. Calling Invoke
    ''' directly on a delegate variable that is Nothing throws NullReferenceException, so code that
    ''' keeps the delegate in a field must test for Nothing first.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArqueoCaja_Vueltos_Efectivo_EOMCompletedEventHandler(ByVal sender As Object, ByVal e As GetArqueoCaja_Vueltos_Efectivo_EOMCompletedEventArgs)
    
    ''' <summary>
    ''' Because sender is typed Object, a handler that needs members of the raising object must
    ''' convert it with DirectCast or TryCast under Option Strict On. In a file with Option Strict
    ''' Off, late-bound member access compiles but fails at run time when the member does not exist.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArtSugeridoCompletedEventHandler(ByVal sender As Object, ByVal e As GetArtSugeridoCompletedEventArgs)
    
    ''' <summary>
    ''' The ordinal order explains why GetArtSugerido precedes every GetArticulo name: after the
    ''' shared prefix GetArt, uppercase S has a lower character code than lowercase i.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArticuloConsultaBySerialOrIMEICompletedEventHandler(ByVal sender As Object, ByVal e As GetArticuloConsultaBySerialOrIMEICompletedEventArgs)
    
    ''' <summary>
    ''' GetArticuloConsultaPrecioByListaPrecio, its Varios counterpart and GetArticuloConsultaPrecio
    ''' are three unrelated delegate types. An instance of one cannot be cast to another even when
    ''' they wrap the same method, so a variable declared as one type accepts only its own kind.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArticuloConsultaPrecioByListaPrecioCompletedEventHandler(ByVal sender As Object, ByVal e As GetArticuloConsultaPrecioByListaPrecioCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArticuloConsultaPrecioByListaPrecioVariosCompletedEventHandler(ByVal sender As Object, ByVal e As GetArticuloConsultaPrecioByListaPrecioVariosCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArticuloConsultaPrecioCompletedEventHandler(ByVal sender As Object, ByVal e As GetArticuloConsultaPrecioCompletedEventArgs)
    
    ''' <summary>
    ''' Two delegates of this type compare equal when they wrap the same method on the same target
    ''' object. RemoveHandler relies on that test to find the entry to drop, and it silently does
    ''' nothing when no entry matches.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArticuloServicioCompletedEventHandler(ByVal sender As Object, ByVal e As GetArticuloServicioCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArticuloTodosBusquedaAlmacenCompletedEventHandler(ByVal sender As Object, ByVal e As GetArticuloTodosBusquedaAlmacenCompletedEventArgs)
    
    ''' <summary>
    ''' A Sub lambda such as Sub(s, args) can be attached directly, with its parameter types
    ''' inferred from this declaration. Removing it later needs the same delegate instance kept in a
    ''' variable, because a second, textually identical lambda is a different object and matches
    ''' nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArticuloTodosBusquedaByFiltroCompletedEventHandler(ByVal sender As Object, ByVal e As GetArticuloTodosBusquedaByFiltroCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArticuloTodosBusquedaBySerialCompletedEventHandler(ByVal sender As Object, ByVal e As GetArticuloTodosBusquedaBySerialCompletedEventArgs)
    
    ''' <summary>
    ''' Delegate instances are immutable. Adding or removing a handler builds a new combined
    ''' delegate, so a copy taken before a handler was added will not call it, and a copy taken
    ''' before a removal still calls the removed handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArticulosBusquedaByFiltroCompletedEventHandler(ByVal sender As Object, ByVal e As GetArticulosBusquedaByFiltroCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArticulosNCCompletedEventHandler(ByVal sender As Object, ByVal e As GetArticulosNCCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArticulosNotaDebitoCompletedEventHandler(ByVal sender As Object, ByVal e As GetArticulosNotaDebitoCompletedEventArgs)
    
    ''' <summary>
    ''' GetInvocationList on a delegate of this type returns its handlers in call order. Invoking
    ''' each entry inside its own Try block lets one failing handler be logged without stopping the
    ''' others, which a plain Invoke would not do.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArticulosPaginadosBusquedaCompletedEventHandler(ByVal sender As Object, ByVal e As GetArticulosPaginadosBusquedaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArticulosVentaControladaCompletedEventHandler(ByVal sender As Object, ByVal e As GetArticulosVentaControladaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetBancoAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetBancoAllCompletedEventArgs)
    
    ''' <summary>
    ''' GetBancoAll sorts before GetBancosMerchantSelectAll because, after the shared GetBanco
    ''' prefix, uppercase A has a lower character code than lowercase s.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetBancosMerchantSelectAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetBancosMerchantSelectAllCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetBuscarCtaMerchantCompletedEventHandler(ByVal sender As Object, ByVal e As GetBuscarCtaMerchantCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCajaOperativaAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetCajaOperativaAllCompletedEventArgs)
    
    ''' <summary>
    ''' A delegate that wraps an instance method holds a strong reference to that object. While the
    ''' delegate, or an event that stores it, stays reachable, the subscriber cannot be garbage
    ''' collected until RemoveHandler takes it out.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCajaSelectCompletedEventHandler(ByVal sender As Object, ByVal e As GetCajaSelectCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCajaSelectCorrelativosCompletedEventHandler(ByVal sender As Object, ByVal e As GetCajaSelectCorrelativosCompletedEventArgs)
    
    ''' <summary>
    ''' Underscores sort after uppercase letters in this ordinal order. For example,
    ''' GetCajaSelectCorrelativos comes before GetCaja_Almacen, because uppercase S is below
    ''' underscore in character code.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCaja_AlmacenCompletedEventHandler(ByVal sender As Object, ByVal e As GetCaja_AlmacenCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCaja_AlmacenPredeterminadoCompletedEventHandler(ByVal sender As Object, ByVal e As GetCaja_AlmacenPredeterminadoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCaja_FormaPagoGiftCardCompletedEventHandler(ByVal sender As Object, ByVal e As GetCaja_FormaPagoGiftCardCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCaja_FormaPagoWalletCompletedEventHandler(ByVal sender As Object, ByVal e As GetCaja_FormaPagoWalletCompletedEventArgs)
    
    ''' <summary>
    ''' Declaring an event as Event Name As GetCaja_SerieId_selectAllCompletedEventHandler reuses
    ''' this type. The form Event Name(sender, e) would instead make the compiler generate a
    ''' separate nested delegate type that could not be assigned to this one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCaja_SerieId_selectAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetCaja_SerieId_selectAllCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCampaniaDonacionSelectByCodigoCompletedEventHandler(ByVal sender As Object, ByVal e As GetCampaniaDonacionSelectByCodigoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCampaniasDonacionesActivasSelectAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetCampaniasDonacionesActivasSelectAllCompletedEventArgs)
    
    ''' <summary>
    ''' Although its shape matches EventHandler(Of
    ''' GetCamposAdicionalFactElectronicaCompletedEventArgs), this is a distinct type. Converting
    ''' between them needs a new delegate built from the other's Invoke method, for example New
    ''' GetCamposAdicionalFactElectronicaCompletedEventHandler(AddressOf other.Invoke).
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCamposAdicionalFactElectronicaCompletedEventHandler(ByVal sender As Object, ByVal e As GetCamposAdicionalFactElectronicaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCanalDeVentaActivosAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetCanalDeVentaActivosAllCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCantidadCombosyPromocionesActivasCompletedEventHandler(ByVal sender As Object, ByVal e As GetCantidadCombosyPromocionesActivasCompletedEventArgs)
    
    ''' <summary>
    ''' A method with a Handles clause on a WithEvents field is checked against this signature with
    ''' the same relaxation rules as AddHandler. If e is declared as Object, one method can list
    ''' several events of different delegate types in the same Handles clause.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCantidadSerialesDespachadosByNumfacturaNCCompletedEventHandler(ByVal sender As Object, ByVal e As GetCantidadSerialesDespachadosByNumfacturaNCCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCategoriasAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetCategoriasAllCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCierreCajaSelectCompletedEventHandler(ByVal sender As Object, ByVal e As GetCierreCajaSelectCompletedEventArgs)
    
    ''' <summary>
    ''' A Custom Event declared with this type must give its AddHandler and RemoveHandler accessors
    ''' a parameter of exactly this type. Its RaiseEvent accessor must take the same sender and e
    ''' parameters declared here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCierre_X_ReporteCompletedEventHandler(ByVal sender As Object, ByVal e As GetCierre_X_ReporteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCierre_Z_MovimientosCajaCompletedEventHandler(ByVal sender As Object, ByVal e As GetCierre_Z_MovimientosCajaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetClienteApiEcommerceCompletedEventHandler(ByVal sender As Object, ByVal e As GetClienteApiEcommerceCompletedEventArgs)
    
    ''' <summary>
    ''' All of these delegates are Public, so assemblies that compile against them bind to the exact
    ''' parameter types. Changing a signature breaks those callers until they are rebuilt.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetClienteEstructuraCompletedEventHandler(ByVal sender As Object, ByVal e As GetClienteEstructuraCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetClienteSelectAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetClienteSelectAllCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetClienteSelectRifCompletedEventHandler(ByVal sender As Object, ByVal e As GetClienteSelectRifCompletedEventArgs)
    
    ''' <summary>
    ''' Calling DynamicInvoke on a delegate of this type checks the boxed arguments only at run
    ''' time. An e of the wrong type raises ArgumentException, and an exception from the handler
    ''' arrives wrapped in TargetInvocationException instead of being thrown directly.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetClientesPaginadosFrontCompletedEventHandler(ByVal sender As Object, ByVal e As GetClientesPaginadosFrontCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCobroByGiftCardCompletedEventHandler(ByVal sender As Object, ByVal e As GetCobroByGiftCardCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCobroByWalletCompletedEventHandler(ByVal sender As Object, ByVal e As GetCobroByWalletCompletedEventArgs)
    
    ''' <summary>
    ''' On .NET Framework the compiled class also exposes BeginInvoke and EndInvoke. They throw
    ''' ArgumentException when the delegate holds more than one handler, and on .NET Core and later
    ''' they throw PlatformNotSupportedException.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCodCajaByFacturaCompletedEventHandler(ByVal sender As Object, ByVal e As GetCodCajaByFacturaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetColoresAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetColoresAllCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetComboGrupoReemplazoCompletedEventHandler(ByVal sender As Object, ByVal e As GetComboGrupoReemplazoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetComentariosCompletedEventHandler(ByVal sender As Object, ByVal e As GetComentariosCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetComentariosFacturaCompletedEventHandler(ByVal sender As Object, ByVal e As GetComentariosFacturaCompletedEventArgs)
    
    ''' <summary>
    ''' The Method and Target properties of an instance show which method it wraps and on which
    ''' object. Target is Nothing when the handler is a Shared method.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetComparativoIGTFCompletedEventHandler(ByVal sender As Object, ByVal e As GetComparativoIGTFCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetComposicionAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetComposicionAllCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetConceptosNotaCreditoDebitoFinancierasByCodigoCompletedEventHandler(ByVal sender As Object, ByVal e As GetConceptosNotaCreditoDebitoFinancierasByCodigoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetConceptosNotaCreditoDebitoFinancierasCompletedEventHandler(ByVal sender As Object, ByVal e As GetConceptosNotaCreditoDebitoFinancierasCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCondadosByCodEstadoCompletedEventHandler(ByVal sender As Object, ByVal e As GetCondadosByCodEstadoCompletedEventArgs)
    
    ''' <summary>
    ''' In a Visual Basic project, Namespace Servicio is placed under the project's root namespace
    ''' when one is set. Code in other projects must therefore use that prefix plus Servicio to
    ''' reach these types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCondicionesDeCreditoCompletedEventHandler(ByVal sender As Object, ByVal e As GetCondicionesDeCreditoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCondicionesDePagoCompletedEventHandler(ByVal sender As Object, ByVal e As GetCondicionesDePagoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetConfiguracionInstaPagoByCajaCompletedEventHandler(ByVal sender As Object, ByVal e As GetConfiguracionInstaPagoByCajaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetConfiguracionSitefByCajaCompletedEventHandler(ByVal sender As Object, ByVal e As GetConfiguracionSitefByCajaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetConfiguracionVisorPresiosSelectAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetConfiguracionVisorPresiosSelectAllCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCorreoNotificacionCompletedEventHandler(ByVal sender As Object, ByVal e As GetCorreoNotificacionCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCotizacionEnEsperaCompletedEventHandler(ByVal sender As Object, ByVal e As GetCotizacionEnEsperaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCotizacionLINEEnEsperaNewCompletedEventHandler(ByVal sender As Object, ByVal e As GetCotizacionLINEEnEsperaNewCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCotizacionLineYHdrNumfacturaCompletedEventHandler(ByVal sender As Object, ByVal e As GetCotizacionLineYHdrNumfacturaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCotizacionesHDRCompletedEventHandler(ByVal sender As Object, ByVal e As GetCotizacionesHDRCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetDatosCobrosIGTFCompletedEventHandler(ByVal sender As Object, ByVal e As GetDatosCobrosIGTFCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetDatosCreditoByCodClienteCompletedEventHandler(ByVal sender As Object, ByVal e As GetDatosCreditoByCodClienteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetDatosFacturaByMesaCompletedEventHandler(ByVal sender As Object, ByVal e As GetDatosFacturaByMesaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetDatosFacturaIGTFCompletedEventHandler(ByVal sender As Object, ByVal e As GetDatosFacturaIGTFCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetDeliveriesByFacturaCompletedEventHandler(ByVal sender As Object, ByVal e As GetDeliveriesByFacturaCompletedEventArgs)
    
    ''' <summary>
    ''' Each handler name pairs with an args type of the same stem, so
    ''' GetDenominaciosByCodMonedaCompletedEventHandler expects
    ''' GetDenominaciosByCodMonedaCompletedEventArgs. Renaming either side means renaming every
    ''' declaration and handler that spells out the pair.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetDenominaciosByCodMonedaCompletedEventHandler(ByVal sender As Object, ByVal e As GetDenominaciosByCodMonedaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetDepartamentoSelectAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetDepartamentoSelectAllCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetDespachoReimpresionCompletedEventHandler(ByVal sender As Object, ByVal e As GetDespachoReimpresionCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetDevolucionesByFacturaCompletedEventHandler(ByVal sender As Object, ByVal e As GetDevolucionesByFacturaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetDevolucionesSelectAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetDevolucionesSelectAllCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetDiferencialCambiarioCobradoAcumuladoByClienteCompletedEventHandler(ByVal sender As Object, ByVal e As GetDiferencialCambiarioCobradoAcumuladoByClienteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetDireccionesClienteByCodClienteCompletedEventHandler(ByVal sender As Object, ByVal e As GetDireccionesClienteByCodClienteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetDistritosByCodCondadoCompletedEventHandler(ByVal sender As Object, ByVal e As GetDistritosByCodCondadoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetDocmentoReimpresionByBuscadorEspecificoCompletedEventHandler(ByVal sender As Object, ByVal e As GetDocmentoReimpresionByBuscadorEspecificoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetDocmentoReimpresionSeleccionCompletedEventHandler(ByVal sender As Object, ByVal e As GetDocmentoReimpresionSeleccionCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetDocumentoElectAsignarNroControlCompletedEventHandler(ByVal sender As Object, ByVal e As GetDocumentoElectAsignarNroControlCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetDocumentoFiscalReimpresionCompletedEventHandler(ByVal sender As Object, ByVal e As GetDocumentoFiscalReimpresionCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetDocumentoReimpresionBusquedaCompletedEventHandler(ByVal sender As Object, ByVal e As GetDocumentoReimpresionBusquedaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetDocumentosPorComprobanteRetISLRCompletedEventHandler(ByVal sender As Object, ByVal e As GetDocumentosPorComprobanteRetISLRCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetDocumentosPorComprobanteRetIVACompletedEventHandler(ByVal sender As Object, ByVal e As GetDocumentosPorComprobanteRetIVACompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetDocumentosPorComprobanteRetMunicipalCompletedEventHandler(ByVal sender As Object, ByVal e As GetDocumentosPorComprobanteRetMunicipalCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetEfectivoDisponibleEgresosCajaCompletedEventHandler(ByVal sender As Object, ByVal e As GetEfectivoDisponibleEgresosCajaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetEgresoCorrelativoCompletedEventHandler(ByVal sender As Object, ByVal e As GetEgresoCorrelativoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetEstadosByCodPiasCompletedEventHandler(ByVal sender As Object, ByVal e As GetEstadosByCodPiasCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetExistenciaDisponibleByCodigoCompletedEventHandler(ByVal sender As Object, ByVal e As GetExistenciaDisponibleByCodigoCompletedEventArgs)
    
    ''' <summary>
    ''' GetExistenciaDisponibleByCodigo, GetExistenciaDisponiblePOS, GetExistenciaPOS and
    ''' GetExistenciaUbicacionArticuloByCodigo each bind a different args type. A shared handler for
    ''' them therefore needs e As Object, or no parameters at all.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetExistenciaDisponiblePOSCompletedEventHandler(ByVal sender As Object, ByVal e As GetExistenciaDisponiblePOSCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetExistenciaPOSCompletedEventHandler(ByVal sender As Object, ByVal e As GetExistenciaPOSCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetExistenciaUbicacionArticuloByCodigoCompletedEventHandler(ByVal sender As Object, ByVal e As GetExistenciaUbicacionArticuloByCodigoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetFacturaByMesaCompletedEventHandler(ByVal sender As Object, ByVal e As GetFacturaByMesaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetFacturaExistePOSCompletedEventHandler(ByVal sender As Object, ByVal e As GetFacturaExistePOSCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetFacturaLineEnEsperaNewCompletedEventHandler(ByVal sender As Object, ByVal e As GetFacturaLineEnEsperaNewCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetFacturaLineExistenciaCompletedEventHandler(ByVal sender As Object, ByVal e As GetFacturaLineExistenciaCompletedEventArgs)
    
    ''' <summary>
    ''' GetFacturaLineExistencia precedes GetFacturaLineExistenciaNC because, in the full delegate
    ''' names, the next characters are C and N, and C has the lower code.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetFacturaLineExistenciaNCCompletedEventHandler(ByVal sender As Object, ByVal e As GetFacturaLineExistenciaNCCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetFacturaLineSeleccionReimpresionOrdenDespachoCompletedEventHandler(ByVal sender As Object, ByVal e As GetFacturaLineSeleccionReimpresionOrdenDespachoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetFacturasApiEcommerceCompletedEventHandler(ByVal sender As Object, ByVal e As GetFacturasApiEcommerceCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetFacturasApiODOOCompletedEventHandler(ByVal sender As Object, ByVal e As GetFacturasApiODOOCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetFacturasCopiarPorFechaCompletedEventHandler(ByVal sender As Object, ByVal e As GetFacturasCopiarPorFechaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetFacturasCreditoCompletedEventHandler(ByVal sender As Object, ByVal e As GetFacturasCreditoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetFacturasHDRFactElectCompletedEventHandler(ByVal sender As Object, ByVal e As GetFacturasHDRFactElectCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetFacturasNotaDebitoByFacturaCompletedEventHandler(ByVal sender As Object, ByVal e As GetFacturasNotaDebitoByFacturaCompletedEventArgs)
    
    ''' <summary>
    ''' The GetFacturasenEspera names come after GetFacturasNotaDebitoByFactura because lowercase e
    ''' sorts after every uppercase letter. Placement among these declarations follows character
    ''' codes, not dictionary order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetFacturasenEsperaAutoServicioClienteCompletedEventHandler(ByVal sender As Object, ByVal e As GetFacturasenEsperaAutoServicioClienteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetFacturasenEsperaNuevoCompletedEventHandler(ByVal sender As Object, ByVal e As GetFacturasenEsperaNuevoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetFacturasenEsperaNuevoMesasCompletedEventHandler(ByVal sender As Object, ByVal e As GetFacturasenEsperaNuevoMesasCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetFechaServidorCompletedEventHandler(ByVal sender As Object, ByVal e As GetFechaServidorCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetFidelizacionSelectByCodigoCompletedEventHandler(ByVal sender As Object, ByVal e As GetFidelizacionSelectByCodigoCompletedEventArgs)
    
    ''' <summary>
    ''' GetFidelizacionesActivasSelectAll follows GetFidelizacionSelectByCodigo because, after
    ''' GetFidelizacion, uppercase S sorts before lowercase e.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetFidelizacionesActivasSelectAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetFidelizacionesActivasSelectAllCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetFondoDeCajaCompletedEventHandler(ByVal sender As Object, ByVal e As GetFondoDeCajaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetFormaPagoPorCajaCompletedEventHandler(ByVal sender As Object, ByVal e As GetFormaPagoPorCajaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetFormaReintegroPorCajaCompletedEventHandler(ByVal sender As Object, ByVal e As GetFormaReintegroPorCajaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetFormatosFactElectronicaCompletedEventHandler(ByVal sender As Object, ByVal e As GetFormatosFactElectronicaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetGitfCardSelectCompletedEventHandler(ByVal sender As Object, ByVal e As GetGitfCardSelectCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetGrupoArticuloSAPB1AllCompletedEventHandler(ByVal sender As Object, ByVal e As GetGrupoArticuloSAPB1AllCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetGrupoPromocionSelectAllByCodigoCompletedEventHandler(ByVal sender As Object, ByVal e As GetGrupoPromocionSelectAllByCodigoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetImagenArticuloCompletedEventHandler(ByVal sender As Object, ByVal e As GetImagenArticuloCompletedEventArgs)
    
    ''' <summary>
    ''' GetImagenArticulo, GetImagen and GetImagenXML sort in that order because the characters
    ''' after GetImagen are A, C (from Completed) and X respectively.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetImagenCompletedEventHandler(ByVal sender As Object, ByVal e As GetImagenCompletedEventArgs)
    
    ''' <summary>
    ''' This is the last declaration in ordinal order. A new delegate whose name sorts after
    ''' GetImagenXMLCompletedEventHandler by character code belongs below it, before End Namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetImagenXMLCompletedEventHandler(ByVal sender As Object, ByVal e As GetImagenXMLCompletedEventArgs)
    
End Namespace
