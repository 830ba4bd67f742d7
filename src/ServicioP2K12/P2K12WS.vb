' Declares P2K12WS, a SOAP client proxy built on SoapHttpClientProtocol, as a set of per-instance
' completion callbacks and a matching set of public Completed events, one pair per web operation.
' The callback fields are private delegate slots typed as SendOrPostCallback, while the events are
' what callers subscribe to, so a result flows from a callback stored here out to whichever
' handlers are attached to the paired event. All state lives in each object: two proxy instances
' share no callbacks, no events and no explicit-credentials flag. DebuggerStepThrough makes the
' debugger step over this class's code, and DesignerCategory "code" keeps the designer from
' opening it on a design surface.
Namespace ServicioP2K12
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="P2K12WSSoap", [Namespace]:="http://www.erpsync.example/")>  _
    Partial Public Class P2K12WS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' This partial class is tool-generated, as its GeneratedCode attribute marks, so hand
        ''' edits here are lost when the service reference is updated; additions belong in a
        ''' separate partial file. The binding name and namespace in the attributes above must match
        ''' the service's WSDL, or the server will not recognise the SOAP messages. Each field below
        ''' holds the completion callback for one web method. SendOrPostCallback is the delegate
        ''' type that SynchronizationContext.Send and Post accept, so in a Windows Forms host it can
        ''' be run on the thread that started the call.
        ''' </summary>
        Private GetParametrizacionSelectAllOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Like every field here, it starts as Nothing, because VB gives a reference field no value
        ''' until one is assigned. Code that invokes it directly must first make sure it has been
        ''' set.
        ''' </summary>
        Private GetParametrizacionIntegracionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' A SendOrPostCallback takes exactly one Object argument and returns nothing. Any result
        ''' passed through it therefore arrives untyped, and the method it points to has to cast it
        ''' back.
        ''' </summary>
        Private GetClienteSelectRifOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Being Private, the slot is reachable only from code inside P2K12WS. A derived class
        ''' cannot read or replace it, which keeps its pairing with the matching event under this
        ''' class's control.
        ''' </summary>
        Private ProfitIntegrarCliente2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The fields from GetFacturasPorEnviarProfit down to ProfitIntegrarFactura2K12 sit
        ''' together as one run of five. The Cobro names that follow, and the NC names after them,
        ''' repeat a similar Get, Update, UpdateLogErrorIntegrador, ProfitIntegrar sequence.
        ''' </summary>
        Private GetFacturasPorEnviarProfitOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Two fields whose names differ only in letter case would be a duplicate declaration in
        ''' VB. A new operation whose name differs from an existing one only by case cannot get its
        ''' own slot here.
        ''' </summary>
        Private GetTablasFacturasByCodigoConsolidadoProfit2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateFacturaEnviadoASAPConsolidadoProfitOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' UpdateLogErrorIntegrador has variants suffixed Cobro, NC and Anticipo further down. Each
        ''' is a separate slot, so a delegate stored in one is not held by another unless it is
        ''' assigned to both.
        ''' </summary>
        Private UpdateLogErrorIntegradorOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProfitIntegrarFactura2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTablaCobrosHDRConsolidadoProfitOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTablaCobrosByCodigoConsolidadoProfit2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTablasReciboCobroByNroCobroConsolidadoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' UpdateCobroEnviadoASAPConsolidadoProfit and UpdateFacturaEnviadoASAPConsolidadoProfit
        ''' above share the ASAPConsolidadoProfit ending but are separate slots, so assigning one
        ''' leaves the other Nothing.
        ''' </summary>
        Private UpdateCobroEnviadoASAPConsolidadoProfitOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateLogErrorIntegradorCobroOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProfitIntegrarCobro2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetNCHDRConsolidadoProfitOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The fiscal credit-note header query has its own callback, separate from the non-fiscal
        ''' one above. Running both at once keeps their completions apart.
        ''' </summary>
        Private GetNCHDRConsolidadoProfitFiscalOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTablasNCreditoByCodigoConsolidadoProfit2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The non-fiscal update slot comes first and its Fiscal twin second. That is the same
        ''' order as the two GetNCHDR header slots above, which keeps each pair adjacent for
        ''' comparison.
        ''' </summary>
        Private UpdateNCEnviadoASAPConsolidadoProfitOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The fiscal and non-fiscal "sent" updates have separate callbacks for the same reason, so
        ''' neither result is delivered to the other's handler.
        ''' </summary>
        Private UpdateNCEnviadoASAPConsolidadoProfitFiscalOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateLogErrorIntegradorNCOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' ProfitIntegrarNotaCredito2K12 closes the NC run, just as ProfitIntegrarFactura2K12 and
        ''' ProfitIntegrarCobro2K12 close theirs.
        ''' </summary>
        Private ProfitIntegrarNotaCredito2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFacturasPorEnviarDespachoERPOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDatosFacturaProfitOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFacturaSerialConsolidadoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateFacturaDespachoEnviadoProfitOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProfitIntegrarNotaDespacho2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' In the Anticipo run, the Update slot comes before the GetAnticiposSelectRowConsolidado
        ''' slot, so this run does not follow the Get-then-Update order of the earlier runs.
        ''' </summary>
        Private GetAnticiposHDRConsolidadoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateAnticipoEnviadoProfitOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAnticiposSelectRowConsolidadoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateLogErrorIntegradorAnticipoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' ProfitIntegrarAdelanto2K12 ends the Anticipo run even though its name uses Adelanto
        ''' rather than Anticipo. When tracing it, search by the full identifier rather than by the
        ''' word.
        ''' </summary>
        Private ProfitIntegrarAdelanto2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' From here to ProfitSincronizarVendedor2K12, the slots come in ProfitGet and
        ''' ProfitSincronizar pairs. ProfitGetDatosTarjeta2K12 is the only Get with no Sincronizar
        ''' partner next to it.
        ''' </summary>
        Private ProfitGetAlmacenes2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The Sincronizar name here is singular, Almacen, while its Get partner is plural. Keep
        ''' each spelling exactly as declared, since the event and handler type use the same form.
        ''' </summary>
        Private ProfitSincronizarAlmacen2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProfitGetBancos2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProfitSincronizarBancos2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProfitGetCajas2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProfitSincronizarCajas2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProfitGetTarjetas2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProfitSincronizarTarjetas2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The event and handler type for this slot repeat its name apart from the Completed
        ''' suffix, so renaming one means renaming all three identifiers together.
        ''' </summary>
        Private ProfitGetDatosTarjeta2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProfitGetCuentasBancos2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProfitSincronizarCuentasBancos2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProfitGetMonedas2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProfitSincronizarMonedas2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProfitGetVendedores2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This slot uses singular Vendedor while the Get slot above uses plural Vendedores. Both
        ''' spellings are kept unchanged in the matching events.
        ''' </summary>
        Private ProfitSincronizarVendedor2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProfitGetArticulosAll2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The plain, Transaccional and _By_UltimaModificacion article fetches are three distinct
        ''' operations with three callbacks. The same pattern repeats for stock by warehouse, prices
        ''' and lot stock further down, so a result always arrives only through the variant that was
        ''' called.
        ''' </summary>
        Private ProfitGetArticulosAll2K12TransaccionalOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProfitGetArticulosAll2K12Transaccional_By_UltimaModificacionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' ProfitSincronizarArticulos2K12 follows all three article fetch slots. It is a single
        ''' slot, whichever fetch variant was used.
        ''' </summary>
        Private ProfitSincronizarArticulos2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' ProfitSincronizarUnidadesConsolidado and GetCategoriasCostoProfit break the 2K12 suffix
        ''' pattern, so a search on "2K12" alone will not find them.
        ''' </summary>
        Private ProfitSincronizarUnidadesConsolidadoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCategoriasCostoProfitOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' ProfitGetExistenciaByAlmacen2K12 has only a plain slot and a _By_UltimaModificacion
        ''' slot, with no Transaccional one between them, unlike the article and price fetches.
        ''' </summary>
        Private ProfitGetExistenciaByAlmacen2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProfitGetExistenciaByAlmacen2K12_By_UltimaModificacionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProfitSincronizarExistencias2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' ProfitGetPrecios2K12 has all three variants, plain, Transaccional and
        ''' Transaccional_By_UltimaModificacion, in the same order as the ProfitGetArticulosAll2K12
        ''' slots.
        ''' </summary>
        Private ProfitGetPrecios2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProfitGetPrecios2K12TransaccionalOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProfitGetPrecios2K12Transaccional_By_UltimaModificacionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProfitSincronizarPrecios2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Its Sincronizar partner below is spelled with a lowercase k and singular ListaPrecio, so
        ''' the two names do not share a common stem for searching.
        ''' </summary>
        Private ProfitGetListaPreciosAll2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The lowercase "k" in this and several later names is part of the identifier as
        ''' generated. VB ignores case, but the matching event and handler type names are written
        ''' the same way, so keep them consistent when searching or renaming.
        ''' </summary>
        Private ProfitSincronizarListaPrecioAll2k12OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProfitGetImpuestos2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProfitSincronizarImpuestos2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The lot fetch slots use a lowercase k, and their _By_UltimaModificacion variant drops
        ''' Transaccional from its name, unlike the article and price slots.
        ''' ProfitSincronizarExistenciasLote2K12 below switches back to uppercase.
        ''' </summary>
        Private ProfitGetExistenciasLote2k12OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProfitGetExistenciasLote2k12TransaccionalOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProfitGetExistenciasLote2k12_By_UltimaModificacionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProfitSincronizarExistenciasLote2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' ProfitGetTasa2K12, UpdatePrecioUsdBackoficeTasaSinc and
        ''' CreateUpdateParametrizacionesTasaCambioSinc form a run of three with no Sincronizar
        ''' slot. The Backofice spelling is part of the identifier and must be matched exactly.
        ''' </summary>
        Private ProfitGetTasa2K12OperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdatePrecioUsdBackoficeTasaSincOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateUpdateParametrizacionesTasaCambioSincOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' ProfitGetPedidosOrCotizaciones and ProfitGetPedidosOrCotizacionDsALL2k12 differ in
        ''' plural and in suffix. They are two independent slots, not variants of one.
        ''' </summary>
        Private ProfitGetPedidosOrCotizacionesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProfitGetPedidosOrCotizacionDsALL2k12OperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdatePedidosOrCotizacionEnviadoAKLKProfit2k12OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' InsertFacturaEnEsperaPedidoCotizacionProfit is the first of only two Insert slots. The
        ''' other is InsertFacturaRealizadaProfit below.
        ''' </summary>
        Private InsertFacturaEnEsperaPedidoCotizacionProfitOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The last four slots run Get, Get, Insert, Update. UpdateFacturaEnviadoAKLKProfit is the
        ''' final callback field before the credentials flag.
        ''' </summary>
        Private ProfitGetFacturasSincronizarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProfitGetFacturasProfitDsALLOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InsertFacturaRealizadaProfitOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateFacturaEnviadoAKLKProfitOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Besides the per-operation callbacks, this is the only other piece of state the class
        ''' declares here.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' There is one event for each callback field above, named after the same web method with
        ''' Completed instead of OperationCompleted, and in the same order. An operation added or
        ''' removed on the service needs both members, so regenerate the reference rather than
        ''' pairing them by hand. A handler attached after a call has finished does not receive that
        ''' call's result, so subscribe before starting the call.
        ''' </summary>
        Public Event GetParametrizacionSelectAllCompleted As GetParametrizacionSelectAllCompletedEventHandler
        
        ''' <summary>
        ''' Each event is declared As a named delegate type rather than with its own parameter list.
        ''' Its handler signature is therefore whatever that delegate declares, and VB generates no
        ''' hidden delegate for it.
        ''' </summary>
        Public Event GetParametrizacionIntegracionCompleted As GetParametrizacionIntegracionCompletedEventHandler
        
        ''' <summary>
        ''' RaiseEvent on an event with no subscribers does nothing in VB, so raising it needs no
        ''' prior check for attached handlers.
        ''' </summary>
        Public Event GetClienteSelectRifCompleted As GetClienteSelectRifCompletedEventHandler
        
        ''' <summary>
        ''' A variable declared WithEvents As P2K12WS can bind a method to this event with a Handles
        ''' clause. Otherwise, AddHandler and RemoveHandler attach and detach handlers at run time.
        ''' </summary>
        Public Event ProfitIntegrarCliente2K12Completed As ProfitIntegrarCliente2K12CompletedEventHandler
        
        ''' <summary>
        ''' The event holds a reference to each handler's target object. A subscriber therefore
        ''' stays reachable as long as the proxy does, unless RemoveHandler is called.
        ''' </summary>
        Public Event GetFacturasPorEnviarProfitCompleted As GetFacturasPorEnviarProfitCompletedEventHandler
        
        ''' <summary>
        ''' Adding the same handler twice makes it run twice per raise. RemoveHandler takes out one
        ''' occurrence at a time.
        ''' </summary>
        Public Event GetTablasFacturasByCodigoConsolidadoProfit2K12Completed As GetTablasFacturasByCodigoConsolidadoProfit2K12CompletedEventHandler
        
        ''' <summary>
        ''' Handlers run one after another on the thread that raises the event. If one throws, the
        ''' handlers after it do not run for that raise.
        ''' </summary>
        Public Event UpdateFacturaEnviadoASAPConsolidadoProfitCompleted As UpdateFacturaEnviadoASAPConsolidadoProfitCompletedEventHandler
        
        ''' <summary>
        ''' Only P2K12WS itself can raise this event, because VB lets a class raise only the events
        ''' it declares. Outside code, including a derived class, can subscribe but not raise.
        ''' </summary>
        Public Event UpdateLogErrorIntegradorCompleted As UpdateLogErrorIntegradorCompletedEventHandler
        
        ''' <summary>
        ''' Events belong to each instance, so a handler attached to one proxy object never sees
        ''' completions raised by another.
        ''' </summary>
        Public Event ProfitIntegrarFactura2K12Completed As ProfitIntegrarFactura2K12CompletedEventHandler
        
        Public Event GetTablaCobrosHDRConsolidadoProfitCompleted As GetTablaCobrosHDRConsolidadoProfitCompletedEventHandler
        
        Public Event GetTablaCobrosByCodigoConsolidadoProfit2K12Completed As GetTablaCobrosByCodigoConsolidadoProfit2K12CompletedEventHandler
        
        Public Event GetTablasReciboCobroByNroCobroConsolidadoCompleted As GetTablasReciboCobroByNroCobroConsolidadoCompletedEventHandler
        
        Public Event UpdateCobroEnviadoASAPConsolidadoProfitCompleted As UpdateCobroEnviadoASAPConsolidadoProfitCompletedEventHandler
        
        Public Event UpdateLogErrorIntegradorCobroCompleted As UpdateLogErrorIntegradorCobroCompletedEventHandler
        
        Public Event ProfitIntegrarCobro2K12Completed As ProfitIntegrarCobro2K12CompletedEventHandler
        
        ''' <summary>
        ''' GetNCHDRConsolidadoProfitCompleted and the Fiscal event below it are independent. A
        ''' handler that wants both kinds of result must be added to each.
        ''' </summary>
        Public Event GetNCHDRConsolidadoProfitCompleted As GetNCHDRConsolidadoProfitCompletedEventHandler
        
        Public Event GetNCHDRConsolidadoProfitFiscalCompleted As GetNCHDRConsolidadoProfitFiscalCompletedEventHandler
        
        Public Event GetTablasNCreditoByCodigoConsolidadoProfit2K12Completed As GetTablasNCreditoByCodigoConsolidadoProfit2K12CompletedEventHandler
        
        Public Event UpdateNCEnviadoASAPConsolidadoProfitCompleted As UpdateNCEnviadoASAPConsolidadoProfitCompletedEventHandler
        
        ''' <summary>
        ''' The Fiscal update event pairs with the Fiscal update field, not with the non-fiscal
        ''' event above it.
        ''' </summary>
        Public Event UpdateNCEnviadoASAPConsolidadoProfitFiscalCompleted As UpdateNCEnviadoASAPConsolidadoProfitFiscalCompletedEventHandler
        
        Public Event UpdateLogErrorIntegradorNCCompleted As UpdateLogErrorIntegradorNCCompletedEventHandler
        
        Public Event ProfitIntegrarNotaCredito2K12Completed As ProfitIntegrarNotaCredito2K12CompletedEventHandler
        
        Public Event GetFacturasPorEnviarDespachoERPCompleted As GetFacturasPorEnviarDespachoERPCompletedEventHandler
        
        Public Event GetDatosFacturaProfitCompleted As GetDatosFacturaProfitCompletedEventHandler
        
        Public Event GetFacturaSerialConsolidadoCompleted As GetFacturaSerialConsolidadoCompletedEventHandler
        
        Public Event UpdateFacturaDespachoEnviadoProfitCompleted As UpdateFacturaDespachoEnviadoProfitCompletedEventHandler
        
        Public Event ProfitIntegrarNotaDespacho2K12Completed As ProfitIntegrarNotaDespacho2K12CompletedEventHandler
        
        Public Event GetAnticiposHDRConsolidadoCompleted As GetAnticiposHDRConsolidadoCompletedEventHandler
        
        Public Event UpdateAnticipoEnviadoProfitCompleted As UpdateAnticipoEnviadoProfitCompletedEventHandler
        
        Public Event GetAnticiposSelectRowConsolidadoCompleted As GetAnticiposSelectRowConsolidadoCompletedEventHandler
        
        Public Event UpdateLogErrorIntegradorAnticipoCompleted As UpdateLogErrorIntegradorAnticipoCompletedEventHandler
        
        ''' <summary>
        ''' ProfitIntegrarAdelanto2K12Completed keeps the Adelanto spelling of its field, so only
        ''' its position places it among the Anticipo events.
        ''' </summary>
        Public Event ProfitIntegrarAdelanto2K12Completed As ProfitIntegrarAdelanto2K12CompletedEventHandler
        
        ''' <summary>
        ''' The Get and Sincronizar events come in the same pairs as their fields. A handler added
        ''' for a Get completion does not receive the matching Sincronizar one.
        ''' </summary>
        Public Event ProfitGetAlmacenes2K12Completed As ProfitGetAlmacenes2K12CompletedEventHandler
        
        Public Event ProfitSincronizarAlmacen2K12Completed As ProfitSincronizarAlmacen2K12CompletedEventHandler
        
        Public Event ProfitGetBancos2K12Completed As ProfitGetBancos2K12CompletedEventHandler
        
        Public Event ProfitSincronizarBancos2K12Completed As ProfitSincronizarBancos2K12CompletedEventHandler
        
        Public Event ProfitGetCajas2K12Completed As ProfitGetCajas2K12CompletedEventHandler
        
        Public Event ProfitSincronizarCajas2K12Completed As ProfitSincronizarCajas2K12CompletedEventHandler
        
        Public Event ProfitGetTarjetas2K12Completed As ProfitGetTarjetas2K12CompletedEventHandler
        
        Public Event ProfitSincronizarTarjetas2K12Completed As ProfitSincronizarTarjetas2K12CompletedEventHandler
        
        ''' <summary>
        ''' ProfitGetDatosTarjeta2K12Completed has no Sincronizar partner event, matching its field.
        ''' </summary>
        Public Event ProfitGetDatosTarjeta2K12Completed As ProfitGetDatosTarjeta2K12CompletedEventHandler
        
        Public Event ProfitGetCuentasBancos2K12Completed As ProfitGetCuentasBancos2K12CompletedEventHandler
        
        Public Event ProfitSincronizarCuentasBancos2K12Completed As ProfitSincronizarCuentasBancos2K12CompletedEventHandler
        
        Public Event ProfitGetMonedas2K12Completed As ProfitGetMonedas2K12CompletedEventHandler
        
        Public Event ProfitSincronizarMonedas2K12Completed As ProfitSincronizarMonedas2K12CompletedEventHandler
        
        Public Event ProfitGetVendedores2K12Completed As ProfitGetVendedores2K12CompletedEventHandler
        
        Public Event ProfitSincronizarVendedor2K12Completed As ProfitSincronizarVendedor2K12CompletedEventHandler
        
        Public Event ProfitGetArticulosAll2K12Completed As ProfitGetArticulosAll2K12CompletedEventHandler
        
        ''' <summary>
        ''' Each article fetch variant has its own handler type. One method can serve two variants
        ''' only if it is compatible with both delegate types.
        ''' </summary>
        Public Event ProfitGetArticulosAll2K12TransaccionalCompleted As ProfitGetArticulosAll2K12TransaccionalCompletedEventHandler
        
        Public Event ProfitGetArticulosAll2K12Transaccional_By_UltimaModificacionCompleted As ProfitGetArticulosAll2K12Transaccional_By_UltimaModificacionCompletedEventHandler
        
        Public Event ProfitSincronizarArticulos2K12Completed As ProfitSincronizarArticulos2K12CompletedEventHandler
        
        Public Event ProfitSincronizarUnidadesConsolidadoCompleted As ProfitSincronizarUnidadesConsolidadoCompletedEventHandler
        
        Public Event GetCategoriasCostoProfitCompleted As GetCategoriasCostoProfitCompletedEventHandler
        
        Public Event ProfitGetExistenciaByAlmacen2K12Completed As ProfitGetExistenciaByAlmacen2K12CompletedEventHandler
        
        ''' <summary>
        ''' ProfitGetExistenciaByAlmacen2K12 has two events, plain and _By_UltimaModificacion, the
        ''' same two as its fields.
        ''' </summary>
        Public Event ProfitGetExistenciaByAlmacen2K12_By_UltimaModificacionCompleted As ProfitGetExistenciaByAlmacen2K12_By_UltimaModificacionCompletedEventHandler
        
        Public Event ProfitSincronizarExistencias2K12Completed As ProfitSincronizarExistencias2K12CompletedEventHandler
        
        Public Event ProfitGetPrecios2K12Completed As ProfitGetPrecios2K12CompletedEventHandler
        
        Public Event ProfitGetPrecios2K12TransaccionalCompleted As ProfitGetPrecios2K12TransaccionalCompletedEventHandler
        
        Public Event ProfitGetPrecios2K12Transaccional_By_UltimaModificacionCompleted As ProfitGetPrecios2K12Transaccional_By_UltimaModificacionCompletedEventHandler
        
        Public Event ProfitSincronizarPrecios2K12Completed As ProfitSincronizarPrecios2K12CompletedEventHandler
        
        Public Event ProfitGetListaPreciosAll2K12Completed As ProfitGetListaPreciosAll2K12CompletedEventHandler
        
        ''' <summary>
        ''' The lowercase k in this event name matches its field and handler type. VB resolves
        ''' either casing to the same event when subscribing.
        ''' </summary>
        Public Event ProfitSincronizarListaPrecioAll2k12Completed As ProfitSincronizarListaPrecioAll2k12CompletedEventHandler
        
        Public Event ProfitGetImpuestos2K12Completed As ProfitGetImpuestos2K12CompletedEventHandler
        
        Public Event ProfitSincronizarImpuestos2K12Completed As ProfitSincronizarImpuestos2K12CompletedEventHandler
        
        ''' <summary>
        ''' The three lot events share the lowercase k of their fields, while
        ''' ProfitSincronizarExistenciasLote2K12Completed after them uses uppercase.
        ''' </summary>
        Public Event ProfitGetExistenciasLote2k12Completed As ProfitGetExistenciasLote2k12CompletedEventHandler
        
        Public Event ProfitGetExistenciasLote2k12TransaccionalCompleted As ProfitGetExistenciasLote2k12TransaccionalCompletedEventHandler
        
        Public Event ProfitGetExistenciasLote2k12_By_UltimaModificacionCompleted As ProfitGetExistenciasLote2k12_By_UltimaModificacionCompletedEventHandler
        
        Public Event ProfitSincronizarExistenciasLote2K12Completed As ProfitSincronizarExistenciasLote2K12CompletedEventHandler
        
        ''' <summary>
        ''' ProfitGetTasa2K12Completed and the two Tasa events after it are separate events, each
        ''' with its own handler type.
        ''' </summary>
        Public Event ProfitGetTasa2K12Completed As ProfitGetTasa2K12CompletedEventHandler
        
        Public Event UpdatePrecioUsdBackoficeTasaSincCompleted As UpdatePrecioUsdBackoficeTasaSincCompletedEventHandler
        
        Public Event CreateUpdateParametrizacionesTasaCambioSincCompleted As CreateUpdateParametrizacionesTasaCambioSincCompletedEventHandler
        
        Public Event ProfitGetPedidosOrCotizacionesCompleted As ProfitGetPedidosOrCotizacionesCompletedEventHandler
        
        Public Event ProfitGetPedidosOrCotizacionDsALL2k12Completed As ProfitGetPedidosOrCotizacionDsALL2k12CompletedEventHandler
        
        ''' <summary>
        ''' This event keeps the lowercase k and the AKLK spelling of its field. Match both exactly
        ''' when searching for its handlers.
        ''' </summary>
        Public Event UpdatePedidosOrCotizacionEnviadoAKLKProfit2k12Completed As UpdatePedidosOrCotizacionEnviadoAKLKProfit2k12CompletedEventHandler
        
        Public Event InsertFacturaEnEsperaPedidoCotizacionProfitCompleted As InsertFacturaEnEsperaPedidoCotizacionProfitCompletedEventHandler
        
        Public Event ProfitGetFacturasSincronizarCompleted As ProfitGetFacturasSincronizarCompletedEventHandler
        
        Public Event ProfitGetFacturasProfitDsALLCompleted As ProfitGetFacturasProfitDsALLCompletedEventHandler
        
        ''' <summary>
        ''' InsertFacturaRealizadaProfitCompleted is the second of the two Insert events. The other
        ''' is InsertFacturaEnEsperaPedidoCotizacionProfitCompleted.
        ''' </summary>
        Public Event InsertFacturaRealizadaProfitCompleted As InsertFacturaRealizadaProfitCompletedEventHandler
        
        ''' <summary>
        ''' This is the last event, matching the last callback field. Every field from the start of
        ''' the list has exactly one event here, so a mismatch in count means the two lists have
        ''' drifted apart.
        ''' </summary>
        Public Event UpdateFacturaEnviadoAKLKProfitCompleted As UpdateFacturaEnviadoAKLKProfitCompletedEventHandler
        
    End Class
    
End Namespace
