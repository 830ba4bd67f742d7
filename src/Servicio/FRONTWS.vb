Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Servicio
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="FRONTWSSoap", [Namespace]:="http://www.norvalor.com.ve/")>  _
    Partial Public Class FRONTWS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' FRONTWS inherits SoapHttpClientProtocol, so each synchronous call made through it blocks
        ''' the calling thread until a reply arrives or the inherited Timeout expires. Unless it is
        ''' changed, that Timeout is 100000 milliseconds, so a call from a Windows Forms UI thread
        ''' can freeze the form for up to 100 seconds.
        ''' </summary>
        Private autorizationTokenValueField As AutorizationToken
        
        ''' <summary>
        ''' Each SendOrPostCallback field from here on has the delegate shape that
        ''' SynchronizationContext.Post and AsyncOperation.Post accept: a Sub taking one Object
        ''' argument. A callback posted through a context captured on a Windows Forms thread runs
        ''' back on that UI thread.
        ''' </summary>
        Private GetImagenXMLOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Like every callback slot here, this field has no initializer, so it starts as Nothing.
        ''' Invoking a delegate variable that is still Nothing throws NullReferenceException, so any
        ''' code that posts this callback must assign it first.
        ''' </summary>
        Private GetMotivosCambioPrecioActivosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetMotivosDescuentosActivos is a separate operation from GetMotivosCambioPrecioActivos
        ''' above, with its own slot and event. The two names share the GetMotivos prefix and the
        ''' Activos suffix, so check the middle word when wiring a handler.
        ''' </summary>
        Private GetMotivosDescuentosActivosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' CreateAuditoria is the shortest of six names that start with CreateAuditoria; the others
        ''' add VentasFueraExistencia, CalificacionAutopago, Detallada, Mesas and Pedido. A search
        ''' for the plain prefix matches all six, so match the full name when looking for this
        ''' operation's slot or event.
        ''' </summary>
        Private CreateAuditoriaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The matching delete operation below is named DeleteAuditoriaVentasExis, with its last
        ''' word cut short, so a search for VentasFueraExistencia finds only this create side.
        ''' </summary>
        Private CreateAuditoriaVentasFueraExistenciaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' DeleteAuditoriaVentasExis does not carry the FueraExistencia wording of the create
        ''' operation above. Keep this shorter spelling, because its event and handler type repeat
        ''' it exactly.
        ''' </summary>
        Private DeleteAuditoriaVentasExisOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' CreateAuditoriaCalificacionAutopago and GetParametrizacionSelectAllAutopago both carry
        ''' Autopago in the same letter case, so a search for that word returns both slots and both
        ''' events.
        ''' </summary>
        Private CreateAuditoriaCalificacionAutopagoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateAuditoriaDetalladaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetBuscarCtaMerchant, CreateUpdateRespuestaMerchant and GetBancosMerchantSelectAll each
        ''' place Merchant at a different point in the name, so searching for that word is how to
        ''' find all three slots together.
        ''' </summary>
        Private GetBuscarCtaMerchantOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateUpdateRespuestaMerchantOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetBancosMerchantSelectAllOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The Ecommerce operations from here through ConfirmarFacturacionEcommerce put Ecommerce
        ''' at the end of each name. GetClienteApiEcommerce and GetFacturasApiEcommerce also carry
        ''' Api before it, and GetFacturasApiEcommerce shares its GetFacturasApi prefix with a later
        ''' operation, so complete the name before choosing a callback.
        ''' </summary>
        Private GetClienteApiEcommerceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFacturasApiEcommerceOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetPagosEsperaEcommerce writes Espera without the En that waiting-invoice names such as
        ''' DeleteFacturasEnEspera carry, so a search for EnEspera will not find it.
        ''' </summary>
        Private GetPagosEsperaEcommerceOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetViajesEcommerce, MarcarViajeEntregadoEcommerce and UpdateViajeEcommerce mix the
        ''' plural Viajes with the singular Viaje. A search for Viaje catches all three, while a
        ''' search for Viajes catches only this one.
        ''' </summary>
        Private GetViajesEcommerceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MarcarViajeEntregadoEcommerceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateViajeEcommerceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConfirmarFacturacionEcommerceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFacturasApiODOOOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' DeleteFacturasEnEsperaOddo is spelled differently from GetFacturasApiODOO and
        ''' EnviarFacturaApiODOO. Keep each spelling exactly as it stands, and search for both forms
        ''' when tracing these calls.
        ''' </summary>
        Private DeleteFacturasEnEsperaOddoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EnviarFacturaApiODOOOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetMenuSubcategorias and GetMenuCategorias differ only by Sub inside the name, and a
        ''' case-insensitive search for Categorias matches both slots.
        ''' </summary>
        Private GetMenuSubcategoriasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMenuCategoriasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMenuItemTodosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetNextMesaNumber follows the GetNext and Number pattern also seen in
        ''' GetNextAperturaCajaNumberNew and GetNextNumberFDC, but each of these is a separate
        ''' operation with its own slot and event.
        ''' </summary>
        Private GetNextMesaNumberOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateMesaDisponibleOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' UpdateMesaDisponibleGeneral extends the UpdateMesaDisponible name above. A prefix search
        ''' for the shorter name also lands here, so confirm the whole name before editing either
        ''' slot.
        ''' </summary>
        Private UpdateMesaDisponibleGeneralOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SepararMesasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateAuditoriaMesasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateAuditoriaPedidoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' UpdateEstadoMesa and CreateUpdateMesa use the singular Mesa, while GetMesasAll and
        ''' GetMesasAreasActivas use the plural. Search for the Mesa stem to see the whole set.
        ''' </summary>
        Private UpdateEstadoMesaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Unlike the Update and Create names around it, SetPrecioDelivery starts with Set, so a
        ''' search for Update or Create will not reach it.
        ''' </summary>
        Private SetPrecioDeliveryOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' CreateUpdateMesa and CreateUpdateFacturaMesa further down both share the CreateUpdate
        ''' prefix and end in Mesa, yet they are separate operations with separate slots and events.
        ''' </summary>
        Private CreateUpdateMesaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' DeleteFacturasEnEsperaComentarios and DeleteFacturasEnEsperaMesa both extend
        ''' DeleteFacturasEnEspera, which is declared further down near the other waiting-invoice
        ''' operations, so this family is split across the list.
        ''' </summary>
        Private DeleteFacturasEnEsperaComentariosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' DeleteReceta pairs by name with GetRecetaHdrLine below. That name writes Hdr in mixed
        ''' case, whereas the materials-list names use HDR, which only a case-sensitive text search
        ''' would treat differently.
        ''' </summary>
        Private DeleteRecetaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteFacturasEnEsperaMesaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateFacturaEnUsoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' ModificarMesaFactura reverses the word order used in GetFacturaByMesa and
        ''' CreateUpdateFacturaMesa, so a search for FacturaMesa or FacturaByMesa misses it.
        ''' </summary>
        Private ModificarMesaFacturaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' A search for Articulo does not find GetArtSugerido, even though many neighbouring
        ''' operations carry that word.
        ''' </summary>
        Private GetArtSugeridoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The three GetListaMateriales names give their suffixes different case and separators:
        ''' HDRLINEByID, HDR_ALL and HLine_CodLista. Each spelling must stay as it is, because the
        ''' event and handler type repeat it exactly.
        ''' </summary>
        Private GetListaMaterialesHDRLINEByIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListaMaterialesHDR_ALLOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListaMaterialesHLine_CodListaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetOrdenesAllOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' UpdateFacturaLineEstadoOrden and UpdateFacturaLineOrdenHora share the UpdateFacturaLine
        ''' prefix and both mention Orden, at different positions. They are separate operations.
        ''' </summary>
        Private UpdateFacturaLineEstadoOrdenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateFacturaLineOrdenHoraOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' UpdateCantidadesComanda uses the singular Comanda, while GetParametrizacionComandas uses
        ''' the plural, so a search for Comandas finds only the second.
        ''' </summary>
        Private UpdateCantidadesComandaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetDevolucionesSelectAll and GetDevolucionesByFactura share the GetDevoluciones prefix.
        ''' UpdateLlaveDevoluciones and InsertarDevolucionArticuloLinea place the word elsewhere,
        ''' the last one in the singular, so search for the Devolucion stem.
        ''' </summary>
        Private GetDevolucionesSelectAllOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetParametrizacionComandasOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetMesasAreasActivas and GetMesasAll share the GetMesas prefix and are separate
        ''' operations. Names such as UpdateEstadoMesa use the singular instead.
        ''' </summary>
        Private GetMesasAreasActivasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMesasAllOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetFacturaByMesa and GetDatosFacturaByMesa differ only by the Datos before Factura, and
        ''' a search for FacturaByMesa matches both slots.
        ''' </summary>
        Private GetFacturaByMesaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetRecetaHdrLineOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDatosFacturaByMesaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetZonaDeliveriesSelectAll and GetDeliveriesByFactura use the English plural Deliveries,
        ''' while SetPrecioDelivery and GetValidacionServiciosDelivery use the singular.
        ''' </summary>
        Private GetZonaDeliveriesSelectAllOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDeliveriesByFacturaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetComentarios, GetComentariosFactura and CreateFacturaComentarios share Comentarios.
        ''' The create operation puts Factura first, so a search for ComentariosFactura misses it.
        ''' </summary>
        Private GetComentariosFacturaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDevolucionesByFacturaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetComentariosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' CreateUpdateFacturaMesa sits with the table operations, far from
        ''' CreateUpdateFacturaTrans and CreateUpdateFacturaenEsperaTrans further down, though all
        ''' three begin with CreateUpdateFactura.
        ''' </summary>
        Private CreateUpdateFacturaMesaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateFacturaComentariosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateLlaveDevolucionesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetFacturasenEsperaNuevoMesas writes en in lower case, as do GetFacturasenEsperaNuevo
        ''' and GetFacturasenEsperaAutoServicioCliente later, whereas DeleteFacturasEnEspera and its
        ''' relatives capitalise En. Visual Basic treats both as the same identifier text, so no new
        ''' member may differ from these names only in that letter.
        ''' </summary>
        Private GetFacturasenEsperaNuevoMesasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InsertarDevolucionArticuloLineaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The seven GetAllMenuItems operations that begin here differ only in their last word:
        ''' Tipos, Componentes, Subcomponentes, Tamannos, Extras, Quitar and Bebidas.
        ''' </summary>
        Private GetAllMenuItemsTiposOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAllMenuItemsComponentesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' A search for Componentes also matches GetAllMenuItemsSubcomponentes, so use the whole
        ''' name when picking between these two slots.
        ''' </summary>
        Private GetAllMenuItemsSubcomponentesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetAllMenuItemsTamannos is written with a double n, and its event and handler type
        ''' repeat that spelling.
        ''' </summary>
        Private GetAllMenuItemsTamannosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAllMenuItemsExtrasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAllMenuItemsQuitarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAllMenuItemsBebidasOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetCampaniasDonacionesActivasSelectAll uses the plural forms Campanias and Donaciones,
        ''' while GetCampaniaDonacionSelectByCodigo uses singular forms of both, so search for the
        ''' shared Campania and Donacion stems.
        ''' </summary>
        Private GetCampaniasDonacionesActivasSelectAllOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCampaniaDonacionSelectByCodigoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' UpdateSerialDisponible and CheckSerial_Disponible spell the same two words without and
        ''' with an underscore. UpdateIMEIDisponible and CheckIMEI_Disponible further down follow
        ''' the same split.
        ''' </summary>
        Private UpdateSerialDisponibleOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckSerial_DisponibleOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' VerificaSerialDisponibleByCodArticulo is a prefix of
        ''' VerificaSerialDisponibleByCodArticuloAlmacen on the next slot, so a search for the
        ''' shorter name returns both.
        ''' </summary>
        Private VerificaSerialDisponibleByCodArticuloOperationCompleted As System.Threading.SendOrPostCallback
        
        Private VerificaSerialDisponibleByCodArticuloAlmacenOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The three VerificaSerialDisponible fields differ only in their endings: ByCodArticulo,
        ''' ByCodArticuloAlmacen and ExcluyendoNumPedido. Match the full name when wiring a callback
        ''' to its event.
        ''' </summary>
        Private VerificaSerialDisponibleExcluyendoNumPedidoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' CheckSerial and CheckSerial_Disponible are separate operations with separate callbacks
        ''' and events. Do not merge them by trimming the suffix.
        ''' </summary>
        Private CheckSerialOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' IsSerialExists and IsImeiExists further down form a pair by name. The second writes Imei
        ''' in mixed case, while UpdateIMEIDisponible and CheckIMEI_Disponible use upper-case IMEI.
        ''' </summary>
        Private IsSerialExistsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Buscar_SerialIMEI_ArticuloOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' BuscarSerialeImeiByCodArticulo, BuscarSerialeImeiByFacturaNC and
        ''' BuscarSerialeImeiByFacturaNCAgrupado write Seriale with a trailing e and Imei in mixed
        ''' case, and have no underscores, unlike Buscar_SerialIMEI_Articulo just above.
        ''' </summary>
        Private BuscarSerialeImeiByCodArticuloOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BuscarSerialeImeiByFacturaNCOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' BuscarSerialeImeiByFacturaNCAgrupado extends BuscarSerialeImeiByFacturaNC by one word,
        ''' so a prefix search for the shorter name finds both slots.
        ''' </summary>
        Private BuscarSerialeImeiByFacturaNCAgrupadoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetArticuloConsultaBySerialOrIMEI uses the English Or. GetArticuloTodosBusquedaBySerial
        ''' on the next slot belongs by name to the GetArticuloTodosBusqueda family, whose Almacen
        ''' and ByFiltro members come further down.
        ''' </summary>
        Private GetArticuloConsultaBySerialOrIMEIOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetArticuloTodosBusquedaBySerialOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateIMEIDisponibleOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' CheckIMEI_Disponible keeps the underscore before Disponible, matching
        ''' CheckSerial_Disponible, and its event repeats it.
        ''' </summary>
        Private CheckIMEI_DisponibleOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IsImeiExistsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Visual Basic identifiers ignore letter case, so CheckImei and CheckIMEI would be the
        ''' same name. Any new member must differ from every existing one by more than case, or the
        ''' class will not compile.
        ''' </summary>
        Private CheckImeiOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Buscar_IMEISerial_Articulo and Buscar_SerialIMEI_Articulo differ only in the order of
        ''' the two words, and each has its own callback and event. Check which one a caller means
        ''' before wiring it.
        ''' </summary>
        Private Buscar_IMEISerial_ArticuloOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetLoteByCodigo and GetLoteByNumfactura use the singular Lote, while
        ''' GetLotesByCodArticulo, GetLotesByCodArticuloNC and GetLotesDisponiblesByMetodoGestionInv
        ''' use Lotes. A search for GetLotes misses the two singular ones.
        ''' </summary>
        Private GetLoteByCodigoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLotesByCodArticuloOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLoteByNumfacturaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetLotesByCodArticuloNC adds NC to GetLotesByCodArticulo. The same NC ending also marks
        ''' GetUbicacionesByCodArticuloNC, GetArticulosNC and several others, so a search for the
        ''' stem returns both the plain and the NC slot.
        ''' </summary>
        Private GetLotesByCodArticuloNCOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLotesDisponiblesByMetodoGestionInvOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAlmacenByCodigoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetUbicacionesArticuloByAlmacen and GetUbicacionesByCodArticuloNC both start with
        ''' GetUbicaciones but write the article as Articulo in one and CodArticulo in the other.
        ''' </summary>
        Private GetUbicacionesArticuloByAlmacenOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetExistenciaUbicacionArticuloByCodigo sits with the location operations, apart from the
        ''' other GetExistencia names such as GetExistenciaDisponibleByCodigo and GetExistenciaPOS
        ''' further down.
        ''' </summary>
        Private GetExistenciaUbicacionArticuloByCodigoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUbicacionesByCodArticuloNCOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetParametrizacionSelectAll is a prefix of GetParametrizacionSelectAllAutopago and
        ''' GetParametrizacionSelectAllAutoServicio, so match the full name when wiring any of the
        ''' three.
        ''' </summary>
        Private GetParametrizacionSelectAllOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetParametrizacionSelectAllAutopagoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetParametrizacionSelectAllAutoServicioOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Get_PorcDescuentoParametizacion is spelled as shown, and its event and handler type use
        ''' the same spelling. A search for "Parametrizacion" will not find it.
        ''' </summary>
        Private Get_PorcDescuentoParametizacionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Get_ParametrizacionImpresoraFiscal and Get_ParametrizacionTickera put an underscore
        ''' after Get, unlike GetParametrizacionSelectAll above, so a search for GetParametrizacion
        ''' misses them.
        ''' </summary>
        Private Get_ParametrizacionImpresoraFiscalOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Get_ParametrizacionTickeraOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSerialSolicitadoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMonedasTiendaAllOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetMonedasTiendaAll has no underscore, while Get_UltimaTasaCambioByFecha has one after
        ''' Get. Only a few operations here use the Get_ form, so check for it before assuming the
        ''' plain one.
        ''' </summary>
        Private Get_UltimaTasaCambioByFechaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetParametrizacionBalanzasSelectByCodigo uses the plural Balanzas and GetTicketBalanza
        ''' the singular, so search for the Balanza stem to see both.
        ''' </summary>
        Private GetParametrizacionBalanzasSelectByCodigoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTicketBalanzaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetConfiguracionVisorPresiosSelectAll keeps this exact spelling in its event and handler
        ''' type too. Renaming only one of them breaks the pairing.
        ''' </summary>
        Private GetConfiguracionVisorPresiosSelectAllOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetPaises writes Paises, while GetEstadosByCodPias on the next slot writes Pias, so a
        ''' search for one spelling does not find the other.
        ''' </summary>
        Private GetPaisesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetEstadosByCodPias, GetCondadosByCodEstado and GetDistritosByCodCondado form three
        ''' separate operations. Keep their spellings exactly as they are here.
        ''' </summary>
        Private GetEstadosByCodPiasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCondadosByCodEstadoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDistritosByCodCondadoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CargarEmpresaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetRetencionesAll uses the plural Retenciones, while GetRetencionAllByCodigo,
        ''' GetRetencionAllByTipoRet and GetRetencionAllByCodCliente use the singular Retencion
        ''' before All. A search for GetRetencionAll does not match GetRetencionesAll.
        ''' </summary>
        Private GetRetencionesAllOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The IVA, ISLR and Municipal retention operations come in matching pairs: a
        ''' GetDocumentosPorComprobanteRet name and a CreateComprobanteRetencion name. The Get side
        ''' writes Ret where the Create side writes Retencion, so search for both forms.
        ''' </summary>
        Private GetDocumentosPorComprobanteRetIVAOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateComprobanteRetencionIVAOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDocumentosPorComprobanteRetISLROperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateComprobanteRetencionISLROperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDocumentosPorComprobanteRetMunicipalOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateComprobanteRetencionMunicipalOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTipoContribuyentesAllOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetRetencionAllByCodigoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetRetencionAllByTipoRetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetRetencionAllByCodClienteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetCajaSelectCorrelativos, GetCaja_Almacen, GetCaja_SerieId_selectAll, GetCajaSelect and
        ''' GetCaja_AlmacenPredeterminado mix names with and without an underscore after Caja, and
        ''' GetCaja_SerieId_selectAll writes select in lower case. GetCajaSelect is also a prefix of
        ''' GetCajaSelectCorrelativos.
        ''' </summary>
        Private GetCajaSelectCorrelativosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCaja_AlmacenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCaja_SerieId_selectAllOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCajaSelectOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetCaja_AlmacenPredeterminado extends GetCaja_Almacen, so a prefix search for the
        ''' shorter name lands on both slots.
        ''' </summary>
        Private GetCaja_AlmacenPredeterminadoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetConfiguracionSitefByCajaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetConfiguracionInstaPagoByCajaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The Get and Update operations for this sequence are named differently:
        ''' InternacionalSitef in one and IntSitef in the other, both with "Nun" and "Traferencia".
        ''' Search for both forms when following one sequence through the code.
        ''' </summary>
        Private GetNextNunSeqTraferenciaInternacionalSitefByCajaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateNunSeqTraferenciaIntSitefByCajaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetCorreoNotificacion and GetNumerosNotificacionSMS both carry Notificacion after their
        ''' first noun, so a search for Notificacion returns both.
        ''' </summary>
        Private GetCorreoNotificacionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetNumerosNotificacionSMSOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Login is a substring of DataUserLogin and of another login operation further down, so
        ''' use a whole-word search to find this slot alone.
        ''' </summary>
        Private LoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DataUserLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' HasAccessFRONT ends in upper-case FRONT, the same letters that begin the class name
        ''' FRONTWS, so a search for FRONT returns both.
        ''' </summary>
        Private HasAccessFRONTOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetVendedorSapB1AllOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSapVendedoresByIdOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetVendedorActivosAll and GetVendedorPorUsuario share the GetVendedor prefix but are
        ''' separate operations. The name just above puts the plural Vendedores after another word,
        ''' so a search for GetVendedor misses it.
        ''' </summary>
        Private GetVendedorActivosAllOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetVendedorPorUsuarioOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetRepartidoresActivosAll, GetCanalDeVentaActivosAll and GetMedioDeEnvioActivosAll use
        ''' the same ActivosAll ending as GetVendedorActivosAll, so a search for ActivosAll returns
        ''' all four.
        ''' </summary>
        Private GetRepartidoresActivosAllOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCanalDeVentaActivosAllOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMedioDeEnvioActivosAllOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetImagenArticulo and GetImagen share a prefix with GetImagenXML at the top of the list,
        ''' so a search for GetImagen returns all three slots.
        ''' </summary>
        Private GetImagenArticuloOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetImagenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProcesarConsultaMasterSqlOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetInfoAppPOS, GetInfoPlantillaWhsApp and GetFechaServidor sit together here. The order
        ''' in which fields are declared does not change how the class behaves, so slots can be
        ''' regrouped without effect.
        ''' </summary>
        Private GetInfoAppPOSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetInfoPlantillaWhsAppOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFechaServidorOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetValidarFacturasSinDespacharOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' UpdateCorrelativoCorteX ends in X, the same letter used by several closing names further
        ''' down, such as GetCierre_X_Reporte. A search for the letter alone is too broad, so search
        ''' for each full name.
        ''' </summary>
        Private UpdateCorrelativoCorteXOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateArqueoCajaRequeridoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The Z closing names spell their key part in three ways: CierreDeCajaZ in
        ''' CreateCierreDeCajaZ_Trans, Cierre_Z in GetCierre_Z_MovimientosCaja, and CIERRE_Z in the
        ''' two all-capitals names after it. Search for each form when tracing them.
        ''' </summary>
        Private GetCierre_Z_MovimientosCajaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This name and the next keep their all-capitals form in their events and handler types.
        ''' Visual Basic would treat a lower-case rewrite as the same identifier, but a
        ''' case-sensitive text search would not find it.
        ''' </summary>
        Private NORVALOR_CIERRE_Z_ArqueosXOperationCompleted As System.Threading.SendOrPostCallback
        
        Private NORVALOR_CIERRE_Z_VerificaCantCierresXOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' CreateCierreDeCajaZ_Trans ends in _Trans with an underscore, while CreateNotaDebitoTrans
        ''' and the CreateUpdate Trans operations have none, so check for the underscore when
        ''' matching names.
        ''' </summary>
        Private CreateCierreDeCajaZ_TransOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetCierreCajaSelect and UpdateCierreCajaRequerido write CierreCaja without De, unlike
        ''' CreateCierreDeCajaZ_Trans, so a search for CierreDeCaja misses them.
        ''' </summary>
        Private GetCierreCajaSelectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTotalFacturadoPorCajaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetTotalFacturadoPorCaja and GetTotalVentaPorZ share GetTotal and Por, and only the
        ''' words between and after those tell them apart.
        ''' </summary>
        Private GetTotalVentaPorZOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' UpdateCierreCajaRequerido mirrors UpdateArqueoCajaRequerido above. Both end in
        ''' Requerido, and each has its own slot and event.
        ''' </summary>
        Private UpdateCierreCajaRequeridoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetDespachoReimpresion opens a run of print and reprint operations whose Factura and NC
        ''' forms come in parallel: GetTablasFacturasByCodigoImpresionDespacho with
        ''' GetTablasNCByCodigoImpresionDespacho, UpdateFacturaImpreso with UpdateNCImpreso, and the
        ''' line pairs below. Keep both sides of each pair in mind when renaming.
        ''' </summary>
        Private GetDespachoReimpresionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFacturaLineSeleccionReimpresionOrdenDespachoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTablasFacturasByCodigoImpresionDespachoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateFacturaImpresoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' UpdateReimprimirDespacho uses the verb Reimprimir where its neighbours use Reimpresion
        ''' or Impreso, so each form needs its own search.
        ''' </summary>
        Private UpdateReimprimirDespachoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTablasNCByCodigoImpresionDespachoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateNCImpresoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' VerificarTodasLineasImpresasFacturaLINE and VerificarTodasLineasImpresasNCLINE end in
        ''' upper-case LINE, while UpdateFacturaLineImpresoDespacho and UpdateNCLineImpresoDespacho
        ''' write Line in mixed case. The Verificar names also use Impresas where the Update names
        ''' use Impreso.
        ''' </summary>
        Private VerificarTodasLineasImpresasFacturaLINEOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateFacturaLineImpresoDespachoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private VerificarTodasLineasImpresasNCLINEOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateNCLineImpresoDespachoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetRutaImpresionDespachoByUbicacion is the only name in this print run that ends in
        ''' ByUbicacion, so search for that ending to find it from the location side.
        ''' </summary>
        Private GetRutaImpresionDespachoByUbicacionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetArticuloServicioOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetArticuloConsultaPrecio is a prefix of GetArticuloConsultaPrecioByListaPrecio and of
        ''' GetArticuloConsultaPrecioByListaPrecioVarios. The latter sits further down after
        ''' GetValidacionServiciosDelivery rather than next to its relatives.
        ''' </summary>
        Private GetArticuloConsultaPrecioOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetArticuloConsultaPrecioByListaPrecioOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetArticuloTodosBusquedaAlmacenOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetArticulosPaginadosBusqueda and GetClientesPaginadosFront further down both carry
        ''' Paginados, so a search for that word returns both.
        ''' </summary>
        Private GetArticulosPaginadosBusquedaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetArticuloTodosBusquedaByFiltroOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetArticulosBusquedaByFiltroOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetConceptosNotaCreditoDebitoFinancierasOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetConceptosNotaCreditoDebitoFinancierasByCodigo extends
        ''' GetConceptosNotaCreditoDebitoFinancieras by ByCodigo, so a prefix search for the shorter
        ''' name finds both slots.
        ''' </summary>
        Private GetConceptosNotaCreditoDebitoFinancierasByCodigoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetArticulosVentaControladaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetValidacionServiciosDeliveryOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetArticuloConsultaPrecioByListaPrecioVariosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' UpdateExistencia is a prefix of UpdateExistenciaLote on the next slot, so confirm the
        ''' full name when wiring either.
        ''' </summary>
        Private UpdateExistenciaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateExistenciaLoteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetExistenciaDisponibleByCodigo, GetExistenciaDisponiblePOS and GetExistenciaPOS share
        ''' GetExistencia. The last two both end in POS and differ only by Disponible.
        ''' </summary>
        Private GetExistenciaDisponibleByCodigoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetExistenciaDisponiblePOSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetExistenciaPOSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUnidadesDisponiblesPorSucursalOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetGrupoArticuloSAPB1AllOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetSubgrupo_SelectAll has an underscore before SelectAll, while GetDepartamentoSelectAll
        ''' and most other SelectAll names here do not, so a search for SubgrupoSelectAll misses it.
        ''' </summary>
        Private GetSubgrupo_SelectAllOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetMarcaAll, GetCategoriasAll, GetComposicionAll and GetColoresAll end in All without
        ''' Select, unlike GetDepartamentoSelectAll among them. Both endings appear in this group.
        ''' </summary>
        Private GetMarcaAllOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDepartamentoSelectAllOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCategoriasAllOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetComposicionAllOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetColoresAllOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetListasDePrecioVenta writes ListasDePrecio with De, whereas
        ''' GetArticuloConsultaPrecioByListaPrecio above writes ListaPrecio without it, so a search
        ''' for one form misses the other.
        ''' </summary>
        Private GetListasDePrecioVentaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Two spellings cover the same words in this run: UnidadesMedida in
        ''' GetUnidadesMedidaByGrupoUM and GetUnidadesMedidaByCodArticulo, and UndMedida in the
        ''' three names after them. A search for one spelling misses the other.
        ''' </summary>
        Private GetUnidadesMedidaByGrupoUMOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUnidadesMedidaByCodArticuloOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetUndMedidaByCodigo is a prefix of the next slot's name, and
        ''' GetUndMedidaDeVentaDefaultByCodigo puts DeVentaDefault between the same two parts, so a
        ''' prefix search returns two of the three.
        ''' </summary>
        Private GetUndMedidaByCodigoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUndMedidaByCodigoProfitOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUndMedidaDeVentaDefaultByCodigoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetCantidadCombosyPromocionesActivas and GetListaCombosyPromocionesActivas write y in
        ''' lower case between Combos and Promociones, and differ only in the noun after Get.
        ''' </summary>
        Private GetCantidadCombosyPromocionesActivasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListaCombosyPromocionesActivasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarLineaCodigoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetComboGrupoReemplazo uses the singular Combo, unlike the Combosy names above, so a
        ''' search for Combosy misses it.
        ''' </summary>
        Private GetComboGrupoReemplazoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetParametrizacionPromociones belongs by name with the other GetParametrizacion
        ''' operations such as GetParametrizacionComandas and GetParametrizacionFidelizacion. Each
        ''' is a separate operation with its own slot.
        ''' </summary>
        Private GetParametrizacionPromocionesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetPromocionHdrSelectTodas and GetPromocionHdrSelect share GetPromocionHdrSelect, so a
        ''' prefix search returns both. GetPromocionLineDetalleByCodigo between them has Line where
        ''' these have Hdr.
        ''' </summary>
        Private GetPromocionHdrSelectTodasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPromocionLineDetalleByCodigoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPromocionHdrSelectOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetGrupoPromocionSelectAllByCodigo combines SelectAll and ByCodigo in one name, so a
        ''' search for either ending returns it.
        ''' </summary>
        Private GetGrupoPromocionSelectAllByCodigoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListaArticuloContenidoPorPromocionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetVerificacionArticuloEnPromocion uses the singular Promocion and
        ''' GetPromocionesActivasByArticulo the plural. GetPromocionPorFormaDePagoActivas puts
        ''' Activas at the very end.
        ''' </summary>
        Private GetVerificacionArticuloEnPromocionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPromocionesActivasByArticuloOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPromocionPorFormaDePagoActivasOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetGitfCardSelect differs in spelling from GetCobroByGiftCard, UpdateSaldoGiftCard and
        ''' GetCaja_FormaPagoGiftCard. A search for "GiftCard" alone misses it.
        ''' </summary>
        Private GetGitfCardSelectOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetCobroByGiftCard, UpdateSaldoGiftCard and GetCaja_FormaPagoGiftCard have parallel
        ''' Wallet forms further down: GetCobroByWallet, UpdateSaldoWallet and
        ''' GetCaja_FormaPagoWallet. GetWalletSelect matches the select name above, which is spelled
        ''' differently.
        ''' </summary>
        Private GetCobroByGiftCardOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateSaldoGiftCardOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetCaja_FormaPagoGiftCard starts with GetCaja_, so it also shows up in searches for
        ''' names such as GetCaja_Almacen, even though it is declared here.
        ''' </summary>
        Private GetCaja_FormaPagoGiftCardOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetSorteosActivosSelectAll uses the plural Sorteos and GetSorteoSelectByCodigo the
        ''' singular. GetNroTicketSorteoNextSorteoNumber and CreateTicketSorteoCodSorteo each repeat
        ''' Sorteo twice; keep each spelling as written.
        ''' </summary>
        Private GetSorteosActivosSelectAllOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSorteoSelectByCodigoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetNroTicketSorteoNextSorteoNumber mixes Nro with the English Next and Number, unlike
        ''' GetNextNroControl further down, which puts Next first.
        ''' </summary>
        Private GetNroTicketSorteoNextSorteoNumberOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateTicketSorteoCodSorteoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetParametrizacionFidelizacionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetFidelizacionSelectByCodigo and GetFidelizacionesActivasSelectAll use singular and
        ''' plural forms, as the Sorteo pair above does.
        ''' </summary>
        Private GetFidelizacionSelectByCodigoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFidelizacionesActivasSelectAllOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetNextNumTicketCashBackCorrelativo combines the Next and Correlativo naming styles.
        ''' Other operations use one or the other, such as GetNextNumCobro or GetEgresoCorrelativo.
        ''' </summary>
        Private GetNextNumTicketCashBackCorrelativoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetTicketCashBackFidelizacion and CreateTicketCashBackFidelizacion differ only in their
        ''' verb, so a search for TicketCashBackFidelizacion returns both.
        ''' </summary>
        Private GetTicketCashBackFidelizacionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateTicketCashBackFidelizacionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetWalletSelectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCobroByWalletOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateSaldoWalletOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCaja_FormaPagoWalletOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetWalletsByCodCliente uses the plural Wallets, while the four Wallet names above it use
        ''' the singular.
        ''' </summary>
        Private GetWalletsByCodClienteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' UpdateCorrelativoCajaDevolucionNotaEntrega shares the UpdateCorrelativoCaja prefix with
        ''' the Factura, NotaCredito, NotaDebito, NotaEntrega and NroControl forms further down, but
        ''' is declared apart from them, beside UpdateFacturaCreditoMontoPendiente.
        ''' </summary>
        Private UpdateCorrelativoCajaDevolucionNotaEntregaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' UpdateFacturaCreditoMontoPendiente is a prefix of
        ''' UpdateFacturaCreditoMontoPendienteNotaDebito further down, and
        ''' UpdateFacturaCreditoAnulada shares its first three words.
        ''' </summary>
        Private UpdateFacturaCreditoMontoPendienteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateFacturaCreditoAnuladaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetFacturaLineExistenciaNC adds NC to GetFacturaLineExistencia, which is declared much
        ''' later among the invoice operations.
        ''' </summary>
        Private GetFacturaLineExistenciaNCOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetArticulosNC ends in NC, while the matching GetArticulosNotaDebito spells NotaDebito
        ''' in full. The same split runs through this group, so search for both forms.
        ''' </summary>
        Private GetArticulosNCOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Numfactura is written with a lower-case f here, as in GetLoteByNumfactura and
        ''' GetCotizacionLineYHdrNumfactura.
        ''' </summary>
        Private GetCantidadSerialesDespachadosByNumfacturaNCOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetMotivosNotaCreditoActivo and GetMotivosNotaDebitoActivo end in the singular Activo,
        ''' while GetMotivosCambioPrecioActivos and GetMotivosDescuentosActivos at the top of the
        ''' list end in Activos.
        ''' </summary>
        Private GetMotivosNotaCreditoActivoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMotivosNotaDebitoActivoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetArticulosNotaDebitoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetTablasNotaDebitoByCodigo and GetTablasFacturasByCodigoNotaDebito put NotaDebito on
        ''' opposite sides of ByCodigo, and they are different operations.
        ''' </summary>
        Private GetTablasNotaDebitoByCodigoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' CreateNotaDebitoTrans uses Create alone, while the credit-note and delivery-note
        ''' transactions use CreateUpdate before their names, so a search for CreateUpdate misses
        ''' this one.
        ''' </summary>
        Private CreateNotaDebitoTransOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFacturasNotaDebitoByFacturaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTablasFacturasByCodigoNotaDebitoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetNextNroControlNotaDebito and UpdateCorrelativoCajaNroControlNotaDebito extend
        ''' GetNextNroControl and UpdateCorrelativoCajaNroControl, which are declared further down.
        ''' Prefix searches on the shorter names return both.
        ''' </summary>
        Private GetNextNroControlNotaDebitoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateCorrelativoCajaNroControlNotaDebitoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateCorrelativoCajaNotaDebitoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateFacturaCreditoMontoPendienteNotaDebitoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The names here write NotaDeEntrega with De, while UpdateCorrelativoCajaNotaEntrega and
        ''' UpdateCorrelativoCajaDevolucionNotaEntrega write NotaEntrega without it, so a search for
        ''' one form misses the other.
        ''' </summary>
        Private GetTablasNotaDeEntregaByCodigoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateUpdateNotaDeEntregaTransOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateCorrelativoCajaNotaEntregaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetNotaDeEntregaPorFacturar is a prefix of GetNotaDeEntregaPorFacturarDetalle and of the
        ''' three PeriodosAnteriores names, so a prefix search returns five slots.
        ''' </summary>
        Private GetNotaDeEntregaPorFacturarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetNotaDeEntregaPorFacturarDetalleOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetTablasNotaDeEntregaPorFacturar starts with GetTablas rather than GetNotaDeEntrega, so
        ''' the prefix search on the neighbouring names misses it.
        ''' </summary>
        Private GetTablasNotaDeEntregaPorFacturarOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetNotaDeEntregaPorFacturarPeriodosAnteriores is itself a prefix of the Recordatorio and
        ''' Reporte variants on the next two slots.
        ''' </summary>
        Private GetNotaDeEntregaPorFacturarPeriodosAnterioresOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetNotaDeEntregaPorFacturarPeriodosAnterioresRecordatorioOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetNotaDeEntregaPorFacturarPeriodosAnterioresReporteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' UpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnteriores puts Update and Enviado before
        ''' the same stem, so a search for the stem alone also finds it.
        ''' </summary>
        Private UpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnterioresOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetNextCorrelativoReciboAnticipoCliente combines GetNext and Correlativo, like
        ''' GetNextCorrelativoCotizacion and GetNextCorrelativoReciboCobro further down.
        ''' </summary>
        Private GetNextCorrelativoReciboAnticipoClienteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAnticipoClienteReciboOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetAnticipoClienteRecibo_ALL adds _ALL, upper case with an underscore, to
        ''' GetAnticipoClienteRecibo. Most other list operations here end in All or SelectAll
        ''' without an underscore.
        ''' </summary>
        Private GetAnticipoClienteRecibo_ALLOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateAnticipoClienteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSaldoAFavorClienteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetSaldoAFavorCliente_EstadoCuenta extends GetSaldoAFavorCliente with an underscore
        ''' suffix, so a prefix search finds both slots.
        ''' </summary>
        Private GetSaldoAFavorCliente_EstadoCuentaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetCotizacionesHDR writes HDR in upper case and Cotizaciones in the plural, while
        ''' GetCotizacionLineYHdrNumfactura below writes Hdr in mixed case.
        ''' </summary>
        Private GetCotizacionesHDROperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCotizacionEnEsperaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetCotizacionLINEEnEsperaNew and GetTablasCotizacionByCodigoEsperaNew both end in New,
        ''' like GetFacturaLineEnEsperaNew further down, which writes Line in mixed case where this
        ''' name writes LINE.
        ''' </summary>
        Private GetCotizacionLINEEnEsperaNewOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTablasCotizacionByCodigoEsperaNewOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' UpdateCotizacionEnEspera, UpdateCotizacionProcesada and UpdateCotizacionEnviadaCorreo
        ''' share the UpdateCotizacion prefix and differ only in the words that follow.
        ''' </summary>
        Private UpdateCotizacionEnEsperaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateCotizacionProcesadaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetNextCorrelativoCotizacionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCotizacionLineYHdrNumfacturaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateUpdateCotizacionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateCotizacionEnviadaCorreoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFondoDeCajaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetNextNumberFDC does not contain FondoDeCaja, so a search for that word will not find
        ''' this slot, even though it sits among the FondoDeCaja names.
        ''' </summary>
        Private GetNextNumberFDCOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateUpdateFondoDeCajaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetTotalFondoCajaByCodApertura writes FondoCaja without De, unlike GetFondoDeCaja and
        ''' CreateUpdateFondoDeCaja.
        ''' </summary>
        Private GetTotalFondoCajaByCodAperturaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTipoEgresoAllOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetEgresoCorrelativo puts Correlativo last, whereas names such as
        ''' GetNextCorrelativoCotizacion put it right after GetNext.
        ''' </summary>
        Private GetEgresoCorrelativoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' CreateUpdateArqueoCaja_Egresos and GetArqueoCaja_EgresosSinAnular use the ArqueoCaja_
        ''' form with an underscore, while UpdateArqueoCajaEgresoAnulado has no underscore and uses
        ''' the singular Egreso.
        ''' </summary>
        Private CreateUpdateArqueoCaja_EgresosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetArqueoCaja_EgresosSinAnularOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateArqueoCajaEgresoAnuladoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetEfectivoDisponibleEgresosCajaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' CreateUpdatePaseBoveda, GetPaseBoveda and GetPaseBovedaCorrelativo use the singular
        ''' Pase, GetPasesBovedaSelectAll the plural, and GetArqueoCaja_PaseBoveda further down the
        ''' singular again.
        ''' </summary>
        Private CreateUpdatePaseBovedaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetPaseBoveda is a prefix of GetPaseBovedaCorrelativo on the next slot, so match the
        ''' full name when wiring either.
        ''' </summary>
        Private GetPaseBovedaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPaseBovedaCorrelativoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPasesBovedaSelectAllOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCajaOperativaAllOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetNextAperturaCajaNumberNew and VerificaNextAperturaCajaNumberDisponible share
        ''' NextAperturaCajaNumber in the middle, so a search for that phrase returns both.
        ''' </summary>
        Private GetNextAperturaCajaNumberNewOperationCompleted As System.Threading.SendOrPostCallback
        
        Private VerificaNextAperturaCajaNumberDisponibleOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' CreateUpdateAperturaCaja is a prefix of CreateUpdateAperturaCajaUser on the next slot.
        ''' </summary>
        Private CreateUpdateAperturaCajaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateUpdateAperturaCajaUserOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' AperturaCaja_VerifyUserAllocate starts with a noun rather than a verb, and
        ''' GetApertura_VerifyCajaAbierta does not carry Caja after Apertura. Both use the English
        ''' Verify.
        ''' </summary>
        Private AperturaCaja_VerifyUserAllocateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetApertura_VerifyCajaAbiertaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetArqueoCaja_VerifyCajaArqueoAbierto is a prefix of this longer _Datos name, and the
        ''' shorter one is declared second, on the next slot.
        ''' </summary>
        Private GetArqueoCaja_VerifyCajaArqueoAbierto_DatosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetArqueoCaja_VerifyCajaArqueoAbiertoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' From here through GetArqueoCaja_MontosporVendedor, most names use the GetArqueoCaja_
        ''' prefix with an underscore, and several have NC variants, such as
        ''' GetArqueoCaja_MovimientosNC right after this one.
        ''' </summary>
        Private GetArqueoCaja_MovimientosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetArqueoCaja_MovimientosNCOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetArqueoCaja_VueltosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetArqueoCaja_Vueltos on the slot above is a prefix of
        ''' GetArqueoCaja_Vueltos_Efectivo_EOM, which adds two more underscore-separated parts.
        ''' </summary>
        Private GetArqueoCaja_Vueltos_Efectivo_EOMOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetArqueoCaja_FondoDeCajaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetArqueoCaja_Egresos and its NC variant are separated by GetArqueoCaja_Reintegros, so
        ''' the pair is not adjacent as the Movimientos pair is. GetArqueoCaja_EgresosSinAnular,
        ''' declared earlier, also matches a search for this name.
        ''' </summary>
        Private GetArqueoCaja_EgresosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetArqueoCaja_ReintegrosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetArqueoCaja_EgresosNCOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetArqueoCaja_AnticiposGeneradosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetArqueoCaja_FacturaDeContado writes De between its words, while
        ''' GetArqueoCaja_FacturaCredito on the next slot does not.
        ''' </summary>
        Private GetArqueoCaja_FacturaDeContadoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetArqueoCaja_FacturaCreditoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetTotales_OM sits among the GetArqueoCaja_ names without sharing their prefix, so a
        ''' search for GetArqueoCaja_ skips it.
        ''' </summary>
        Private GetTotales_OMOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetArqueoCaja_PaseBovedaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetArqueoCaja_IGTFOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetStructuraTablasCierre is spelled Structura. Keep that spelling, because its event and
        ''' handler type repeat it exactly.
        ''' </summary>
        Private GetStructuraTablasCierreOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetArqueoCaja_MontosporVendedor writes por in lower case, whereas names such as
        ''' GetTotalFacturadoPorCaja write Por. Only a case-sensitive search sees the difference.
        ''' </summary>
        Private GetArqueoCaja_MontosporVendedorOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This name joins its all-capitals prefix to CierreDeCaja_X without an underscore, while
        ''' the name two slots down and the Z names above put an underscore after the same prefix.
        ''' Follow each spelling exactly.
        ''' </summary>
        Private NORVALORCierreDeCaja_XOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetCierre_X_Reporte and GetCierre_Z_MovimientosCaja share the GetCierre_ prefix and
        ''' differ in the letter after it.
        ''' </summary>
        Private GetCierre_X_ReporteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private NORVALOR_ARQUEOCAJA_TURNO_Update_XOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetToken is one of the shortest names here, so a text search for it also matches longer
        ''' identifiers that contain Token, such as the AutorizationToken type of the field at the
        ''' top.
        ''' </summary>
        Private GetTokenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetClienteEstructuraOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDireccionesClienteByCodClienteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' CreateUpdateCliente follows the CreateUpdate naming used by several write operations,
        ''' such as CreateUpdateCotizacion and CreateUpdateFondoDeCaja.
        ''' </summary>
        Private CreateUpdateClienteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetClienteSelectRif and GetClienteSelectAll share GetClienteSelect, while
        ''' GetClientesPaginadosFront uses the plural Clientes. A search for GetClienteSelect finds
        ''' the first two but not the paged one.
        ''' </summary>
        Private GetClienteSelectRifOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDatosCreditoByCodClienteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetClienteSelectAllOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetClientesPaginadosFrontOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTipoClienteAllOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDiferencialCambiarioCobradoAcumuladoByClienteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDocumentoFiscalReimpresionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetFacturasCopiarPorFecha sits between two reprint names and pairs by word with
        ''' GetTablasFacturasByCodigoACopiar further down, which writes ACopiar rather than Copiar.
        ''' </summary>
        Private GetFacturasCopiarPorFechaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDocumentoReimpresionBusquedaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetDocmentoReimpresionByBuscadorEspecifico and GetDocmentoReimpresionSeleccion use
        ''' "Docmento", while GetDocumentoReimpresionBusqueda and GetDocumentoFiscalReimpresion use
        ''' "Documento". Search for both when following reprint code.
        ''' </summary>
        Private GetDocmentoReimpresionByBuscadorEspecificoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDocmentoReimpresionSeleccionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetTablasDocumentoByCodigoReimprimir uses Reimprimir, the verb also found in
        ''' UpdateReimprimirDespacho, while the names just above use Reimpresion.
        ''' </summary>
        Private GetTablasDocumentoByCodigoReimprimirOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetNextNroControl is a prefix of GetNextNroControlNotaDebito, declared earlier, so a
        ''' prefix search returns both.
        ''' </summary>
        Private GetNextNroControlOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetVerificarNcontrolDocRegistrado writes Ncontrol rather than the NroControl of its
        ''' neighbours, so a search for NroControl skips it.
        ''' </summary>
        Private GetVerificarNcontrolDocRegistradoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateCorrelativoCajaNroControlOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' CreateFormaLibreDeterriorada keeps this spelling in its event and handler type. Renaming
        ''' it in one place only would break the match between them.
        ''' </summary>
        Private CreateFormaLibreDeterrioradaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetTablasFacturasByCodigo is a prefix of many names, including the Espera, ACopiar, NC,
        ''' NotaDebito, ImpresionDespacho and FactElect variants, so match the whole name when
        ''' wiring it.
        ''' </summary>
        Private GetTablasFacturasByCodigoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' CreateUpdateFacturaTrans and CreateUpdateFacturaenEsperaTrans differ by the enEspera
        ''' inserted before Trans, written with the same lower-case en as GetFacturasenEsperaNuevo.
        ''' </summary>
        Private CreateUpdateFacturaTransOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateUpdateFacturaenEsperaTransOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFacturaExistePOSOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetFacturaLineExistencia is a prefix of GetFacturaLineExistenciaNC, which is declared
        ''' earlier among the NC operations.
        ''' </summary>
        Private GetFacturaLineExistenciaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateCorrelativoCajaFacturaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' DeleteFacturasEnEspera is a prefix of DeleteFacturasEnEsperaComentarios,
        ''' DeleteFacturasEnEsperaMesa and one more delete name near the top of the list, so a
        ''' prefix search returns all four slots.
        ''' </summary>
        Private DeleteFacturasEnEsperaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetFacturasenEsperaNuevo is a prefix of GetFacturasenEsperaNuevoMesas, declared earlier.
        ''' GetFacturaLineEnEsperaNew on the next slot uses the singular Factura, a capital En and
        ''' the English New.
        ''' </summary>
        Private GetFacturasenEsperaNuevoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFacturaLineEnEsperaNewOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFacturasenEsperaAutoServicioClienteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTablasFacturasByCodigoEsperaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTablasFacturasByCodigoACopiarOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' UpdateFacturaEsperaPermanente does not have the En that GetVerificaFacturaEnEspera
        ''' keeps, so a search for FacturaEnEspera misses it.
        ''' </summary>
        Private UpdateFacturaEsperaPermanenteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetVerificaFacturaEnEsperaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' UpdateImpresoTicketOrdenDespacho puts Impreso right after Update, whereas
        ''' UpdateFacturaImpreso and UpdateNCImpreso put it last.
        ''' </summary>
        Private UpdateImpresoTicketOrdenDespachoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' CreateUpdateCobroTrans follows the CreateUpdate and Trans form shared with
        ''' CreateUpdateFacturaTrans, CreateUpdateNotaDeEntregaTrans and
        ''' CreateUpdateNotaCreditoTrans.
        ''' </summary>
        Private CreateUpdateCobroTransOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFacturasCreditoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetCamposAdicionalFactElectronica and GetFormatosFactElectronica write FactElectronica,
        ''' while the later header and table names write FactElect. A search for FactElectronica
        ''' misses those.
        ''' </summary>
        Private GetCamposAdicionalFactElectronicaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFormatosFactElectronicaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EnviarDocumentoElectNovusOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' LoginUnidital is spelled differently from ObtenerInformacionUnidigital,
        ''' EnviarDocumentoUnidigital and the other Unidigital members. A search for "Unidigital"
        ''' alone will not find it.
        ''' </summary>
        Private LoginUniditalOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ObtenerInformacionUnidigitalOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EnviarDocumentoUnidigitalOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetFacturasHDRFactElect, GetNotasCreditoHDRFactElect and GetNotasDebitoHDRFactElect are
        ''' each followed on the next slot by a GetTablas ByCodigoFactElect name, and all six give
        ''' the document kind in the plural.
        ''' </summary>
        Private GetFacturasHDRFactElectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTablasFacturasByCodigoFactElectOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetTablasCobrossByCodigoFactElect has a doubled "s", and its event and handler type use
        ''' the same spelling.
        ''' </summary>
        Private GetTablasCobrossByCodigoFactElectOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetNotasCreditoHDRFactElect spells NotasCredito in full, so a search for NC or NCredito
        ''' will not find it.
        ''' </summary>
        Private GetNotasCreditoHDRFactElectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTablasNotasCreditoByCodigoFactElectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetNotasDebitoHDRFactElectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTablasNotasDebitoByCodigoFactElectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateDocumentoElectronicoEnviadoUnidigitalOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetDocumentoElectAsignarNroControl writes DocumentoElect, shorter than the
        ''' DocumentoElectronico in the update names beside it, so a search for the longer form
        ''' skips it.
        ''' </summary>
        Private GetDocumentoElectAsignarNroControlOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateNroControlDocumentoElectronicoUnidigitalOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InsertFacturaEnEsperaPedidoCotizacionProfitOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetFormaPagoPorCaja and GetFormaReintegroPorCaja further down share the GetForma and
        ''' PorCaja shape, while GetCaja_FormaPagoGiftCard and GetCaja_FormaPagoWallet put Caja
        ''' first.
        ''' </summary>
        Private GetFormaPagoPorCajaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetNCreditoFormaPago, UpdateNCreditoAplicado and GetTablasNCreditoByCodigo use NCredito,
        ''' a third spelling beside the NC and NotaCredito forms used elsewhere in this list.
        ''' </summary>
        Private GetNCreditoFormaPagoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetDatosFacturaIGTF, GetDatosCobrosIGTF and GetComparativoIGTF end in IGTF, as does
        ''' GetArqueoCaja_IGTF, so a search for IGTF returns all four.
        ''' </summary>
        Private GetDatosFacturaIGTFOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDatosCobrosIGTFOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetComparativoIGTFOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetCondicionesDePago and GetCondicionesDeCredito differ only in their last word.
        ''' </summary>
        Private GetCondicionesDePagoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCondicionesDeCreditoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFormaReintegroPorCajaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetBancoAll uses the singular Banco and ends in All, unlike GetBancosMerchantSelectAll
        ''' near the top, which uses the plural and SelectAll.
        ''' </summary>
        Private GetBancoAllOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetTablasCobrosDenominacionUsByCodigo writes Us in mixed case between Denominacion and
        ''' ByCodigo. It is a separate operation from GetTablaCobrosByCodigo below, which uses the
        ''' singular Tabla.
        ''' </summary>
        Private GetTablasCobrosDenominacionUsByCodigoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetDenominaciosByCodMoneda is spelled Denominacios, while the name above has
        ''' Denominacion. Keep both as written, because each event and handler type repeats its
        ''' operation's spelling.
        ''' </summary>
        Private GetDenominaciosByCodMonedaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetValidacionPagoMovilManualOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetTablaCobrosByCodigo uses the singular Tabla, unlike most GetTablas names, so a search
        ''' for GetTablas misses it. GetTablaVueltosSelectRow and GetTablaReitegroByCodigo share
        ''' that singular form.
        ''' </summary>
        Private GetTablaCobrosByCodigoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetNextNumCobro and GetNextCorrelativoReciboCobro both start with GetNext and end in
        ''' Cobro but use different middle words.
        ''' </summary>
        Private GetNextNumCobroOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateNCreditoAplicadoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetNextCorrelativoReciboCobroOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetTablasReciboCobroByCodigo is a prefix of GetTablasReciboCobroByCodigoReimpresion,
        ''' declared three slots later.
        ''' </summary>
        Private GetTablasReciboCobroByCodigoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetReciboCobroReimpresion and GetReciboCobroDetalleReimpresion differ by the Detalle in
        ''' the middle, so a search for ReciboCobroReimpresion finds only the first.
        ''' </summary>
        Private GetReciboCobroReimpresionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetReciboCobroDetalleReimpresionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTablasReciboCobroByCodigoReimpresionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetTablaVueltosSelectRow is the only name here ending in SelectRow.
        ''' </summary>
        Private GetTablaVueltosSelectRowOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetNextNumReintegroOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetTablaReitegroByCodigo is spelled differently from GetNextNumReintegro and
        ''' GetFormaReintegroPorCaja. Search for both forms when tracing refund code.
        ''' </summary>
        Private GetTablaReitegroByCodigoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetTablasNCreditoByCodigo uses NCredito, while GetTablasFacturasByCodigoNC on the next
        ''' slot ends in NC.
        ''' </summary>
        Private GetTablasNCreditoByCodigoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTablasFacturasByCodigoNCOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCodCajaByFacturaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetListaFacturasByCodCajaNC ends in NC and also carries CodCaja, so a search for CodCaja
        ''' returns it together with GetCodCajaByFactura.
        ''' </summary>
        Private GetListaFacturasByCodCajaNCOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' CreateUpdateNotaCreditoTrans and UpdateCorrelativoCajaNotaCredito spell NotaCredito in
        ''' full, unlike the NC and NCredito names just above.
        ''' </summary>
        Private CreateUpdateNotaCreditoTransOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateCorrelativoCajaNotaCreditoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' As a Boolean field with no initializer, this flag starts False for each new instance and
        ''' keeps its value for that instance's lifetime. It is private and separate from the
        ''' inherited UseDefaultCredentials property, so code in the base class cannot read or
        ''' change it.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Each event below is public, and callers attach to it by exact name through AddHandler or
        ''' a Handles clause. Renaming an event or its handler type breaks every such caller.
        ''' </summary>
        Public Event GetImagenXMLCompleted As GetImagenXMLCompletedEventHandler
        
        ''' <summary>
        ''' The events follow the same order as the callback slots above. Visual Basic gives each
        ''' event a hidden backing field named after the event with Event appended, so a new member
        ''' called GetMotivosCambioPrecioActivosCompletedEvent would clash with this declaration at
        ''' compile time.
        ''' </summary>
        Public Event GetMotivosCambioPrecioActivosCompleted As GetMotivosCambioPrecioActivosCompletedEventHandler
        
        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached, so a completion raised for this
        ''' event with no subscriber is dropped silently rather than raising an error.
        ''' </summary>
        Public Event GetMotivosDescuentosActivosCompleted As GetMotivosDescuentosActivosCompletedEventHandler
        
        ''' <summary>
        ''' The delegate type is named explicitly, so Visual Basic creates no implicit handler type
        ''' for this event. A handler's signature is whatever CreateAuditoriaCompletedEventHandler
        ''' declares.
        ''' </summary>
        Public Event CreateAuditoriaCompleted As CreateAuditoriaCompletedEventHandler
        
        ''' <summary>
        ''' An event source keeps a reference to each attached handler's target object. A form that
        ''' attaches to this event on a long-lived FRONTWS instance stays reachable until
        ''' RemoveHandler detaches it.
        ''' </summary>
        Public Event CreateAuditoriaVentasFueraExistenciaCompleted As CreateAuditoriaVentasFueraExistenciaCompletedEventHandler
        
        ''' <summary>
        ''' A Handles clause for this event needs the FRONTWS instance to be held in a WithEvents
        ''' variable; with an ordinary variable, only AddHandler can attach a handler.
        ''' </summary>
        Public Event DeleteAuditoriaVentasExisCompleted As DeleteAuditoriaVentasExisCompletedEventHandler
        
        ''' <summary>
        ''' Handlers attached to one event run one after another in the order they were added, and
        ''' an exception thrown by one of them stops the rest from running for that raise.
        ''' </summary>
        Public Event CreateAuditoriaCalificacionAutopagoCompleted As CreateAuditoriaCalificacionAutopagoCompletedEventHandler
        
        ''' <summary>
        ''' Attaching the same handler twice makes it run twice per raise, because each AddHandler
        ''' adds one more entry to the invocation list.
        ''' </summary>
        Public Event CreateAuditoriaDetalladaCompleted As CreateAuditoriaDetalladaCompletedEventHandler
        
        ''' <summary>
        ''' Only code inside FRONTWS can raise this event; other classes, including classes that
        ''' inherit from FRONTWS, can attach and detach handlers but cannot use RaiseEvent on it.
        ''' </summary>
        Public Event GetBuscarCtaMerchantCompleted As GetBuscarCtaMerchantCompletedEventHandler
        
        ''' <summary>
        ''' RemoveHandler with a delegate that was never added does nothing, so a duplicate or stray
        ''' removal cannot fail.
        ''' </summary>
        Public Event CreateUpdateRespuestaMerchantCompleted As CreateUpdateRespuestaMerchantCompletedEventHandler
        
        Public Event GetBancosMerchantSelectAllCompleted As GetBancosMerchantSelectAllCompletedEventHandler
        
        ''' <summary>
        ''' A lambda passed to AddHandler cannot be removed by writing the same lambda again,
        ''' because each lambda expression makes a new delegate. Keep the delegate in a variable if
        ''' the handler must be detached later.
        ''' </summary>
        Public Event GetClienteApiEcommerceCompleted As GetClienteApiEcommerceCompletedEventHandler
        
        ''' <summary>
        ''' If a handler's parameters do not match the delegate exactly, Visual Basic wraps it in a
        ''' relaxed-delegate stub, and a later RemoveHandler with AddressOf does not detach it.
        ''' Matching the signature exactly avoids this.
        ''' </summary>
        Public Event GetFacturasApiEcommerceCompleted As GetFacturasApiEcommerceCompletedEventHandler
        
        Public Event GetPagosEsperaEcommerceCompleted As GetPagosEsperaEcommerceCompletedEventHandler
        
        ''' <summary>
        ''' Assigning a new FRONTWS instance to a WithEvents variable moves every Handles-clause
        ''' handler from the old instance to the new one, so events from the old instance stop
        ''' reaching those handlers.
        ''' </summary>
        Public Event GetViajesEcommerceCompleted As GetViajesEcommerceCompletedEventHandler
        
        Public Event MarcarViajeEntregadoEcommerceCompleted As MarcarViajeEntregadoEcommerceCompletedEventHandler
        
        Public Event UpdateViajeEcommerceCompleted As UpdateViajeEcommerceCompletedEventHandler
        
        ''' <summary>
        ''' A handler runs on whatever thread raises the event, so code that touches Windows Forms
        ''' controls from it needs to be on the control's own thread.
        ''' </summary>
        Public Event ConfirmarFacturacionEcommerceCompleted As ConfirmarFacturacionEcommerceCompletedEventHandler
        
        Public Event GetFacturasApiODOOCompleted As GetFacturasApiODOOCompletedEventHandler
        
        Public Event DeleteFacturasEnEsperaOddoCompleted As DeleteFacturasEnEsperaOddoCompletedEventHandler
        
        Public Event EnviarFacturaApiODOOCompleted As EnviarFacturaApiODOOCompletedEventHandler
        
        ''' <summary>
        ''' Each FRONTWS instance has its own subscriber list for this instance event, so handlers
        ''' attached to one proxy never run for completions on another.
        ''' </summary>
        Public Event GetMenuSubcategoriasCompleted As GetMenuSubcategoriasCompletedEventHandler
        
        Public Event GetMenuCategoriasCompleted As GetMenuCategoriasCompletedEventHandler
        
        Public Event GetMenuItemTodosCompleted As GetMenuItemTodosCompletedEventHandler
        
        Public Event GetNextMesaNumberCompleted As GetNextMesaNumberCompletedEventHandler
        
        Public Event UpdateMesaDisponibleCompleted As UpdateMesaDisponibleCompletedEventHandler
        
        Public Event UpdateMesaDisponibleGeneralCompleted As UpdateMesaDisponibleGeneralCompletedEventHandler
        
        Public Event SepararMesasCompleted As SepararMesasCompletedEventHandler
        
        Public Event CreateAuditoriaMesasCompleted As CreateAuditoriaMesasCompletedEventHandler
        
        Public Event CreateAuditoriaPedidoCompleted As CreateAuditoriaPedidoCompletedEventHandler
        
        ''' <summary>
        ''' The compiler also generates add_ and remove_ accessor methods for each event, so
        ''' declaring a method named add_UpdateEstadoMesaCompleted in any part of this class would
        ''' clash with it.
        ''' </summary>
        Public Event UpdateEstadoMesaCompleted As UpdateEstadoMesaCompletedEventHandler
        
        Public Event SetPrecioDeliveryCompleted As SetPrecioDeliveryCompletedEventHandler
        
        Public Event CreateUpdateMesaCompleted As CreateUpdateMesaCompletedEventHandler
        
        Public Event DeleteFacturasEnEsperaComentariosCompleted As DeleteFacturasEnEsperaComentariosCompletedEventHandler
        
        Public Event DeleteRecetaCompleted As DeleteRecetaCompletedEventHandler
        
        Public Event DeleteFacturasEnEsperaMesaCompleted As DeleteFacturasEnEsperaMesaCompletedEventHandler
        
        Public Event UpdateFacturaEnUsoCompleted As UpdateFacturaEnUsoCompletedEventHandler
        
        Public Event ModificarMesaFacturaCompleted As ModificarMesaFacturaCompletedEventHandler
        
        Public Event GetArtSugeridoCompleted As GetArtSugeridoCompletedEventHandler
        
        ''' <summary>
        ''' Event names differ from slot names only by the word Operation, so a new operation whose
        ''' name ends in Operation would need an event that has the same name as an existing slot.
        ''' Visual Basic rejects two members with one name.
        ''' </summary>
        Public Event GetListaMaterialesHDRLINEByIDCompleted As GetListaMaterialesHDRLINEByIDCompletedEventHandler
        
        Public Event GetListaMaterialesHDR_ALLCompleted As GetListaMaterialesHDR_ALLCompletedEventHandler
        
        Public Event GetListaMaterialesHLine_CodListaCompleted As GetListaMaterialesHLine_CodListaCompletedEventHandler
        
        Public Event GetOrdenesAllCompleted As GetOrdenesAllCompletedEventHandler
        
        Public Event UpdateFacturaLineEstadoOrdenCompleted As UpdateFacturaLineEstadoOrdenCompletedEventHandler
        
        Public Event UpdateFacturaLineOrdenHoraCompleted As UpdateFacturaLineOrdenHoraCompletedEventHandler
        
        Public Event UpdateCantidadesComandaCompleted As UpdateCantidadesComandaCompletedEventHandler
        
        Public Event GetDevolucionesSelectAllCompleted As GetDevolucionesSelectAllCompletedEventHandler
        
        Public Event GetParametrizacionComandasCompleted As GetParametrizacionComandasCompletedEventHandler
        
        Public Event GetMesasAreasActivasCompleted As GetMesasAreasActivasCompletedEventHandler
        
        Public Event GetMesasAllCompleted As GetMesasAllCompletedEventHandler
        
        Public Event GetFacturaByMesaCompleted As GetFacturaByMesaCompletedEventHandler
        
        Public Event GetRecetaHdrLineCompleted As GetRecetaHdrLineCompletedEventHandler
        
        Public Event GetDatosFacturaByMesaCompleted As GetDatosFacturaByMesaCompletedEventHandler
        
        Public Event GetZonaDeliveriesSelectAllCompleted As GetZonaDeliveriesSelectAllCompletedEventHandler
        
        Public Event GetDeliveriesByFacturaCompleted As GetDeliveriesByFacturaCompletedEventHandler
        
        Public Event GetComentariosFacturaCompleted As GetComentariosFacturaCompletedEventHandler
        
        Public Event GetDevolucionesByFacturaCompleted As GetDevolucionesByFacturaCompletedEventHandler
        
        Public Event GetComentariosCompleted As GetComentariosCompletedEventHandler
        
        Public Event CreateUpdateFacturaMesaCompleted As CreateUpdateFacturaMesaCompletedEventHandler
        
        Public Event CreateFacturaComentariosCompleted As CreateFacturaComentariosCompletedEventHandler
        
        Public Event UpdateLlaveDevolucionesCompleted As UpdateLlaveDevolucionesCompletedEventHandler
        
        Public Event GetFacturasenEsperaNuevoMesasCompleted As GetFacturasenEsperaNuevoMesasCompletedEventHandler
        
        Public Event InsertarDevolucionArticuloLineaCompleted As InsertarDevolucionArticuloLineaCompletedEventHandler
        
        ''' <summary>
        ''' A handler list captured at raise time is fixed for that raise: a handler added during
        ''' the raise waits for the next one, and a handler removed during it still runs that once.
        ''' </summary>
        Public Event GetAllMenuItemsTiposCompleted As GetAllMenuItemsTiposCompletedEventHandler
        
        Public Event GetAllMenuItemsComponentesCompleted As GetAllMenuItemsComponentesCompletedEventHandler
        
        Public Event GetAllMenuItemsSubcomponentesCompleted As GetAllMenuItemsSubcomponentesCompletedEventHandler
        
        Public Event GetAllMenuItemsTamannosCompleted As GetAllMenuItemsTamannosCompletedEventHandler
        
        Public Event GetAllMenuItemsExtrasCompleted As GetAllMenuItemsExtrasCompletedEventHandler
        
        Public Event GetAllMenuItemsQuitarCompleted As GetAllMenuItemsQuitarCompletedEventHandler
        
        Public Event GetAllMenuItemsBebidasCompleted As GetAllMenuItemsBebidasCompletedEventHandler
        
        Public Event GetCampaniasDonacionesActivasSelectAllCompleted As GetCampaniasDonacionesActivasSelectAllCompletedEventHandler
        
        Public Event GetCampaniaDonacionSelectByCodigoCompleted As GetCampaniaDonacionSelectByCodigoCompletedEventHandler
        
        Public Event UpdateSerialDisponibleCompleted As UpdateSerialDisponibleCompletedEventHandler
        
        Public Event CheckSerial_DisponibleCompleted As CheckSerial_DisponibleCompletedEventHandler
        
        Public Event VerificaSerialDisponibleByCodArticuloCompleted As VerificaSerialDisponibleByCodArticuloCompletedEventHandler
        
        Public Event VerificaSerialDisponibleByCodArticuloAlmacenCompleted As VerificaSerialDisponibleByCodArticuloAlmacenCompletedEventHandler
        
        Public Event VerificaSerialDisponibleExcluyendoNumPedidoCompleted As VerificaSerialDisponibleExcluyendoNumPedidoCompletedEventHandler
        
        Public Event CheckSerialCompleted As CheckSerialCompletedEventHandler
        
        Public Event IsSerialExistsCompleted As IsSerialExistsCompletedEventHandler
        
        Public Event Buscar_SerialIMEI_ArticuloCompleted As Buscar_SerialIMEI_ArticuloCompletedEventHandler
        
        Public Event BuscarSerialeImeiByCodArticuloCompleted As BuscarSerialeImeiByCodArticuloCompletedEventHandler
        
        Public Event BuscarSerialeImeiByFacturaNCCompleted As BuscarSerialeImeiByFacturaNCCompletedEventHandler
        
        Public Event BuscarSerialeImeiByFacturaNCAgrupadoCompleted As BuscarSerialeImeiByFacturaNCAgrupadoCompletedEventHandler
        
        Public Event GetArticuloConsultaBySerialOrIMEICompleted As GetArticuloConsultaBySerialOrIMEICompletedEventHandler
        
        Public Event GetArticuloTodosBusquedaBySerialCompleted As GetArticuloTodosBusquedaBySerialCompletedEventHandler
        
        Public Event UpdateIMEIDisponibleCompleted As UpdateIMEIDisponibleCompletedEventHandler
        
        Public Event CheckIMEI_DisponibleCompleted As CheckIMEI_DisponibleCompletedEventHandler
        
        Public Event IsImeiExistsCompleted As IsImeiExistsCompletedEventHandler
        
        Public Event CheckImeiCompleted As CheckImeiCompletedEventHandler
        
        Public Event Buscar_IMEISerial_ArticuloCompleted As Buscar_IMEISerial_ArticuloCompletedEventHandler
        
        ''' <summary>
        ''' Handlers can be attached before or after an operation is started; only those attached
        ''' when the event is raised will run.
        ''' </summary>
        Public Event GetLoteByCodigoCompleted As GetLoteByCodigoCompletedEventHandler
        
        Public Event GetLotesByCodArticuloCompleted As GetLotesByCodArticuloCompletedEventHandler
        
        Public Event GetLoteByNumfacturaCompleted As GetLoteByNumfacturaCompletedEventHandler
        
        Public Event GetLotesByCodArticuloNCCompleted As GetLotesByCodArticuloNCCompletedEventHandler
        
        Public Event GetLotesDisponiblesByMetodoGestionInvCompleted As GetLotesDisponiblesByMetodoGestionInvCompletedEventHandler
        
        Public Event GetAlmacenByCodigoCompleted As GetAlmacenByCodigoCompletedEventHandler
        
        Public Event GetUbicacionesArticuloByAlmacenCompleted As GetUbicacionesArticuloByAlmacenCompletedEventHandler
        
        Public Event GetExistenciaUbicacionArticuloByCodigoCompleted As GetExistenciaUbicacionArticuloByCodigoCompletedEventHandler
        
        Public Event GetUbicacionesByCodArticuloNCCompleted As GetUbicacionesByCodArticuloNCCompletedEventHandler
        
        Public Event GetParametrizacionSelectAllCompleted As GetParametrizacionSelectAllCompletedEventHandler
        
        Public Event GetParametrizacionSelectAllAutopagoCompleted As GetParametrizacionSelectAllAutopagoCompletedEventHandler
        
        Public Event GetParametrizacionSelectAllAutoServicioCompleted As GetParametrizacionSelectAllAutoServicioCompletedEventHandler
        
        Public Event Get_PorcDescuentoParametizacionCompleted As Get_PorcDescuentoParametizacionCompletedEventHandler
        
        Public Event Get_ParametrizacionImpresoraFiscalCompleted As Get_ParametrizacionImpresoraFiscalCompletedEventHandler
        
        Public Event Get_ParametrizacionTickeraCompleted As Get_ParametrizacionTickeraCompletedEventHandler
        
        Public Event GetSerialSolicitadoCompleted As GetSerialSolicitadoCompletedEventHandler
        
        Public Event GetMonedasTiendaAllCompleted As GetMonedasTiendaAllCompletedEventHandler
        
        Public Event Get_UltimaTasaCambioByFechaCompleted As Get_UltimaTasaCambioByFechaCompletedEventHandler
        
        Public Event GetParametrizacionBalanzasSelectByCodigoCompleted As GetParametrizacionBalanzasSelectByCodigoCompletedEventHandler
        
        Public Event GetTicketBalanzaCompleted As GetTicketBalanzaCompletedEventHandler
        
        Public Event GetConfiguracionVisorPresiosSelectAllCompleted As GetConfiguracionVisorPresiosSelectAllCompletedEventHandler
        
        Public Event GetPaisesCompleted As GetPaisesCompletedEventHandler
        
        Public Event GetEstadosByCodPiasCompleted As GetEstadosByCodPiasCompletedEventHandler
        
        Public Event GetCondadosByCodEstadoCompleted As GetCondadosByCodEstadoCompletedEventHandler
        
        Public Event GetDistritosByCodCondadoCompleted As GetDistritosByCodCondadoCompletedEventHandler
        
        ''' <summary>
        ''' Visual Basic ignores case in identifiers, so a handler attached with a differently cased
        ''' event name still binds to this event, whereas a search in a case-sensitive tool may not
        ''' find that handler.
        ''' </summary>
        Public Event CargarEmpresaCompleted As CargarEmpresaCompletedEventHandler
        
        Public Event GetRetencionesAllCompleted As GetRetencionesAllCompletedEventHandler
        
        Public Event GetDocumentosPorComprobanteRetIVACompleted As GetDocumentosPorComprobanteRetIVACompletedEventHandler
        
        Public Event CreateComprobanteRetencionIVACompleted As CreateComprobanteRetencionIVACompletedEventHandler
        
        Public Event GetDocumentosPorComprobanteRetISLRCompleted As GetDocumentosPorComprobanteRetISLRCompletedEventHandler
        
        Public Event CreateComprobanteRetencionISLRCompleted As CreateComprobanteRetencionISLRCompletedEventHandler
        
        Public Event GetDocumentosPorComprobanteRetMunicipalCompleted As GetDocumentosPorComprobanteRetMunicipalCompletedEventHandler
        
        Public Event CreateComprobanteRetencionMunicipalCompleted As CreateComprobanteRetencionMunicipalCompletedEventHandler
        
        Public Event GetTipoContribuyentesAllCompleted As GetTipoContribuyentesAllCompletedEventHandler
        
        Public Event GetRetencionAllByCodigoCompleted As GetRetencionAllByCodigoCompletedEventHandler
        
        Public Event GetRetencionAllByTipoRetCompleted As GetRetencionAllByTipoRetCompletedEventHandler
        
        Public Event GetRetencionAllByCodClienteCompleted As GetRetencionAllByCodClienteCompletedEventHandler
        
        Public Event GetCajaSelectCorrelativosCompleted As GetCajaSelectCorrelativosCompletedEventHandler
        
        Public Event GetCaja_AlmacenCompleted As GetCaja_AlmacenCompletedEventHandler
        
        Public Event GetCaja_SerieId_selectAllCompleted As GetCaja_SerieId_selectAllCompletedEventHandler
        
        Public Event GetCajaSelectCompleted As GetCajaSelectCompletedEventHandler
        
        Public Event GetCaja_AlmacenPredeterminadoCompleted As GetCaja_AlmacenPredeterminadoCompletedEventHandler
        
        Public Event GetConfiguracionSitefByCajaCompleted As GetConfiguracionSitefByCajaCompletedEventHandler
        
        Public Event GetConfiguracionInstaPagoByCajaCompleted As GetConfiguracionInstaPagoByCajaCompletedEventHandler
        
        ''' <summary>
        ''' This event and UpdateNunSeqTraferenciaIntSitefByCajaCompleted below are spelled
        ''' differently in the middle, so an AddHandler written for one name will not compile
        ''' against the other.
        ''' </summary>
        Public Event GetNextNunSeqTraferenciaInternacionalSitefByCajaCompleted As GetNextNunSeqTraferenciaInternacionalSitefByCajaCompletedEventHandler
        
        Public Event UpdateNunSeqTraferenciaIntSitefByCajaCompleted As UpdateNunSeqTraferenciaIntSitefByCajaCompletedEventHandler
        
        Public Event GetCorreoNotificacionCompleted As GetCorreoNotificacionCompletedEventHandler
        
        Public Event GetNumerosNotificacionSMSCompleted As GetNumerosNotificacionSMSCompletedEventHandler
        
        ''' <summary>
        ''' LoginCompleted is a substring of DataUserLoginCompleted and of another login event
        ''' further down, so use a whole-word search to find the handlers of this event alone.
        ''' </summary>
        Public Event LoginCompleted As LoginCompletedEventHandler
        
        Public Event DataUserLoginCompleted As DataUserLoginCompletedEventHandler
        
        Public Event HasAccessFRONTCompleted As HasAccessFRONTCompletedEventHandler
        
        Public Event GetVendedorSapB1AllCompleted As GetVendedorSapB1AllCompletedEventHandler
        
        Public Event GetSapVendedoresByIdCompleted As GetSapVendedoresByIdCompletedEventHandler
        
        Public Event GetVendedorActivosAllCompleted As GetVendedorActivosAllCompletedEventHandler
        
        Public Event GetVendedorPorUsuarioCompleted As GetVendedorPorUsuarioCompletedEventHandler
        
        Public Event GetRepartidoresActivosAllCompleted As GetRepartidoresActivosAllCompletedEventHandler
        
        Public Event GetCanalDeVentaActivosAllCompleted As GetCanalDeVentaActivosAllCompletedEventHandler
        
        Public Event GetMedioDeEnvioActivosAllCompleted As GetMedioDeEnvioActivosAllCompletedEventHandler
        
        Public Event GetImagenArticuloCompleted As GetImagenArticuloCompletedEventHandler
        
        Public Event GetImagenCompleted As GetImagenCompletedEventHandler
        
        Public Event ProcesarConsultaMasterSqlCompleted As ProcesarConsultaMasterSqlCompletedEventHandler
        
        Public Event GetInfoAppPOSCompleted As GetInfoAppPOSCompletedEventHandler
        
        Public Event GetInfoPlantillaWhsAppCompleted As GetInfoPlantillaWhsAppCompletedEventHandler
        
        Public Event GetFechaServidorCompleted As GetFechaServidorCompletedEventHandler
        
        Public Event GetValidarFacturasSinDespacharCompleted As GetValidarFacturasSinDespacharCompletedEventHandler
        
        Public Event UpdateCorrelativoCorteXCompleted As UpdateCorrelativoCorteXCompletedEventHandler
        
        Public Event UpdateArqueoCajaRequeridoCompleted As UpdateArqueoCajaRequeridoCompletedEventHandler
        
        Public Event GetCierre_Z_MovimientosCajaCompleted As GetCierre_Z_MovimientosCajaCompletedEventHandler
        
        Public Event NORVALOR_CIERRE_Z_ArqueosXCompleted As NORVALOR_CIERRE_Z_ArqueosXCompletedEventHandler
        
        Public Event NORVALOR_CIERRE_Z_VerificaCantCierresXCompleted As NORVALOR_CIERRE_Z_VerificaCantCierresXCompletedEventHandler
        
        Public Event CreateCierreDeCajaZ_TransCompleted As CreateCierreDeCajaZ_TransCompletedEventHandler
        
        Public Event GetCierreCajaSelectCompleted As GetCierreCajaSelectCompletedEventHandler
        
        Public Event GetTotalFacturadoPorCajaCompleted As GetTotalFacturadoPorCajaCompletedEventHandler
        
        Public Event GetTotalVentaPorZCompleted As GetTotalVentaPorZCompletedEventHandler
        
        Public Event UpdateCierreCajaRequeridoCompleted As UpdateCierreCajaRequeridoCompletedEventHandler
        
        Public Event GetDespachoReimpresionCompleted As GetDespachoReimpresionCompletedEventHandler
        
        Public Event GetFacturaLineSeleccionReimpresionOrdenDespachoCompleted As GetFacturaLineSeleccionReimpresionOrdenDespachoCompletedEventHandler
        
        Public Event GetTablasFacturasByCodigoImpresionDespachoCompleted As GetTablasFacturasByCodigoImpresionDespachoCompletedEventHandler
        
        Public Event UpdateFacturaImpresoCompleted As UpdateFacturaImpresoCompletedEventHandler
        
        Public Event UpdateReimprimirDespachoCompleted As UpdateReimprimirDespachoCompletedEventHandler
        
        Public Event GetTablasNCByCodigoImpresionDespachoCompleted As GetTablasNCByCodigoImpresionDespachoCompletedEventHandler
        
        Public Event UpdateNCImpresoCompleted As UpdateNCImpresoCompletedEventHandler
        
        Public Event VerificarTodasLineasImpresasFacturaLINECompleted As VerificarTodasLineasImpresasFacturaLINECompletedEventHandler
        
        Public Event UpdateFacturaLineImpresoDespachoCompleted As UpdateFacturaLineImpresoDespachoCompletedEventHandler
        
        Public Event VerificarTodasLineasImpresasNCLINECompleted As VerificarTodasLineasImpresasNCLINECompletedEventHandler
        
        Public Event UpdateNCLineImpresoDespachoCompleted As UpdateNCLineImpresoDespachoCompletedEventHandler
        
        Public Event GetRutaImpresionDespachoByUbicacionCompleted As GetRutaImpresionDespachoByUbicacionCompletedEventHandler
        
        ''' <summary>
        ''' The events for the article searches carry the same singular and plural differences as
        ''' their slots, so GetArticuloTodosBusquedaByFiltroCompleted and
        ''' GetArticulosBusquedaByFiltroCompleted need separate handlers.
        ''' </summary>
        Public Event GetArticuloServicioCompleted As GetArticuloServicioCompletedEventHandler
        
        Public Event GetArticuloConsultaPrecioCompleted As GetArticuloConsultaPrecioCompletedEventHandler
        
        Public Event GetArticuloConsultaPrecioByListaPrecioCompleted As GetArticuloConsultaPrecioByListaPrecioCompletedEventHandler
        
        Public Event GetArticuloTodosBusquedaAlmacenCompleted As GetArticuloTodosBusquedaAlmacenCompletedEventHandler
        
        Public Event GetArticulosPaginadosBusquedaCompleted As GetArticulosPaginadosBusquedaCompletedEventHandler
        
        Public Event GetArticuloTodosBusquedaByFiltroCompleted As GetArticuloTodosBusquedaByFiltroCompletedEventHandler
        
        Public Event GetArticulosBusquedaByFiltroCompleted As GetArticulosBusquedaByFiltroCompletedEventHandler
        
        Public Event GetConceptosNotaCreditoDebitoFinancierasCompleted As GetConceptosNotaCreditoDebitoFinancierasCompletedEventHandler
        
        Public Event GetConceptosNotaCreditoDebitoFinancierasByCodigoCompleted As GetConceptosNotaCreditoDebitoFinancierasByCodigoCompletedEventHandler
        
        Public Event GetArticulosVentaControladaCompleted As GetArticulosVentaControladaCompletedEventHandler
        
        Public Event GetValidacionServiciosDeliveryCompleted As GetValidacionServiciosDeliveryCompletedEventHandler
        
        Public Event GetArticuloConsultaPrecioByListaPrecioVariosCompleted As GetArticuloConsultaPrecioByListaPrecioVariosCompletedEventHandler
        
        Public Event UpdateExistenciaCompleted As UpdateExistenciaCompletedEventHandler
        
        Public Event UpdateExistenciaLoteCompleted As UpdateExistenciaLoteCompletedEventHandler
        
        Public Event GetExistenciaDisponibleByCodigoCompleted As GetExistenciaDisponibleByCodigoCompletedEventHandler
        
        Public Event GetExistenciaDisponiblePOSCompleted As GetExistenciaDisponiblePOSCompletedEventHandler
        
        Public Event GetExistenciaPOSCompleted As GetExistenciaPOSCompletedEventHandler
        
        Public Event GetUnidadesDisponiblesPorSucursalCompleted As GetUnidadesDisponiblesPorSucursalCompletedEventHandler
        
        Public Event GetGrupoArticuloSAPB1AllCompleted As GetGrupoArticuloSAPB1AllCompletedEventHandler
        
        Public Event GetSubgrupo_SelectAllCompleted As GetSubgrupo_SelectAllCompletedEventHandler
        
        Public Event GetMarcaAllCompleted As GetMarcaAllCompletedEventHandler
        
        Public Event GetDepartamentoSelectAllCompleted As GetDepartamentoSelectAllCompletedEventHandler
        
        Public Event GetCategoriasAllCompleted As GetCategoriasAllCompletedEventHandler
        
        Public Event GetComposicionAllCompleted As GetComposicionAllCompletedEventHandler
        
        Public Event GetColoresAllCompleted As GetColoresAllCompletedEventHandler
        
        Public Event GetListasDePrecioVentaCompleted As GetListasDePrecioVentaCompletedEventHandler
        
        Public Event GetUnidadesMedidaByGrupoUMCompleted As GetUnidadesMedidaByGrupoUMCompletedEventHandler
        
        Public Event GetUnidadesMedidaByCodArticuloCompleted As GetUnidadesMedidaByCodArticuloCompletedEventHandler
        
        Public Event GetUndMedidaByCodigoCompleted As GetUndMedidaByCodigoCompletedEventHandler
        
        Public Event GetUndMedidaByCodigoProfitCompleted As GetUndMedidaByCodigoProfitCompletedEventHandler
        
        Public Event GetUndMedidaDeVentaDefaultByCodigoCompleted As GetUndMedidaDeVentaDefaultByCodigoCompletedEventHandler
        
        ''' <summary>
        ''' Events whose names differ only in one inner word, such as this one and
        ''' GetListaCombosyPromocionesActivasCompleted, are easy to swap in an AddHandler line; the
        ''' compiler accepts either only when the handler signature fits that event's own delegate
        ''' type.
        ''' </summary>
        Public Event GetCantidadCombosyPromocionesActivasCompleted As GetCantidadCombosyPromocionesActivasCompletedEventHandler
        
        Public Event GetListaCombosyPromocionesActivasCompleted As GetListaCombosyPromocionesActivasCompletedEventHandler
        
        Public Event ConsultarLineaCodigoCompleted As ConsultarLineaCodigoCompletedEventHandler
        
        Public Event GetComboGrupoReemplazoCompleted As GetComboGrupoReemplazoCompletedEventHandler
        
        Public Event GetParametrizacionPromocionesCompleted As GetParametrizacionPromocionesCompletedEventHandler
        
        Public Event GetPromocionHdrSelectTodasCompleted As GetPromocionHdrSelectTodasCompletedEventHandler
        
        Public Event GetPromocionLineDetalleByCodigoCompleted As GetPromocionLineDetalleByCodigoCompletedEventHandler
        
        Public Event GetPromocionHdrSelectCompleted As GetPromocionHdrSelectCompletedEventHandler
        
        Public Event GetGrupoPromocionSelectAllByCodigoCompleted As GetGrupoPromocionSelectAllByCodigoCompletedEventHandler
        
        Public Event GetListaArticuloContenidoPorPromocionCompleted As GetListaArticuloContenidoPorPromocionCompletedEventHandler
        
        Public Event GetVerificacionArticuloEnPromocionCompleted As GetVerificacionArticuloEnPromocionCompletedEventHandler
        
        Public Event GetPromocionesActivasByArticuloCompleted As GetPromocionesActivasByArticuloCompletedEventHandler
        
        Public Event GetPromocionPorFormaDePagoActivasCompleted As GetPromocionPorFormaDePagoActivasCompletedEventHandler
        
        ''' <summary>
        ''' GetGitfCardSelectCompleted keeps the spelling of its operation. Callers must use it
        ''' exactly as written.
        ''' </summary>
        Public Event GetGitfCardSelectCompleted As GetGitfCardSelectCompletedEventHandler
        
        Public Event GetCobroByGiftCardCompleted As GetCobroByGiftCardCompletedEventHandler
        
        Public Event UpdateSaldoGiftCardCompleted As UpdateSaldoGiftCardCompletedEventHandler
        
        Public Event GetCaja_FormaPagoGiftCardCompleted As GetCaja_FormaPagoGiftCardCompletedEventHandler
        
        Public Event GetSorteosActivosSelectAllCompleted As GetSorteosActivosSelectAllCompletedEventHandler
        
        Public Event GetSorteoSelectByCodigoCompleted As GetSorteoSelectByCodigoCompletedEventHandler
        
        Public Event GetNroTicketSorteoNextSorteoNumberCompleted As GetNroTicketSorteoNextSorteoNumberCompletedEventHandler
        
        Public Event CreateTicketSorteoCodSorteoCompleted As CreateTicketSorteoCodSorteoCompletedEventHandler
        
        Public Event GetParametrizacionFidelizacionCompleted As GetParametrizacionFidelizacionCompletedEventHandler
        
        Public Event GetFidelizacionSelectByCodigoCompleted As GetFidelizacionSelectByCodigoCompletedEventHandler
        
        Public Event GetFidelizacionesActivasSelectAllCompleted As GetFidelizacionesActivasSelectAllCompletedEventHandler
        
        Public Event GetNextNumTicketCashBackCorrelativoCompleted As GetNextNumTicketCashBackCorrelativoCompletedEventHandler
        
        Public Event GetTicketCashBackFidelizacionCompleted As GetTicketCashBackFidelizacionCompletedEventHandler
        
        Public Event CreateTicketCashBackFidelizacionCompleted As CreateTicketCashBackFidelizacionCompletedEventHandler
        
        ''' <summary>
        ''' The Wallet events mirror the gift-card events above in their middle words, so check the
        ''' final word when wiring a handler.
        ''' </summary>
        Public Event GetWalletSelectCompleted As GetWalletSelectCompletedEventHandler
        
        Public Event GetCobroByWalletCompleted As GetCobroByWalletCompletedEventHandler
        
        Public Event UpdateSaldoWalletCompleted As UpdateSaldoWalletCompletedEventHandler
        
        Public Event GetCaja_FormaPagoWalletCompleted As GetCaja_FormaPagoWalletCompletedEventHandler
        
        Public Event GetWalletsByCodClienteCompleted As GetWalletsByCodClienteCompletedEventHandler
        
        Public Event UpdateCorrelativoCajaDevolucionNotaEntregaCompleted As UpdateCorrelativoCajaDevolucionNotaEntregaCompletedEventHandler
        
        Public Event UpdateFacturaCreditoMontoPendienteCompleted As UpdateFacturaCreditoMontoPendienteCompletedEventHandler
        
        Public Event UpdateFacturaCreditoAnuladaCompleted As UpdateFacturaCreditoAnuladaCompletedEventHandler
        
        Public Event GetFacturaLineExistenciaNCCompleted As GetFacturaLineExistenciaNCCompletedEventHandler
        
        Public Event GetArticulosNCCompleted As GetArticulosNCCompletedEventHandler
        
        Public Event GetCantidadSerialesDespachadosByNumfacturaNCCompleted As GetCantidadSerialesDespachadosByNumfacturaNCCompletedEventHandler
        
        Public Event GetMotivosNotaCreditoActivoCompleted As GetMotivosNotaCreditoActivoCompletedEventHandler
        
        Public Event GetMotivosNotaDebitoActivoCompleted As GetMotivosNotaDebitoActivoCompletedEventHandler
        
        Public Event GetArticulosNotaDebitoCompleted As GetArticulosNotaDebitoCompletedEventHandler
        
        Public Event GetTablasNotaDebitoByCodigoCompleted As GetTablasNotaDebitoByCodigoCompletedEventHandler
        
        Public Event CreateNotaDebitoTransCompleted As CreateNotaDebitoTransCompletedEventHandler
        
        Public Event GetFacturasNotaDebitoByFacturaCompleted As GetFacturasNotaDebitoByFacturaCompletedEventHandler
        
        Public Event GetTablasFacturasByCodigoNotaDebitoCompleted As GetTablasFacturasByCodigoNotaDebitoCompletedEventHandler
        
        Public Event GetNextNroControlNotaDebitoCompleted As GetNextNroControlNotaDebitoCompletedEventHandler
        
        Public Event UpdateCorrelativoCajaNroControlNotaDebitoCompleted As UpdateCorrelativoCajaNroControlNotaDebitoCompletedEventHandler
        
        Public Event UpdateCorrelativoCajaNotaDebitoCompleted As UpdateCorrelativoCajaNotaDebitoCompletedEventHandler
        
        Public Event UpdateFacturaCreditoMontoPendienteNotaDebitoCompleted As UpdateFacturaCreditoMontoPendienteNotaDebitoCompletedEventHandler
        
        Public Event GetTablasNotaDeEntregaByCodigoCompleted As GetTablasNotaDeEntregaByCodigoCompletedEventHandler
        
        Public Event CreateUpdateNotaDeEntregaTransCompleted As CreateUpdateNotaDeEntregaTransCompletedEventHandler
        
        Public Event UpdateCorrelativoCajaNotaEntregaCompleted As UpdateCorrelativoCajaNotaEntregaCompletedEventHandler
        
        Public Event GetNotaDeEntregaPorFacturarCompleted As GetNotaDeEntregaPorFacturarCompletedEventHandler
        
        Public Event GetNotaDeEntregaPorFacturarDetalleCompleted As GetNotaDeEntregaPorFacturarDetalleCompletedEventHandler
        
        Public Event GetTablasNotaDeEntregaPorFacturarCompleted As GetTablasNotaDeEntregaPorFacturarCompletedEventHandler
        
        Public Event GetNotaDeEntregaPorFacturarPeriodosAnterioresCompleted As GetNotaDeEntregaPorFacturarPeriodosAnterioresCompletedEventHandler
        
        Public Event GetNotaDeEntregaPorFacturarPeriodosAnterioresRecordatorioCompleted As GetNotaDeEntregaPorFacturarPeriodosAnterioresRecordatorioCompletedEventHandler
        
        Public Event GetNotaDeEntregaPorFacturarPeriodosAnterioresReporteCompleted As GetNotaDeEntregaPorFacturarPeriodosAnterioresReporteCompletedEventHandler
        
        Public Event UpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnterioresCompleted As UpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnterioresCompletedEventHandler
        
        Public Event GetNextCorrelativoReciboAnticipoClienteCompleted As GetNextCorrelativoReciboAnticipoClienteCompletedEventHandler
        
        Public Event GetAnticipoClienteReciboCompleted As GetAnticipoClienteReciboCompletedEventHandler
        
        Public Event GetAnticipoClienteRecibo_ALLCompleted As GetAnticipoClienteRecibo_ALLCompletedEventHandler
        
        Public Event CreateAnticipoClienteCompleted As CreateAnticipoClienteCompletedEventHandler
        
        Public Event GetSaldoAFavorClienteCompleted As GetSaldoAFavorClienteCompletedEventHandler
        
        Public Event GetSaldoAFavorCliente_EstadoCuentaCompleted As GetSaldoAFavorCliente_EstadoCuentaCompletedEventHandler
        
        Public Event GetCotizacionesHDRCompleted As GetCotizacionesHDRCompletedEventHandler
        
        Public Event GetCotizacionEnEsperaCompleted As GetCotizacionEnEsperaCompletedEventHandler
        
        Public Event GetCotizacionLINEEnEsperaNewCompleted As GetCotizacionLINEEnEsperaNewCompletedEventHandler
        
        Public Event GetTablasCotizacionByCodigoEsperaNewCompleted As GetTablasCotizacionByCodigoEsperaNewCompletedEventHandler
        
        Public Event UpdateCotizacionEnEsperaCompleted As UpdateCotizacionEnEsperaCompletedEventHandler
        
        Public Event UpdateCotizacionProcesadaCompleted As UpdateCotizacionProcesadaCompletedEventHandler
        
        Public Event GetNextCorrelativoCotizacionCompleted As GetNextCorrelativoCotizacionCompletedEventHandler
        
        Public Event GetCotizacionLineYHdrNumfacturaCompleted As GetCotizacionLineYHdrNumfacturaCompletedEventHandler
        
        Public Event CreateUpdateCotizacionCompleted As CreateUpdateCotizacionCompletedEventHandler
        
        Public Event UpdateCotizacionEnviadaCorreoCompleted As UpdateCotizacionEnviadaCorreoCompletedEventHandler
        
        ''' <summary>
        ''' A handler that throws during a raise passes the exception back to the code that raised
        ''' the event, so handlers here should catch what they can handle rather than let it escape.
        ''' </summary>
        Public Event GetFondoDeCajaCompleted As GetFondoDeCajaCompletedEventHandler
        
        Public Event GetNextNumberFDCCompleted As GetNextNumberFDCCompletedEventHandler
        
        Public Event CreateUpdateFondoDeCajaCompleted As CreateUpdateFondoDeCajaCompletedEventHandler
        
        Public Event GetTotalFondoCajaByCodAperturaCompleted As GetTotalFondoCajaByCodAperturaCompletedEventHandler
        
        Public Event GetTipoEgresoAllCompleted As GetTipoEgresoAllCompletedEventHandler
        
        Public Event GetEgresoCorrelativoCompleted As GetEgresoCorrelativoCompletedEventHandler
        
        Public Event CreateUpdateArqueoCaja_EgresosCompleted As CreateUpdateArqueoCaja_EgresosCompletedEventHandler
        
        Public Event GetArqueoCaja_EgresosSinAnularCompleted As GetArqueoCaja_EgresosSinAnularCompletedEventHandler
        
        Public Event UpdateArqueoCajaEgresoAnuladoCompleted As UpdateArqueoCajaEgresoAnuladoCompletedEventHandler
        
        Public Event GetEfectivoDisponibleEgresosCajaCompleted As GetEfectivoDisponibleEgresosCajaCompletedEventHandler
        
        Public Event CreateUpdatePaseBovedaCompleted As CreateUpdatePaseBovedaCompletedEventHandler
        
        Public Event GetPaseBovedaCompleted As GetPaseBovedaCompletedEventHandler
        
        Public Event GetPaseBovedaCorrelativoCompleted As GetPaseBovedaCorrelativoCompletedEventHandler
        
        Public Event GetPasesBovedaSelectAllCompleted As GetPasesBovedaSelectAllCompletedEventHandler
        
        Public Event GetCajaOperativaAllCompleted As GetCajaOperativaAllCompletedEventHandler
        
        Public Event GetNextAperturaCajaNumberNewCompleted As GetNextAperturaCajaNumberNewCompletedEventHandler
        
        Public Event VerificaNextAperturaCajaNumberDisponibleCompleted As VerificaNextAperturaCajaNumberDisponibleCompletedEventHandler
        
        Public Event CreateUpdateAperturaCajaCompleted As CreateUpdateAperturaCajaCompletedEventHandler
        
        Public Event CreateUpdateAperturaCajaUserCompleted As CreateUpdateAperturaCajaUserCompletedEventHandler
        
        Public Event AperturaCaja_VerifyUserAllocateCompleted As AperturaCaja_VerifyUserAllocateCompletedEventHandler
        
        Public Event GetApertura_VerifyCajaAbiertaCompleted As GetApertura_VerifyCajaAbiertaCompletedEventHandler
        
        Public Event GetArqueoCaja_VerifyCajaArqueoAbierto_DatosCompleted As GetArqueoCaja_VerifyCajaArqueoAbierto_DatosCompletedEventHandler
        
        Public Event GetArqueoCaja_VerifyCajaArqueoAbiertoCompleted As GetArqueoCaja_VerifyCajaArqueoAbiertoCompletedEventHandler
        
        ''' <summary>
        ''' The GetArqueoCaja_ events keep the underscore of their operations, so a handler name
        ''' built by dropping it will not match by text, even though it may still be wired by
        ''' AddHandler.
        ''' </summary>
        Public Event GetArqueoCaja_MovimientosCompleted As GetArqueoCaja_MovimientosCompletedEventHandler
        
        Public Event GetArqueoCaja_MovimientosNCCompleted As GetArqueoCaja_MovimientosNCCompletedEventHandler
        
        Public Event GetArqueoCaja_VueltosCompleted As GetArqueoCaja_VueltosCompletedEventHandler
        
        Public Event GetArqueoCaja_Vueltos_Efectivo_EOMCompleted As GetArqueoCaja_Vueltos_Efectivo_EOMCompletedEventHandler
        
        Public Event GetArqueoCaja_FondoDeCajaCompleted As GetArqueoCaja_FondoDeCajaCompletedEventHandler
        
        Public Event GetArqueoCaja_EgresosCompleted As GetArqueoCaja_EgresosCompletedEventHandler
        
        Public Event GetArqueoCaja_ReintegrosCompleted As GetArqueoCaja_ReintegrosCompletedEventHandler
        
        Public Event GetArqueoCaja_EgresosNCCompleted As GetArqueoCaja_EgresosNCCompletedEventHandler
        
        Public Event GetArqueoCaja_AnticiposGeneradosCompleted As GetArqueoCaja_AnticiposGeneradosCompletedEventHandler
        
        Public Event GetArqueoCaja_FacturaDeContadoCompleted As GetArqueoCaja_FacturaDeContadoCompletedEventHandler
        
        Public Event GetArqueoCaja_FacturaCreditoCompleted As GetArqueoCaja_FacturaCreditoCompletedEventHandler
        
        Public Event GetTotales_OMCompleted As GetTotales_OMCompletedEventHandler
        
        Public Event GetArqueoCaja_PaseBovedaCompleted As GetArqueoCaja_PaseBovedaCompletedEventHandler
        
        Public Event GetArqueoCaja_IGTFCompleted As GetArqueoCaja_IGTFCompletedEventHandler
        
        Public Event GetStructuraTablasCierreCompleted As GetStructuraTablasCierreCompletedEventHandler
        
        Public Event GetArqueoCaja_MontosporVendedorCompleted As GetArqueoCaja_MontosporVendedorCompletedEventHandler
        
        Public Event NORVALORCierreDeCaja_XCompleted As NORVALORCierreDeCaja_XCompletedEventHandler
        
        Public Event GetCierre_X_ReporteCompleted As GetCierre_X_ReporteCompletedEventHandler
        
        Public Event NORVALOR_ARQUEOCAJA_TURNO_Update_XCompleted As NORVALOR_ARQUEOCAJA_TURNO_Update_XCompletedEventHandler
        
        Public Event GetTokenCompleted As GetTokenCompletedEventHandler
        
        Public Event GetClienteEstructuraCompleted As GetClienteEstructuraCompletedEventHandler
        
        Public Event GetDireccionesClienteByCodClienteCompleted As GetDireccionesClienteByCodClienteCompletedEventHandler
        
        Public Event CreateUpdateClienteCompleted As CreateUpdateClienteCompletedEventHandler
        
        Public Event GetClienteSelectRifCompleted As GetClienteSelectRifCompletedEventHandler
        
        Public Event GetDatosCreditoByCodClienteCompleted As GetDatosCreditoByCodClienteCompletedEventHandler
        
        Public Event GetClienteSelectAllCompleted As GetClienteSelectAllCompletedEventHandler
        
        Public Event GetClientesPaginadosFrontCompleted As GetClientesPaginadosFrontCompletedEventHandler
        
        Public Event GetTipoClienteAllCompleted As GetTipoClienteAllCompletedEventHandler
        
        Public Event GetDiferencialCambiarioCobradoAcumuladoByClienteCompleted As GetDiferencialCambiarioCobradoAcumuladoByClienteCompletedEventHandler
        
        ''' <summary>
        ''' GetDocumentoFiscalReimpresionCompleted and GetDocumentoReimpresionBusquedaCompleted use
        ''' Documento in full, unlike the two Docmento events after them.
        ''' </summary>
        Public Event GetDocumentoFiscalReimpresionCompleted As GetDocumentoFiscalReimpresionCompletedEventHandler
        
        Public Event GetFacturasCopiarPorFechaCompleted As GetFacturasCopiarPorFechaCompletedEventHandler
        
        Public Event GetDocumentoReimpresionBusquedaCompleted As GetDocumentoReimpresionBusquedaCompletedEventHandler
        
        Public Event GetDocmentoReimpresionByBuscadorEspecificoCompleted As GetDocmentoReimpresionByBuscadorEspecificoCompletedEventHandler
        
        Public Event GetDocmentoReimpresionSeleccionCompleted As GetDocmentoReimpresionSeleccionCompletedEventHandler
        
        Public Event GetTablasDocumentoByCodigoReimprimirCompleted As GetTablasDocumentoByCodigoReimprimirCompletedEventHandler
        
        Public Event GetNextNroControlCompleted As GetNextNroControlCompletedEventHandler
        
        Public Event GetVerificarNcontrolDocRegistradoCompleted As GetVerificarNcontrolDocRegistradoCompletedEventHandler
        
        Public Event UpdateCorrelativoCajaNroControlCompleted As UpdateCorrelativoCajaNroControlCompletedEventHandler
        
        Public Event CreateFormaLibreDeterrioradaCompleted As CreateFormaLibreDeterrioradaCompletedEventHandler
        
        ''' <summary>
        ''' GetTablasFacturasByCodigoCompleted is a prefix of several other Completed events, such
        ''' as GetTablasFacturasByCodigoEsperaCompleted, so text searches for its handlers need the
        ''' whole word.
        ''' </summary>
        Public Event GetTablasFacturasByCodigoCompleted As GetTablasFacturasByCodigoCompletedEventHandler
        
        Public Event CreateUpdateFacturaTransCompleted As CreateUpdateFacturaTransCompletedEventHandler
        
        Public Event CreateUpdateFacturaenEsperaTransCompleted As CreateUpdateFacturaenEsperaTransCompletedEventHandler
        
        Public Event GetFacturaExistePOSCompleted As GetFacturaExistePOSCompletedEventHandler
        
        Public Event GetFacturaLineExistenciaCompleted As GetFacturaLineExistenciaCompletedEventHandler
        
        Public Event UpdateCorrelativoCajaFacturaCompleted As UpdateCorrelativoCajaFacturaCompletedEventHandler
        
        Public Event DeleteFacturasEnEsperaCompleted As DeleteFacturasEnEsperaCompletedEventHandler
        
        Public Event GetFacturasenEsperaNuevoCompleted As GetFacturasenEsperaNuevoCompletedEventHandler
        
        Public Event GetFacturaLineEnEsperaNewCompleted As GetFacturaLineEnEsperaNewCompletedEventHandler
        
        Public Event GetFacturasenEsperaAutoServicioClienteCompleted As GetFacturasenEsperaAutoServicioClienteCompletedEventHandler
        
        Public Event GetTablasFacturasByCodigoEsperaCompleted As GetTablasFacturasByCodigoEsperaCompletedEventHandler
        
        Public Event GetTablasFacturasByCodigoACopiarCompleted As GetTablasFacturasByCodigoACopiarCompletedEventHandler
        
        Public Event UpdateFacturaEsperaPermanenteCompleted As UpdateFacturaEsperaPermanenteCompletedEventHandler
        
        Public Event GetVerificaFacturaEnEsperaCompleted As GetVerificaFacturaEnEsperaCompletedEventHandler
        
        Public Event UpdateImpresoTicketOrdenDespachoCompleted As UpdateImpresoTicketOrdenDespachoCompletedEventHandler
        
        Public Event CreateUpdateCobroTransCompleted As CreateUpdateCobroTransCompletedEventHandler
        
        Public Event GetFacturasCreditoCompleted As GetFacturasCreditoCompletedEventHandler
        
        Public Event GetCamposAdicionalFactElectronicaCompleted As GetCamposAdicionalFactElectronicaCompletedEventHandler
        
        Public Event GetFormatosFactElectronicaCompleted As GetFormatosFactElectronicaCompletedEventHandler
        
        Public Event EnviarDocumentoElectNovusCompleted As EnviarDocumentoElectNovusCompletedEventHandler
        
        ''' <summary>
        ''' LoginUniditalCompleted keeps the spelling of its operation, unlike the Unidigital events
        ''' that follow it.
        ''' </summary>
        Public Event LoginUniditalCompleted As LoginUniditalCompletedEventHandler
        
        Public Event ObtenerInformacionUnidigitalCompleted As ObtenerInformacionUnidigitalCompletedEventHandler
        
        Public Event EnviarDocumentoUnidigitalCompleted As EnviarDocumentoUnidigitalCompletedEventHandler
        
        Public Event GetFacturasHDRFactElectCompleted As GetFacturasHDRFactElectCompletedEventHandler
        
        Public Event GetTablasFacturasByCodigoFactElectCompleted As GetTablasFacturasByCodigoFactElectCompletedEventHandler
        
        Public Event GetTablasCobrossByCodigoFactElectCompleted As GetTablasCobrossByCodigoFactElectCompletedEventHandler
        
        Public Event GetNotasCreditoHDRFactElectCompleted As GetNotasCreditoHDRFactElectCompletedEventHandler
        
        Public Event GetTablasNotasCreditoByCodigoFactElectCompleted As GetTablasNotasCreditoByCodigoFactElectCompletedEventHandler
        
        Public Event GetNotasDebitoHDRFactElectCompleted As GetNotasDebitoHDRFactElectCompletedEventHandler
        
        Public Event GetTablasNotasDebitoByCodigoFactElectCompleted As GetTablasNotasDebitoByCodigoFactElectCompletedEventHandler
        
        Public Event UpdateDocumentoElectronicoEnviadoUnidigitalCompleted As UpdateDocumentoElectronicoEnviadoUnidigitalCompletedEventHandler
        
        Public Event GetDocumentoElectAsignarNroControlCompleted As GetDocumentoElectAsignarNroControlCompletedEventHandler
        
        Public Event UpdateNroControlDocumentoElectronicoUnidigitalCompleted As UpdateNroControlDocumentoElectronicoUnidigitalCompletedEventHandler
        
        Public Event InsertFacturaEnEsperaPedidoCotizacionProfitCompleted As InsertFacturaEnEsperaPedidoCotizacionProfitCompletedEventHandler
        
        ''' <summary>
        ''' Detaching handlers before a FRONTWS instance is dropped lets the forms that subscribed
        ''' be reclaimed independently of the proxy.
        ''' </summary>
        Public Event GetFormaPagoPorCajaCompleted As GetFormaPagoPorCajaCompletedEventHandler
        
        Public Event GetNCreditoFormaPagoCompleted As GetNCreditoFormaPagoCompletedEventHandler
        
        Public Event GetDatosFacturaIGTFCompleted As GetDatosFacturaIGTFCompletedEventHandler
        
        Public Event GetDatosCobrosIGTFCompleted As GetDatosCobrosIGTFCompletedEventHandler
        
        Public Event GetComparativoIGTFCompleted As GetComparativoIGTFCompletedEventHandler
        
        Public Event GetCondicionesDePagoCompleted As GetCondicionesDePagoCompletedEventHandler
        
        Public Event GetCondicionesDeCreditoCompleted As GetCondicionesDeCreditoCompletedEventHandler
        
        Public Event GetFormaReintegroPorCajaCompleted As GetFormaReintegroPorCajaCompletedEventHandler
        
        Public Event GetBancoAllCompleted As GetBancoAllCompletedEventHandler
        
        Public Event GetTablasCobrosDenominacionUsByCodigoCompleted As GetTablasCobrosDenominacionUsByCodigoCompletedEventHandler
        
        Public Event GetDenominaciosByCodMonedaCompleted As GetDenominaciosByCodMonedaCompletedEventHandler
        
        Public Event GetValidacionPagoMovilManualCompleted As GetValidacionPagoMovilManualCompletedEventHandler
        
        Public Event GetTablaCobrosByCodigoCompleted As GetTablaCobrosByCodigoCompletedEventHandler
        
        Public Event GetNextNumCobroCompleted As GetNextNumCobroCompletedEventHandler
        
        Public Event UpdateNCreditoAplicadoCompleted As UpdateNCreditoAplicadoCompletedEventHandler
        
        Public Event GetNextCorrelativoReciboCobroCompleted As GetNextCorrelativoReciboCobroCompletedEventHandler
        
        Public Event GetTablasReciboCobroByCodigoCompleted As GetTablasReciboCobroByCodigoCompletedEventHandler
        
        Public Event GetReciboCobroReimpresionCompleted As GetReciboCobroReimpresionCompletedEventHandler
        
        Public Event GetReciboCobroDetalleReimpresionCompleted As GetReciboCobroDetalleReimpresionCompletedEventHandler
        
        Public Event GetTablasReciboCobroByCodigoReimpresionCompleted As GetTablasReciboCobroByCodigoReimpresionCompletedEventHandler
        
        Public Event GetTablaVueltosSelectRowCompleted As GetTablaVueltosSelectRowCompletedEventHandler
        
        Public Event GetNextNumReintegroCompleted As GetNextNumReintegroCompletedEventHandler
        
        Public Event GetTablaReitegroByCodigoCompleted As GetTablaReitegroByCodigoCompletedEventHandler
        
        Public Event GetTablasNCreditoByCodigoCompleted As GetTablasNCreditoByCodigoCompletedEventHandler
        
        Public Event GetTablasFacturasByCodigoNCCompleted As GetTablasFacturasByCodigoNCCompletedEventHandler
        
        Public Event GetCodCajaByFacturaCompleted As GetCodCajaByFacturaCompletedEventHandler
        
        Public Event GetListaFacturasByCodCajaNCCompleted As GetListaFacturasByCodCajaNCCompletedEventHandler
        
        Public Event CreateUpdateNotaCreditoTransCompleted As CreateUpdateNotaCreditoTransCompletedEventHandler
        
        ''' <summary>
        ''' As the last event declared, this one ends the list that mirrors the slot list; a new
        ''' operation's event belongs here only if its slot is also added at the end of the slot
        ''' list, keeping the two orders aligned.
        ''' </summary>
        Public Event UpdateCorrelativoCajaNotaCreditoCompleted As UpdateCorrelativoCajaNotaCreditoCompletedEventHandler
        
    End Class
    
End Namespace
