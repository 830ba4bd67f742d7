' Declares P2K8WS, a SOAP-over-HTTP client that inherits SoapHttpClientProtocol, so the endpoint
' URL, credentials, timeout and message sending all come from that base class. The attributes name
' its binding P2K8WSSoap and make the debugger step over its members. The class body holds two
' parallel lists keyed by operation name. The first is private SendOrPostCallback fields, whose
' type matches the callback parameter of the InvokeAsync method declared on the base class. The
' second is public events typed by delegates that carry the same stem. A handler receives only the
' raises that happen after it is attached, and only code inside P2K8WS can raise these events.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ServicioP2K8

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="P2K8WSSoap", [Namespace]:="http://www.erp-servicios.example/")>  _
    Partial Public Class P2K8WS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Each operation of the service has one private SendOrPostCallback here and one public
        ''' event further down, linked by name. The field is the operation name plus
        ''' OperationCompleted, the event is the same name plus Completed, and its handler type adds
        ''' CompletedEventHandler. Keep all three in step when adding, renaming or removing an
        ''' operation.
        ''' </summary>
        Private ProfitSincronizarImpuestos2K8OperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' Like every field in this list, it is Nothing until something assigns it. Code that
        ''' invokes it must check for Nothing or assign it first, because invoking a Nothing
        ''' delegate throws NullReferenceException.
        ''' </summary>
        Private ProfitGetMonedas2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitSincronizarMonedas2K8OperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' Because the field is Private, it is hidden even from classes that inherit P2K8WS. A
        ''' subclass cannot swap the callback for this operation through this field.
        ''' </summary>
        Private ProfitGetVendedores2K8OperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' This stem says Vendedor in the singular, while the Get stem above says Vendedores.
        ''' Field, event and handler type each follow their own exact stem, so pairing them by name
        ''' must use the whole stem, not a shared root.
        ''' </summary>
        Private ProfitSincronizarVendedor2K8OperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' ProfitGetArticulosAll2K8 is a prefix of the next stem,
        ''' ProfitGetArticulosAll2K8Transaccional. A plain text replace of the shorter stem would
        ''' also rewrite the longer field, event and handler names, so renames here need
        ''' whole-identifier matching.
        ''' </summary>
        Private ProfitGetArticulosAll2K8OperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' SendOrPostCallback takes one Object argument and returns nothing. Any state a callback
        ''' needs has to travel in that argument and be cast back inside the callback.
        ''' </summary>
        Private ProfitGetArticulosAll2K8TransaccionalOperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitSincronizarArticulos2K8OperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' This stem does not end in 2K8, so its event and handler names carry no 2K8 either. The
        ''' names follow the exact stem, not a common suffix.
        ''' </summary>
        Private ProfitSincronizarUnidadesConsolidadoOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' This stem starts with Get rather than Profit, so searching members by a Profit prefix
        ''' misses it. The same holds for the Get, Update, Create and Insert stems further down.
        ''' </summary>
        Private GetCategoriasCostoProfitOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' The base class's InvokeAsync takes a method name, an argument array, a
        ''' SendOrPostCallback and a user-state object. That signature is why these fields have the
        ''' SendOrPostCallback type.
        ''' </summary>
        Private ProfitGetExistenciaByAlmacen2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitSincronizarExistencias2K8OperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' ProfitGetPrecios2K8 is a prefix of ProfitGetPrecios2K8Transaccional, just as the
        ''' articulos pair above is, so both pairs need the same whole-identifier care when renamed.
        ''' </summary>
        Private ProfitGetPrecios2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitGetPrecios2K8TransaccionalOperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitSincronizarPrecios2K8OperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' A SendOrPostCallback runs on whichever thread invokes it. Posted through
        ''' SynchronizationContext.Post, it runs wherever that context schedules it, such as a UI
        ''' thread; invoked directly, it runs on the calling thread.
        ''' </summary>
        Private ProfitGetTasa2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitSincronizarTasaCambio2K8OperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' Visual Basic identifiers ignore case, so a 2k8 stem and a 2K8 stem are the same name. An
        ''' added operation whose name differs from an existing one only in that letter will clash
        ''' at build time.
        ''' </summary>
        Private ProfitGetCondicionCredito2k8OperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitSincronizarCondicionCredito2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitGetExistenciasLote2k8OperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitGetExistenciasLote2k8TransaccionalOperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitSincronizarExistenciasLote2K8OperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' The stem is used letter for letter in its event and its handler type. Changing the
        ''' spelling in only one of the three places breaks the link between them.
        ''' </summary>
        Private UpdatePrecioUsdBackoficeTasaSincOperationCompleted As System.Threading.SendOrPostCallback

        Private CreateUpdateParametrizacionesTasaCambioSincOperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitGetRetenciones2k8OperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitSincronizarRetenciones2K8OperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' Field names add OperationCompleted, while event names add only Completed. A new stem
        ''' ending in Operation would therefore clash: stem FooOperation gives the event
        ''' FooOperationCompleted, which is the same identifier as the field for stem Foo. No stem
        ''' in these lists ends in Operation.
        ''' </summary>
        Private ProfitGetClientesTransaccionalOperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitGetClientesTransaccionalUnicoOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' The stem begins with the letters Updatet, and
        ''' UpdatetClientesSincronizadoTransaccionalCompleted and its handler type repeat them. All
        ''' three must change together or not at all.
        ''' </summary>
        Private UpdatetClientesSincronizadoTransaccionalOperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitSincronizarClientesTransaccional2K8OperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' ProfitGetPedidosOrCotizaciones and ProfitGetPedidosOrCotizacionDsALL differ before their
        ''' ends, so neither is a prefix of the other, and renaming one cannot catch the other.
        ''' </summary>
        Private ProfitGetPedidosOrCotizacionesOperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitGetPedidosOrCotizacionDsALLOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' The field holds a delegate reference. Assigning a new SendOrPostCallback replaces the
        ''' old one only for this client instance, because the field belongs to the instance.
        ''' </summary>
        Private UpdatePedidosOrCotizacionEnviadoAKLKProfitOperationCompleted As System.Threading.SendOrPostCallback

        Private InsertFacturaEnEsperaPedidoCotizacionProfitOperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitGetFacturasSincronizarOperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitGetFacturasProfitDsALLOperationCompleted As System.Threading.SendOrPostCallback

        Private InsertFacturaRealizadaProfitOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateFacturaEnviadoAKLKProfitOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' The stems from here through GetTablasNotasEntregaIntegrada mix NotasEntrega and
        ''' NotaEntrega. The text NotaEntrega does not occur inside NotasEntrega, so a search for
        ''' one form misses the stems that use the other.
        ''' </summary>
        Private GetNotasEntregaHDRConsolidadoOperationCompleted As System.Threading.SendOrPostCallback

        Private GetTablasNotasEntregaByCodigoConsolidadoOperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitIntegrarNotaEntrega2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateNotaEntregaEnviadoASAPConsolidadoProfitOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateLogErrorIntegradorNotaEntregaOperationCompleted As System.Threading.SendOrPostCallback

        Private GetTablasNotasEntregaIntegradaOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' GetParametrizacionSelectAll and GetParametrizacionIntegracion, further down, share the
        ''' root GetParametrizacion, but neither stem contains the other. Their fields and events
        ''' therefore stay distinct under any whole-identifier rename.
        ''' </summary>
        Private GetParametrizacionSelectAllOperationCompleted As System.Threading.SendOrPostCallback

        Private GetFacturasHDRConsolidadoOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' GetTablasFacturasByCodigoConsolidado is a prefix of
        ''' GetTablasFacturasByCodigoConsolidadoProfit2K8, which sits far down the list. A rename of
        ''' the shorter stem must be checked against that distant longer one as well.
        ''' </summary>
        Private GetTablasFacturasByCodigoConsolidadoOperationCompleted As System.Threading.SendOrPostCallback

        Private GetFacturaExisteConsolidadoOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' UpdateFacturaEnviadoASAPConsolidado is a prefix of both its Profit and ProfitFiscal
        ''' variants below. The same three-level nesting repeats for the
        ''' UpdateCobroEnviadoASAPConsolidado and UpdateNCEnviadoASAPConsolidado stems.
        ''' </summary>
        Private UpdateFacturaEnviadoASAPConsolidadoOperationCompleted As System.Threading.SendOrPostCallback

        Private CreateUpdateFacturaTransConsolidadoOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' The cobro stems use Tabla in the singular, while the factura and NC table stems use
        ''' Tablas. Match these by the exact stem.
        ''' </summary>
        Private GetTablaCobrosHDRConsolidadoOperationCompleted As System.Threading.SendOrPostCallback

        Private GetTablaCobrosByCodigoConsolidadoOperationCompleted As System.Threading.SendOrPostCallback

        Private GetCobroExisteConsolidadoOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateCobroEnviadoASAPConsolidadoOperationCompleted As System.Threading.SendOrPostCallback

        Private CreateUpdateCobroConsolidadoOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' This group is not spelled consistently: GetNCHDRConsolidado and GetNCExisteConsolidado
        ''' use NC, GetTablasNCreditoByCodigoConsolidado uses NCredito, and
        ''' CreateUpdateNotaCreditoConsolidado uses NotaCredito. No single search string finds the
        ''' whole group.
        ''' </summary>
        Private GetNCHDRConsolidadoOperationCompleted As System.Threading.SendOrPostCallback

        Private GetTablasNCreditoByCodigoConsolidadoOperationCompleted As System.Threading.SendOrPostCallback

        Private GetNCExisteConsolidadoOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateNCEnviadoASAPConsolidadoOperationCompleted As System.Threading.SendOrPostCallback

        Private CreateUpdateNotaCreditoConsolidadoOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateExistenciaConsolidadoOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' ProfitGetTraslados2K8 and ProfitGetTrasladoRenglones2K8 do not nest. Likewise,
        ''' ProfitGetGeneracionCompuestos2K8 is not a prefix of
        ''' ProfitGetGeneracionCompuestosRenglones2K8, because a trailing 2K8 ends the shorter stem
        ''' before Renglones could follow.
        ''' </summary>
        Private ProfitGetTraslados2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitGetTrasladoRenglones2K8OperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' Create, Update and Get stems for the same kind of record place the record word
        ''' differently; for example, CreateTrasladoProfit2K8 contrasts with ProfitGetTraslados2K8.
        ''' Such a group cannot be found through one common prefix.
        ''' </summary>
        Private CreateTrasladoProfit2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateTrasladoProfit2K8OperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' CreateTrasladoProfit2K8 and CreateTrasladoOrigenProfit2K8 do not overlap as identifiers,
        ''' because Origen comes before Profit2K8. A replace on the first stem leaves this field
        ''' untouched.
        ''' </summary>
        Private CreateTrasladoOrigenProfit2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private SincronizarEntradaTransaccionalProfit2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitGetFacturasCompra2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private CreateFacturaCompraProfit2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateFacturaCompraProfit2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitGetDevolucionesProveedor2K8OperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' CreateDevolucionProveedor2K8 lacks the Profit word that
        ''' UpdateDevolucionProveedorProfit2K8 below carries, so a pattern of the form Create, then
        ''' something, then Profit2K8 does not match it.
        ''' </summary>
        Private CreateDevolucionProveedor2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateDevolucionProveedorProfit2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitGetGeneracionCompuestos2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitGetGeneracionCompuestosRenglones2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private CreateGeneracionCompuestosProfit2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateGeneracionCompuestosProfit2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitGetNotaRecepcion2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private CreateNotaRecepcionProfit2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateNotaRecepcionProfit2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitGetAjustes2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private CreateAjusteProfit2K8OperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' UpdateAjustesProfit2K8 uses the plural Ajustes, while CreateAjusteProfit2K8 above uses
        ''' the singular, so their event and handler type names differ by that letter too.
        ''' </summary>
        Private UpdateAjustesProfit2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private GetParametrizacionIntegracionOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' GetClienteSelectRif and GetProveedorSelectRif, further down, share only the SelectRif
        ''' ending, so neither stem is a prefix of the other.
        ''' </summary>
        Private GetClienteSelectRifOperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitIntegrarCliente2K8OperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' GetFacturasPorEnviarProfit is a prefix of GetFacturasPorEnviarProfitFiscal. The Fiscal
        ''' stems for facturas, cobros and NC each extend a Profit stem in this way.
        ''' </summary>
        Private GetFacturasPorEnviarProfitOperationCompleted As System.Threading.SendOrPostCallback

        Private GetFacturasPorEnviarProfitFiscalOperationCompleted As System.Threading.SendOrPostCallback

        Private GetTablasFacturasByCodigoConsolidadoProfit2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateFacturaEnviadoASAPConsolidadoProfitOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateFacturaEnviadoASAPConsolidadoProfitFiscalOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' UpdateLogErrorIntegrador is a prefix of its NotaEntrega, Cobro, NC, Anticipo, GiftCard,
        ''' NotaDebito, FactProveedor, FactAnuladaProveedor and TrasladoMercancia variants. A text
        ''' replace on this bare stem would rename every one of those fields, events and handler
        ''' types.
        ''' </summary>
        Private UpdateLogErrorIntegradorOperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitIntegrarFactura2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private GetTablaCobrosHDRConsolidadoProfitOperationCompleted As System.Threading.SendOrPostCallback

        Private GetTablaCobrosHDRConsolidadoProfitFiscalOperationCompleted As System.Threading.SendOrPostCallback

        Private GetTablaCobrosByCodigoConsolidadoProfit2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private GetTablasReciboCobroByNroCobroConsolidadoOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateCobroEnviadoASAPConsolidadoProfitOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateCobroEnviadoASAPConsolidadoProfitFiscalOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateLogErrorIntegradorCobroOperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitIntegrarCobro2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private GetNCHDRConsolidadoProfitOperationCompleted As System.Threading.SendOrPostCallback

        Private GetNCHDRConsolidadoProfitFiscalOperationCompleted As System.Threading.SendOrPostCallback

        Private GetTablasNCreditoByCodigoConsolidadoProfit2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateNCEnviadoASAPConsolidadoProfitOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateNCEnviadoASAPConsolidadoProfitFiscalOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateLogErrorIntegradorNCOperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitIntegrarNotaCredito2K8OperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' GetFacturasPorEnviarDespachoERP shares GetFacturasPorEnviar with the Profit stems above
        ''' but continues with Despacho. A replace on GetFacturasPorEnviarProfit skips it, while a
        ''' replace on the bare GetFacturasPorEnviar would catch all three.
        ''' </summary>
        Private GetFacturasPorEnviarDespachoERPOperationCompleted As System.Threading.SendOrPostCallback

        Private GetDatosFacturaProfitOperationCompleted As System.Threading.SendOrPostCallback

        Private GetFacturaSerialConsolidadoOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateFacturaDespachoEnviadoProfitOperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitIntegrarNotaDespacho2K8OperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' The stems in this group use Anticipo or Anticipos, but ProfitIntegrarAdelanto2K8 uses a
        ''' different word. A search for Anticipo will not find that field or its event.
        ''' </summary>
        Private GetAnticiposHDRConsolidadoOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateAnticipoEnviadoProfitOperationCompleted As System.Threading.SendOrPostCallback

        Private GetAnticiposSelectRowConsolidadoOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateLogErrorIntegradorAnticipoOperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitIntegrarAdelanto2K8OperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' GetGitfCardSelect is used with its letters as they stand, and they differ from the
        ''' GiftCard stems beside it. A search for GiftCard misses this field, its event and its
        ''' handler type.
        ''' </summary>
        Private GetGitfCardSelectOperationCompleted As System.Threading.SendOrPostCallback

        Private GetGiftCardConsolidadoOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateGiftCardEnviadaProfitOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateLogErrorIntegradorGiftCardOperationCompleted As System.Threading.SendOrPostCallback

        Private GetNotaDebitoPorEnviarProfitOperationCompleted As System.Threading.SendOrPostCallback

        Private GetTablasNotasDebitoByCodigoConsolidadoProfit2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateNotaDebitoEnviadoASAPConsolidadoProfitOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateLogErrorIntegradorNotaDebitoOperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitIntegrarNotaDebito2k8OperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' From here on, the Articulo stems come in threes for each kind: GetXPorIntegrarProfit,
        ''' ProfitIntegrarX and UpdateXIntegrado. The kinds are GrupoArticulo, SubGrupoArticulo,
        ''' MarcaArticulo, DepartamentoArticulo and plain Articulo, and none of these stems ends in
        ''' 2K8.
        ''' </summary>
        Private GetGrupoArticuloPorIntegrarProfitOperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitIntegrarGrupoArticuloOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateGrupoArticuloIntegradoOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' A replace on the whole stem GetGrupoArticuloPorIntegrarProfit leaves
        ''' GetSubGrupoArticuloPorIntegrarProfit unchanged, because Sub comes before Grupo. A
        ''' replace on GrupoArticulo alone, however, would rewrite both.
        ''' </summary>
        Private GetSubGrupoArticuloPorIntegrarProfitOperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitIntegrarSubGrupoArticuloOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateSubGrupoArticuloIntegradoOperationCompleted As System.Threading.SendOrPostCallback

        Private GetMarcaArticuloPorIntegrarProfitOperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitIntegrarMarcaArticuloOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateMarcaArticuloIntegradoOperationCompleted As System.Threading.SendOrPostCallback

        Private GetDepartamentoArticuloPorIntegrarProfitOperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitIntegrarDepartamentoArticuloOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateDepartamentoArticuloIntegradoOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' ArticuloPorIntegrarProfit occurs inside the longer Grupo, SubGrupo, Marca and
        ''' Departamento stems only as inner text, never as a prefix. Whole-identifier renames of
        ''' the plain Articulo trio therefore stay local.
        ''' </summary>
        Private GetArticuloPorIntegrarProfitOperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitIntegrarArticuloOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateArticuloIntegradoOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' GetFacturasProveedorHDRConsolidadoIntegrar and the anuladas stems below diverge right
        ''' after GetFacturas, so the two sets do not overlap.
        ''' </summary>
        Private GetFacturasProveedorHDRConsolidadoIntegrarOperationCompleted As System.Threading.SendOrPostCallback

        Private GetTablasFacturasProveedorByCodigoConsolidadoIntegrarOperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitIntegrarFacturaProveedor2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateFacturaProveedorIntegradoProfitOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateLogErrorIntegradorFactProveedorOperationCompleted As System.Threading.SendOrPostCallback

        Private GetFacturasAnuladasProveedorHDRConsolidadoIntegrarOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' This table stem says FacturasAnulada in the singular, while the header stem above says
        ''' FacturasAnuladas, so one search string does not reach both.
        ''' </summary>
        Private GetTablasFacturasAnuladaProveedorByCodigoConsolidadoIntegrarOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' This stem uses Anular rather than Integrar, so a pattern built on ProfitIntegrar skips
        ''' it, although it sits among the Integrar operations.
        ''' </summary>
        Private ProfitAnularFacturaProveedor2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateFacturaAnuladaProveedorIntegradoProfitOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateLogErrorIntegradorFactAnuladaProveedorOperationCompleted As System.Threading.SendOrPostCallback

        Private GetProveedorSelectRifOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' ProfitIntegrarPrveedor2K8 is used exactly as spelled here, and its event and handler
        ''' type carry the same letters. A search for Proveedor finds none of the three.
        ''' </summary>
        Private ProfitIntegrarPrveedor2K8OperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' GetTrasladosMercanciaHDRConsolidadoIntegrar and
        ''' GetTablasTrasladosMercanciaConsolidadoIntegrar differ in their opening words. The
        ''' UpdateLogError stem for this group ends in TrasladoMercancia, without the s.
        ''' </summary>
        Private GetTrasladosMercanciaHDRConsolidadoIntegrarOperationCompleted As System.Threading.SendOrPostCallback

        Private GetTablasTrasladosMercanciaConsolidadoIntegrarOperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitIntegrarTrasladoMercancia2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateTrasladoMercanciaIntegradoProfitOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateLogErrorIntegradorTrasladoMercanciaOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' Bancos, Cajas, Tarjetas, CuentasBancos and Almacen each come as a ProfitGet and
        ''' ProfitSincronizar pair ending in 2K8. Within a pair, the names differ only in Get
        ''' against Sincronizar, except that the Get stem says Almacenes and the Sincronizar stem
        ''' says Almacen.
        ''' </summary>
        Private ProfitGetBancos2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitSincronizarBancos2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitGetCajas2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitSincronizarCajas2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitGetTarjetas2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitSincronizarTarjetas2K8OperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' ProfitGetDatosTarjeta2K8 has no Sincronizar partner and uses Tarjeta in the singular, so
        ''' it does not group with the Tarjetas pair when matched by stem.
        ''' </summary>
        Private ProfitGetDatosTarjeta2K8OperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' ProfitGetBancos2K8 is not a prefix of ProfitGetCuentasBancos2K8, because Cuentas comes
        ''' first. The text Bancos2K8 occurs in both, though, so replacing that fragment would
        ''' rename both pairs.
        ''' </summary>
        Private ProfitGetCuentasBancos2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitSincronizarCuentasBancos2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitGetAlmacenes2K8OperationCompleted As System.Threading.SendOrPostCallback

        Private ProfitSincronizarAlmacen2K8OperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' Declaration order of these fields has no effect on behavior. This operation sitting
        ''' apart from ProfitSincronizarImpuestos2K8 changes nothing.
        ''' </summary>
        Private ProfitGetImpuestos2K8OperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' Like any Boolean field without an initializer, this starts as False. It belongs to the
        ''' instance, so each client keeps its own value.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        ''' <summary>
        ''' Visual Basic backs each event with a hidden field named after the event plus Event. No
        ''' other member of this class may use a name such as
        ''' ProfitSincronizarImpuestos2K8CompletedEvent.
        ''' </summary>
        Public Event ProfitSincronizarImpuestos2K8Completed As ProfitSincronizarImpuestos2K8CompletedEventHandler

        ''' <summary>
        ''' A handler is attached with AddHandler, or with a Handles clause on a WithEvents variable
        ''' of type P2K8WS, and detached with RemoveHandler. Only code inside P2K8WS can raise the
        ''' event with RaiseEvent.
        ''' </summary>
        Public Event ProfitGetMonedas2K8Completed As ProfitGetMonedas2K8CompletedEventHandler

        ''' <summary>
        ''' In Visual Basic, raising an event with no handlers attached does nothing, so a raise
        ''' with no subscriber is dropped silently rather than failing.
        ''' </summary>
        Public Event ProfitSincronizarMonedas2K8Completed As ProfitSincronizarMonedas2K8CompletedEventHandler

        ''' <summary>
        ''' When several handlers are attached, they run one after another in the order they were
        ''' added, on the thread that raises the event. A handler that throws stops the handlers
        ''' after it from running for that raise.
        ''' </summary>
        Public Event ProfitGetVendedores2K8Completed As ProfitGetVendedores2K8CompletedEventHandler

        ''' <summary>
        ''' The event keeps a strong reference to each handler's target object, so a subscriber
        ''' stays reachable as long as this client does, unless RemoveHandler detaches it.
        ''' </summary>
        Public Event ProfitSincronizarVendedor2K8Completed As ProfitSincronizarVendedor2K8CompletedEventHandler

        ''' <summary>
        ''' The handler type must be a delegate with no return value, because Visual Basic does not
        ''' allow an event of a delegate type that returns a value.
        ''' </summary>
        Public Event ProfitGetArticulosAll2K8Completed As ProfitGetArticulosAll2K8CompletedEventHandler

        ''' <summary>
        ''' Events are instance members, so handlers attached to one P2K8WS object never see raises
        ''' on another. Each client instance needs its own subscriptions.
        ''' </summary>
        Public Event ProfitGetArticulosAll2K8TransaccionalCompleted As ProfitGetArticulosAll2K8TransaccionalCompletedEventHandler

        ''' <summary>
        ''' Adding the same handler twice makes it run twice per raise. Each RemoveHandler call
        ''' takes away one copy.
        ''' </summary>
        Public Event ProfitSincronizarArticulos2K8Completed As ProfitSincronizarArticulos2K8CompletedEventHandler

        ''' <summary>
        ''' For an event declared like this, RemoveHandler with a handler that was never added does
        ''' nothing and raises no error.
        ''' </summary>
        Public Event ProfitSincronizarUnidadesConsolidadoCompleted As ProfitSincronizarUnidadesConsolidadoCompletedEventHandler

        ''' <summary>
        ''' Because the event is Public, any code holding a P2K8WS reference can subscribe.
        ''' Subscribing only adds a handler to the list; it starts no call.
        ''' </summary>
        Public Event GetCategoriasCostoProfitCompleted As GetCategoriasCostoProfitCompletedEventHandler

        ''' <summary>
        ''' The delegate type fixes the handler's signature. Relaxed delegate conversion also lets
        ''' AddHandler with AddressOf attach a Sub with no parameters, or one whose parameter types
        ''' are wider than the delegate's.
        ''' </summary>
        Public Event ProfitGetExistenciaByAlmacen2K8Completed As ProfitGetExistenciaByAlmacen2K8CompletedEventHandler

        Public Event ProfitSincronizarExistencias2K8Completed As ProfitSincronizarExistencias2K8CompletedEventHandler

        ''' <summary>
        ''' ProfitGetPrecios2K8Completed and ProfitGetPrecios2K8TransaccionalCompleted are separate
        ''' events, so a handler on the first receives none of the raises of the second.
        ''' </summary>
        Public Event ProfitGetPrecios2K8Completed As ProfitGetPrecios2K8CompletedEventHandler

        Public Event ProfitGetPrecios2K8TransaccionalCompleted As ProfitGetPrecios2K8TransaccionalCompletedEventHandler

        Public Event ProfitSincronizarPrecios2K8Completed As ProfitSincronizarPrecios2K8CompletedEventHandler

        ''' <summary>
        ''' A lambda attached with AddHandler cannot be removed by writing the same lambda again,
        ''' because each lambda expression creates a new delegate. Keep the delegate in a variable
        ''' if it must be detached later.
        ''' </summary>
        Public Event ProfitGetTasa2K8Completed As ProfitGetTasa2K8CompletedEventHandler

        Public Event ProfitSincronizarTasaCambio2K8Completed As ProfitSincronizarTasaCambio2K8CompletedEventHandler

        ''' <summary>
        ''' The lowercase 2k8 here is the same identifier as 2K8 to Visual Basic. The event and
        ''' handler names for this stem must not repeat with only the case changed.
        ''' </summary>
        Public Event ProfitGetCondicionCredito2k8Completed As ProfitGetCondicionCredito2k8CompletedEventHandler

        Public Event ProfitSincronizarCondicionCredito2K8Completed As ProfitSincronizarCondicionCredito2K8CompletedEventHandler

        Public Event ProfitGetExistenciasLote2k8Completed As ProfitGetExistenciasLote2k8CompletedEventHandler

        Public Event ProfitGetExistenciasLote2k8TransaccionalCompleted As ProfitGetExistenciasLote2k8TransaccionalCompletedEventHandler

        Public Event ProfitSincronizarExistenciasLote2K8Completed As ProfitSincronizarExistenciasLote2K8CompletedEventHandler

        ''' <summary>
        ''' The handler type name repeats the stem exactly.
        ''' UpdatePrecioUsdBackoficeTasaSincCompletedEventHandler must exist with those letters, or
        ''' this declaration does not compile.
        ''' </summary>
        Public Event UpdatePrecioUsdBackoficeTasaSincCompleted As UpdatePrecioUsdBackoficeTasaSincCompletedEventHandler

        Public Event CreateUpdateParametrizacionesTasaCambioSincCompleted As CreateUpdateParametrizacionesTasaCambioSincCompletedEventHandler

        Public Event ProfitGetRetenciones2k8Completed As ProfitGetRetenciones2k8CompletedEventHandler

        Public Event ProfitSincronizarRetenciones2K8Completed As ProfitSincronizarRetenciones2K8CompletedEventHandler

        ''' <summary>
        ''' With a Handles clause, the handler is attached when a P2K8WS instance is assigned to the
        ''' WithEvents variable. It is detached when that variable is reassigned or set to Nothing.
        ''' </summary>
        Public Event ProfitGetClientesTransaccionalCompleted As ProfitGetClientesTransaccionalCompletedEventHandler

        Public Event ProfitGetClientesTransaccionalUnicoCompleted As ProfitGetClientesTransaccionalUnicoCompletedEventHandler

        Public Event UpdatetClientesSincronizadoTransaccionalCompleted As UpdatetClientesSincronizadoTransaccionalCompletedEventHandler

        Public Event ProfitSincronizarClientesTransaccional2K8Completed As ProfitSincronizarClientesTransaccional2K8CompletedEventHandler

        Public Event ProfitGetPedidosOrCotizacionesCompleted As ProfitGetPedidosOrCotizacionesCompletedEventHandler

        Public Event ProfitGetPedidosOrCotizacionDsALLCompleted As ProfitGetPedidosOrCotizacionDsALLCompletedEventHandler

        Public Event UpdatePedidosOrCotizacionEnviadoAKLKProfitCompleted As UpdatePedidosOrCotizacionEnviadoAKLKProfitCompletedEventHandler

        Public Event InsertFacturaEnEsperaPedidoCotizacionProfitCompleted As InsertFacturaEnEsperaPedidoCotizacionProfitCompletedEventHandler

        Public Event ProfitGetFacturasSincronizarCompleted As ProfitGetFacturasSincronizarCompletedEventHandler

        Public Event ProfitGetFacturasProfitDsALLCompleted As ProfitGetFacturasProfitDsALLCompletedEventHandler

        Public Event InsertFacturaRealizadaProfitCompleted As InsertFacturaRealizadaProfitCompletedEventHandler

        Public Event UpdateFacturaEnviadoAKLKProfitCompleted As UpdateFacturaEnviadoAKLKProfitCompletedEventHandler

        Public Event GetNotasEntregaHDRConsolidadoCompleted As GetNotasEntregaHDRConsolidadoCompletedEventHandler

        Public Event GetTablasNotasEntregaByCodigoConsolidadoCompleted As GetTablasNotasEntregaByCodigoConsolidadoCompletedEventHandler

        Public Event ProfitIntegrarNotaEntrega2K8Completed As ProfitIntegrarNotaEntrega2K8CompletedEventHandler

        Public Event UpdateNotaEntregaEnviadoASAPConsolidadoProfitCompleted As UpdateNotaEntregaEnviadoASAPConsolidadoProfitCompletedEventHandler

        Public Event UpdateLogErrorIntegradorNotaEntregaCompleted As UpdateLogErrorIntegradorNotaEntregaCompletedEventHandler

        Public Event GetTablasNotasEntregaIntegradaCompleted As GetTablasNotasEntregaIntegradaCompletedEventHandler

        Public Event GetParametrizacionSelectAllCompleted As GetParametrizacionSelectAllCompletedEventHandler

        Public Event GetFacturasHDRConsolidadoCompleted As GetFacturasHDRConsolidadoCompletedEventHandler

        Public Event GetTablasFacturasByCodigoConsolidadoCompleted As GetTablasFacturasByCodigoConsolidadoCompletedEventHandler

        Public Event GetFacturaExisteConsolidadoCompleted As GetFacturaExisteConsolidadoCompletedEventHandler

        ''' <summary>
        ''' The stems nest, but the event names do not: Completed ends this name where Profit would
        ''' follow in UpdateFacturaEnviadoASAPConsolidadoProfitCompleted. A whole-identifier search
        ''' for this event does not match that one.
        ''' </summary>
        Public Event UpdateFacturaEnviadoASAPConsolidadoCompleted As UpdateFacturaEnviadoASAPConsolidadoCompletedEventHandler

        Public Event CreateUpdateFacturaTransConsolidadoCompleted As CreateUpdateFacturaTransConsolidadoCompletedEventHandler

        Public Event GetTablaCobrosHDRConsolidadoCompleted As GetTablaCobrosHDRConsolidadoCompletedEventHandler

        Public Event GetTablaCobrosByCodigoConsolidadoCompleted As GetTablaCobrosByCodigoConsolidadoCompletedEventHandler

        Public Event GetCobroExisteConsolidadoCompleted As GetCobroExisteConsolidadoCompletedEventHandler

        Public Event UpdateCobroEnviadoASAPConsolidadoCompleted As UpdateCobroEnviadoASAPConsolidadoCompletedEventHandler

        Public Event CreateUpdateCobroConsolidadoCompleted As CreateUpdateCobroConsolidadoCompletedEventHandler

        Public Event GetNCHDRConsolidadoCompleted As GetNCHDRConsolidadoCompletedEventHandler

        Public Event GetTablasNCreditoByCodigoConsolidadoCompleted As GetTablasNCreditoByCodigoConsolidadoCompletedEventHandler

        Public Event GetNCExisteConsolidadoCompleted As GetNCExisteConsolidadoCompletedEventHandler

        Public Event UpdateNCEnviadoASAPConsolidadoCompleted As UpdateNCEnviadoASAPConsolidadoCompletedEventHandler

        Public Event CreateUpdateNotaCreditoConsolidadoCompleted As CreateUpdateNotaCreditoConsolidadoCompletedEventHandler

        Public Event UpdateExistenciaConsolidadoCompleted As UpdateExistenciaConsolidadoCompletedEventHandler

        ''' <summary>
        ''' One method can handle several of these events if its parameters fit each event's handler
        ''' type. It is attached to each event with its own AddHandler call.
        ''' </summary>
        Public Event ProfitGetTraslados2K8Completed As ProfitGetTraslados2K8CompletedEventHandler

        Public Event ProfitGetTrasladoRenglones2K8Completed As ProfitGetTrasladoRenglones2K8CompletedEventHandler

        Public Event CreateTrasladoProfit2K8Completed As CreateTrasladoProfit2K8CompletedEventHandler

        Public Event UpdateTrasladoProfit2K8Completed As UpdateTrasladoProfit2K8CompletedEventHandler

        Public Event CreateTrasladoOrigenProfit2K8Completed As CreateTrasladoOrigenProfit2K8CompletedEventHandler

        Public Event SincronizarEntradaTransaccionalProfit2K8Completed As SincronizarEntradaTransaccionalProfit2K8CompletedEventHandler

        Public Event ProfitGetFacturasCompra2K8Completed As ProfitGetFacturasCompra2K8CompletedEventHandler

        Public Event CreateFacturaCompraProfit2K8Completed As CreateFacturaCompraProfit2K8CompletedEventHandler

        Public Event UpdateFacturaCompraProfit2K8Completed As UpdateFacturaCompraProfit2K8CompletedEventHandler

        Public Event ProfitGetDevolucionesProveedor2K8Completed As ProfitGetDevolucionesProveedor2K8CompletedEventHandler

        Public Event CreateDevolucionProveedor2K8Completed As CreateDevolucionProveedor2K8CompletedEventHandler

        Public Event UpdateDevolucionProveedorProfit2K8Completed As UpdateDevolucionProveedorProfit2K8CompletedEventHandler

        Public Event ProfitGetGeneracionCompuestos2K8Completed As ProfitGetGeneracionCompuestos2K8CompletedEventHandler

        Public Event ProfitGetGeneracionCompuestosRenglones2K8Completed As ProfitGetGeneracionCompuestosRenglones2K8CompletedEventHandler

        Public Event CreateGeneracionCompuestosProfit2K8Completed As CreateGeneracionCompuestosProfit2K8CompletedEventHandler

        Public Event UpdateGeneracionCompuestosProfit2K8Completed As UpdateGeneracionCompuestosProfit2K8CompletedEventHandler

        Public Event ProfitGetNotaRecepcion2K8Completed As ProfitGetNotaRecepcion2K8CompletedEventHandler

        Public Event CreateNotaRecepcionProfit2K8Completed As CreateNotaRecepcionProfit2K8CompletedEventHandler

        Public Event UpdateNotaRecepcionProfit2K8Completed As UpdateNotaRecepcionProfit2K8CompletedEventHandler

        Public Event ProfitGetAjustes2K8Completed As ProfitGetAjustes2K8CompletedEventHandler

        Public Event CreateAjusteProfit2K8Completed As CreateAjusteProfit2K8CompletedEventHandler

        Public Event UpdateAjustesProfit2K8Completed As UpdateAjustesProfit2K8CompletedEventHandler

        Public Event GetParametrizacionIntegracionCompleted As GetParametrizacionIntegracionCompletedEventHandler

        Public Event GetClienteSelectRifCompleted As GetClienteSelectRifCompletedEventHandler

        ''' <summary>
        ''' An exception thrown by a handler propagates to the code that raised the event, so one
        ''' failing subscriber can interrupt whatever that code does after the raise.
        ''' </summary>
        Public Event ProfitIntegrarCliente2K8Completed As ProfitIntegrarCliente2K8CompletedEventHandler

        Public Event GetFacturasPorEnviarProfitCompleted As GetFacturasPorEnviarProfitCompletedEventHandler

        Public Event GetFacturasPorEnviarProfitFiscalCompleted As GetFacturasPorEnviarProfitFiscalCompletedEventHandler

        Public Event GetTablasFacturasByCodigoConsolidadoProfit2K8Completed As GetTablasFacturasByCodigoConsolidadoProfit2K8CompletedEventHandler

        Public Event UpdateFacturaEnviadoASAPConsolidadoProfitCompleted As UpdateFacturaEnviadoASAPConsolidadoProfitCompletedEventHandler

        Public Event UpdateFacturaEnviadoASAPConsolidadoProfitFiscalCompleted As UpdateFacturaEnviadoASAPConsolidadoProfitFiscalCompletedEventHandler

        Public Event UpdateLogErrorIntegradorCompleted As UpdateLogErrorIntegradorCompletedEventHandler

        Public Event ProfitIntegrarFactura2K8Completed As ProfitIntegrarFactura2K8CompletedEventHandler

        Public Event GetTablaCobrosHDRConsolidadoProfitCompleted As GetTablaCobrosHDRConsolidadoProfitCompletedEventHandler

        Public Event GetTablaCobrosHDRConsolidadoProfitFiscalCompleted As GetTablaCobrosHDRConsolidadoProfitFiscalCompletedEventHandler

        Public Event GetTablaCobrosByCodigoConsolidadoProfit2K8Completed As GetTablaCobrosByCodigoConsolidadoProfit2K8CompletedEventHandler

        Public Event GetTablasReciboCobroByNroCobroConsolidadoCompleted As GetTablasReciboCobroByNroCobroConsolidadoCompletedEventHandler

        Public Event UpdateCobroEnviadoASAPConsolidadoProfitCompleted As UpdateCobroEnviadoASAPConsolidadoProfitCompletedEventHandler

        Public Event UpdateCobroEnviadoASAPConsolidadoProfitFiscalCompleted As UpdateCobroEnviadoASAPConsolidadoProfitFiscalCompletedEventHandler

        Public Event UpdateLogErrorIntegradorCobroCompleted As UpdateLogErrorIntegradorCobroCompletedEventHandler

        Public Event ProfitIntegrarCobro2K8Completed As ProfitIntegrarCobro2K8CompletedEventHandler

        Public Event GetNCHDRConsolidadoProfitCompleted As GetNCHDRConsolidadoProfitCompletedEventHandler

        Public Event GetNCHDRConsolidadoProfitFiscalCompleted As GetNCHDRConsolidadoProfitFiscalCompletedEventHandler

        Public Event GetTablasNCreditoByCodigoConsolidadoProfit2K8Completed As GetTablasNCreditoByCodigoConsolidadoProfit2K8CompletedEventHandler

        Public Event UpdateNCEnviadoASAPConsolidadoProfitCompleted As UpdateNCEnviadoASAPConsolidadoProfitCompletedEventHandler

        Public Event UpdateNCEnviadoASAPConsolidadoProfitFiscalCompleted As UpdateNCEnviadoASAPConsolidadoProfitFiscalCompletedEventHandler

        Public Event UpdateLogErrorIntegradorNCCompleted As UpdateLogErrorIntegradorNCCompletedEventHandler

        ''' <summary>
        ''' A single Handles clause can list several events, for example this one and
        ''' ProfitIntegrarFactura2K8Completed, as long as the method's parameters fit both handler
        ''' types.
        ''' </summary>
        Public Event ProfitIntegrarNotaCredito2K8Completed As ProfitIntegrarNotaCredito2K8CompletedEventHandler

        Public Event GetFacturasPorEnviarDespachoERPCompleted As GetFacturasPorEnviarDespachoERPCompletedEventHandler

        Public Event GetDatosFacturaProfitCompleted As GetDatosFacturaProfitCompletedEventHandler

        Public Event GetFacturaSerialConsolidadoCompleted As GetFacturaSerialConsolidadoCompletedEventHandler

        Public Event UpdateFacturaDespachoEnviadoProfitCompleted As UpdateFacturaDespachoEnviadoProfitCompletedEventHandler

        Public Event ProfitIntegrarNotaDespacho2K8Completed As ProfitIntegrarNotaDespacho2K8CompletedEventHandler

        Public Event GetAnticiposHDRConsolidadoCompleted As GetAnticiposHDRConsolidadoCompletedEventHandler

        Public Event UpdateAnticipoEnviadoProfitCompleted As UpdateAnticipoEnviadoProfitCompletedEventHandler

        Public Event GetAnticiposSelectRowConsolidadoCompleted As GetAnticiposSelectRowConsolidadoCompletedEventHandler

        Public Event UpdateLogErrorIntegradorAnticipoCompleted As UpdateLogErrorIntegradorAnticipoCompletedEventHandler

        Public Event ProfitIntegrarAdelanto2K8Completed As ProfitIntegrarAdelanto2K8CompletedEventHandler

        ''' <summary>
        ''' A Handles clause or an AddHandler call must use GetGitfCardSelectCompleted with exactly
        ''' these letters. No event with GiftCard in that position exists for this stem.
        ''' </summary>
        Public Event GetGitfCardSelectCompleted As GetGitfCardSelectCompletedEventHandler

        Public Event GetGiftCardConsolidadoCompleted As GetGiftCardConsolidadoCompletedEventHandler

        Public Event UpdateGiftCardEnviadaProfitCompleted As UpdateGiftCardEnviadaProfitCompletedEventHandler

        Public Event UpdateLogErrorIntegradorGiftCardCompleted As UpdateLogErrorIntegradorGiftCardCompletedEventHandler

        Public Event GetNotaDebitoPorEnviarProfitCompleted As GetNotaDebitoPorEnviarProfitCompletedEventHandler

        Public Event GetTablasNotasDebitoByCodigoConsolidadoProfit2K8Completed As GetTablasNotasDebitoByCodigoConsolidadoProfit2K8CompletedEventHandler

        Public Event UpdateNotaDebitoEnviadoASAPConsolidadoProfitCompleted As UpdateNotaDebitoEnviadoASAPConsolidadoProfitCompletedEventHandler

        Public Event UpdateLogErrorIntegradorNotaDebitoCompleted As UpdateLogErrorIntegradorNotaDebitoCompletedEventHandler

        Public Event ProfitIntegrarNotaDebito2k8Completed As ProfitIntegrarNotaDebito2k8CompletedEventHandler

        Public Event GetGrupoArticuloPorIntegrarProfitCompleted As GetGrupoArticuloPorIntegrarProfitCompletedEventHandler

        Public Event ProfitIntegrarGrupoArticuloCompleted As ProfitIntegrarGrupoArticuloCompletedEventHandler

        Public Event UpdateGrupoArticuloIntegradoCompleted As UpdateGrupoArticuloIntegradoCompletedEventHandler

        Public Event GetSubGrupoArticuloPorIntegrarProfitCompleted As GetSubGrupoArticuloPorIntegrarProfitCompletedEventHandler

        Public Event ProfitIntegrarSubGrupoArticuloCompleted As ProfitIntegrarSubGrupoArticuloCompletedEventHandler

        Public Event UpdateSubGrupoArticuloIntegradoCompleted As UpdateSubGrupoArticuloIntegradoCompletedEventHandler

        Public Event GetMarcaArticuloPorIntegrarProfitCompleted As GetMarcaArticuloPorIntegrarProfitCompletedEventHandler

        Public Event ProfitIntegrarMarcaArticuloCompleted As ProfitIntegrarMarcaArticuloCompletedEventHandler

        Public Event UpdateMarcaArticuloIntegradoCompleted As UpdateMarcaArticuloIntegradoCompletedEventHandler

        Public Event GetDepartamentoArticuloPorIntegrarProfitCompleted As GetDepartamentoArticuloPorIntegrarProfitCompletedEventHandler

        Public Event ProfitIntegrarDepartamentoArticuloCompleted As ProfitIntegrarDepartamentoArticuloCompletedEventHandler

        Public Event UpdateDepartamentoArticuloIntegradoCompleted As UpdateDepartamentoArticuloIntegradoCompletedEventHandler

        Public Event GetArticuloPorIntegrarProfitCompleted As GetArticuloPorIntegrarProfitCompletedEventHandler

        Public Event ProfitIntegrarArticuloCompleted As ProfitIntegrarArticuloCompletedEventHandler

        Public Event UpdateArticuloIntegradoCompleted As UpdateArticuloIntegradoCompletedEventHandler

        Public Event GetFacturasProveedorHDRConsolidadoIntegrarCompleted As GetFacturasProveedorHDRConsolidadoIntegrarCompletedEventHandler

        Public Event GetTablasFacturasProveedorByCodigoConsolidadoIntegrarCompleted As GetTablasFacturasProveedorByCodigoConsolidadoIntegrarCompletedEventHandler

        Public Event ProfitIntegrarFacturaProveedor2K8Completed As ProfitIntegrarFacturaProveedor2K8CompletedEventHandler

        Public Event UpdateFacturaProveedorIntegradoProfitCompleted As UpdateFacturaProveedorIntegradoProfitCompletedEventHandler

        Public Event UpdateLogErrorIntegradorFactProveedorCompleted As UpdateLogErrorIntegradorFactProveedorCompletedEventHandler

        Public Event GetFacturasAnuladasProveedorHDRConsolidadoIntegrarCompleted As GetFacturasAnuladasProveedorHDRConsolidadoIntegrarCompletedEventHandler

        Public Event GetTablasFacturasAnuladaProveedorByCodigoConsolidadoIntegrarCompleted As GetTablasFacturasAnuladaProveedorByCodigoConsolidadoIntegrarCompletedEventHandler

        Public Event ProfitAnularFacturaProveedor2K8Completed As ProfitAnularFacturaProveedor2K8CompletedEventHandler

        Public Event UpdateFacturaAnuladaProveedorIntegradoProfitCompleted As UpdateFacturaAnuladaProveedorIntegradoProfitCompletedEventHandler

        Public Event UpdateLogErrorIntegradorFactAnuladaProveedorCompleted As UpdateLogErrorIntegradorFactAnuladaProveedorCompletedEventHandler

        Public Event GetProveedorSelectRifCompleted As GetProveedorSelectRifCompletedEventHandler

        Public Event ProfitIntegrarPrveedor2K8Completed As ProfitIntegrarPrveedor2K8CompletedEventHandler

        Public Event GetTrasladosMercanciaHDRConsolidadoIntegrarCompleted As GetTrasladosMercanciaHDRConsolidadoIntegrarCompletedEventHandler

        Public Event GetTablasTrasladosMercanciaConsolidadoIntegrarCompleted As GetTablasTrasladosMercanciaConsolidadoIntegrarCompletedEventHandler

        Public Event ProfitIntegrarTrasladoMercancia2K8Completed As ProfitIntegrarTrasladoMercancia2K8CompletedEventHandler

        Public Event UpdateTrasladoMercanciaIntegradoProfitCompleted As UpdateTrasladoMercanciaIntegradoProfitCompletedEventHandler

        Public Event UpdateLogErrorIntegradorTrasladoMercanciaCompleted As UpdateLogErrorIntegradorTrasladoMercanciaCompletedEventHandler

        ''' <summary>
        ''' Watching both ProfitGetBancos2K8Completed and ProfitSincronizarBancos2K8Completed takes
        ''' two subscriptions, because no event here covers a Get and Sincronizar pair together.
        ''' </summary>
        Public Event ProfitGetBancos2K8Completed As ProfitGetBancos2K8CompletedEventHandler

        Public Event ProfitSincronizarBancos2K8Completed As ProfitSincronizarBancos2K8CompletedEventHandler

        Public Event ProfitGetCajas2K8Completed As ProfitGetCajas2K8CompletedEventHandler

        Public Event ProfitSincronizarCajas2K8Completed As ProfitSincronizarCajas2K8CompletedEventHandler

        Public Event ProfitGetTarjetas2K8Completed As ProfitGetTarjetas2K8CompletedEventHandler

        Public Event ProfitSincronizarTarjetas2K8Completed As ProfitSincronizarTarjetas2K8CompletedEventHandler

        Public Event ProfitGetDatosTarjeta2K8Completed As ProfitGetDatosTarjeta2K8CompletedEventHandler

        Public Event ProfitGetCuentasBancos2K8Completed As ProfitGetCuentasBancos2K8CompletedEventHandler

        Public Event ProfitSincronizarCuentasBancos2K8Completed As ProfitSincronizarCuentasBancos2K8CompletedEventHandler

        Public Event ProfitGetAlmacenes2K8Completed As ProfitGetAlmacenes2K8CompletedEventHandler

        ''' <summary>
        ''' An event declared with As and a delegate type has no AddHandler, RemoveHandler or
        ''' RaiseEvent blocks of its own. Logging or filtering subscriptions requires turning it
        ''' into a Custom Event, with the same name and handler type.
        ''' </summary>
        Public Event ProfitSincronizarAlmacen2K8Completed As ProfitSincronizarAlmacen2K8CompletedEventHandler

        ''' <summary>
        ''' Event order has no effect either. This event being last while its field is also last is
        ''' only a matching layout, not a requirement.
        ''' </summary>
        Public Event ProfitGetImpuestos2K8Completed As ProfitGetImpuestos2K8CompletedEventHandler

    End Class

End Namespace
