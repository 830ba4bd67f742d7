Namespace Servicio
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetInfoAppPOSCompletedEventHandler(ByVal sender As Object, ByVal e As GetInfoAppPOSCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetInfoPlantillaWhsAppCompletedEventHandler(ByVal sender As Object, ByVal e As GetInfoPlantillaWhsAppCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetListaArticuloContenidoPorPromocionCompletedEventHandler(ByVal sender As Object, ByVal e As GetListaArticuloContenidoPorPromocionCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetListaCombosyPromocionesActivasCompletedEventHandler(ByVal sender As Object, ByVal e As GetListaCombosyPromocionesActivasCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetListaFacturasByCodCajaNCCompletedEventHandler(ByVal sender As Object, ByVal e As GetListaFacturasByCodCajaNCCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetListaMaterialesHDRLINEByIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetListaMaterialesHDRLINEByIDCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetListaMaterialesHDR_ALLCompletedEventHandler(ByVal sender As Object, ByVal e As GetListaMaterialesHDR_ALLCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetListaMaterialesHLine_CodListaCompletedEventHandler(ByVal sender As Object, ByVal e As GetListaMaterialesHLine_CodListaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetListasDePrecioVentaCompletedEventHandler(ByVal sender As Object, ByVal e As GetListasDePrecioVentaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetLoteByCodigoCompletedEventHandler(ByVal sender As Object, ByVal e As GetLoteByCodigoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetLoteByNumfacturaCompletedEventHandler(ByVal sender As Object, ByVal e As GetLoteByNumfacturaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetLotesByCodArticuloCompletedEventHandler(ByVal sender As Object, ByVal e As GetLotesByCodArticuloCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetLotesByCodArticuloNCCompletedEventHandler(ByVal sender As Object, ByVal e As GetLotesByCodArticuloNCCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetLotesDisponiblesByMetodoGestionInvCompletedEventHandler(ByVal sender As Object, ByVal e As GetLotesDisponiblesByMetodoGestionInvCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetMarcaAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetMarcaAllCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetMedioDeEnvioActivosAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetMedioDeEnvioActivosAllCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetMenuCategoriasCompletedEventHandler(ByVal sender As Object, ByVal e As GetMenuCategoriasCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetMenuItemTodosCompletedEventHandler(ByVal sender As Object, ByVal e As GetMenuItemTodosCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetMenuSubcategoriasCompletedEventHandler(ByVal sender As Object, ByVal e As GetMenuSubcategoriasCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetMesasAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetMesasAllCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetMesasAreasActivasCompletedEventHandler(ByVal sender As Object, ByVal e As GetMesasAreasActivasCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetMonedasTiendaAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetMonedasTiendaAllCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetMotivosCambioPrecioActivosCompletedEventHandler(ByVal sender As Object, ByVal e As GetMotivosCambioPrecioActivosCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetMotivosDescuentosActivosCompletedEventHandler(ByVal sender As Object, ByVal e As GetMotivosDescuentosActivosCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetMotivosNotaCreditoActivoCompletedEventHandler(ByVal sender As Object, ByVal e As GetMotivosNotaCreditoActivoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetMotivosNotaDebitoActivoCompletedEventHandler(ByVal sender As Object, ByVal e As GetMotivosNotaDebitoActivoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetNCreditoFormaPagoCompletedEventHandler(ByVal sender As Object, ByVal e As GetNCreditoFormaPagoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetNextAperturaCajaNumberNewCompletedEventHandler(ByVal sender As Object, ByVal e As GetNextAperturaCajaNumberNewCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetNextCorrelativoCotizacionCompletedEventHandler(ByVal sender As Object, ByVal e As GetNextCorrelativoCotizacionCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetNextCorrelativoReciboAnticipoClienteCompletedEventHandler(ByVal sender As Object, ByVal e As GetNextCorrelativoReciboAnticipoClienteCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetNextCorrelativoReciboCobroCompletedEventHandler(ByVal sender As Object, ByVal e As GetNextCorrelativoReciboCobroCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetNextMesaNumberCompletedEventHandler(ByVal sender As Object, ByVal e As GetNextMesaNumberCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetNextNroControlCompletedEventHandler(ByVal sender As Object, ByVal e As GetNextNroControlCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetNextNroControlNotaDebitoCompletedEventHandler(ByVal sender As Object, ByVal e As GetNextNroControlNotaDebitoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetNextNumCobroCompletedEventHandler(ByVal sender As Object, ByVal e As GetNextNumCobroCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetNextNumReintegroCompletedEventHandler(ByVal sender As Object, ByVal e As GetNextNumReintegroCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetNextNumTicketCashBackCorrelativoCompletedEventHandler(ByVal sender As Object, ByVal e As GetNextNumTicketCashBackCorrelativoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetNextNumberFDCCompletedEventHandler(ByVal sender As Object, ByVal e As GetNextNumberFDCCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetNextNunSeqTraferenciaInternacionalSitefByCajaCompletedEventHandler(ByVal sender As Object, ByVal e As GetNextNunSeqTraferenciaInternacionalSitefByCajaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetNotaDeEntregaPorFacturarCompletedEventHandler(ByVal sender As Object, ByVal e As GetNotaDeEntregaPorFacturarCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetNotaDeEntregaPorFacturarDetalleCompletedEventHandler(ByVal sender As Object, ByVal e As GetNotaDeEntregaPorFacturarDetalleCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetNotaDeEntregaPorFacturarPeriodosAnterioresCompletedEventHandler(ByVal sender As Object, ByVal e As GetNotaDeEntregaPorFacturarPeriodosAnterioresCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetNotaDeEntregaPorFacturarPeriodosAnterioresRecordatorioCompletedEventHandler(ByVal sender As Object, ByVal e As GetNotaDeEntregaPorFacturarPeriodosAnterioresRecordatorioCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetNotaDeEntregaPorFacturarPeriodosAnterioresReporteCompletedEventHandler(ByVal sender As Object, ByVal e As GetNotaDeEntregaPorFacturarPeriodosAnterioresReporteCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetNotasCreditoHDRFactElectCompletedEventHandler(ByVal sender As Object, ByVal e As GetNotasCreditoHDRFactElectCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetNotasDebitoHDRFactElectCompletedEventHandler(ByVal sender As Object, ByVal e As GetNotasDebitoHDRFactElectCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetNroTicketSorteoNextSorteoNumberCompletedEventHandler(ByVal sender As Object, ByVal e As GetNroTicketSorteoNextSorteoNumberCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetNumerosNotificacionSMSCompletedEventHandler(ByVal sender As Object, ByVal e As GetNumerosNotificacionSMSCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetOrdenesAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetOrdenesAllCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetPagosEsperaEcommerceCompletedEventHandler(ByVal sender As Object, ByVal e As GetPagosEsperaEcommerceCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetPaisesCompletedEventHandler(ByVal sender As Object, ByVal e As GetPaisesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetParametrizacionBalanzasSelectByCodigoCompletedEventHandler(ByVal sender As Object, ByVal e As GetParametrizacionBalanzasSelectByCodigoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetParametrizacionComandasCompletedEventHandler(ByVal sender As Object, ByVal e As GetParametrizacionComandasCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetParametrizacionFidelizacionCompletedEventHandler(ByVal sender As Object, ByVal e As GetParametrizacionFidelizacionCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetParametrizacionPromocionesCompletedEventHandler(ByVal sender As Object, ByVal e As GetParametrizacionPromocionesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetParametrizacionSelectAllAutoServicioCompletedEventHandler(ByVal sender As Object, ByVal e As GetParametrizacionSelectAllAutoServicioCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetParametrizacionSelectAllAutopagoCompletedEventHandler(ByVal sender As Object, ByVal e As GetParametrizacionSelectAllAutopagoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetParametrizacionSelectAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetParametrizacionSelectAllCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetPaseBovedaCompletedEventHandler(ByVal sender As Object, ByVal e As GetPaseBovedaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetPaseBovedaCorrelativoCompletedEventHandler(ByVal sender As Object, ByVal e As GetPaseBovedaCorrelativoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetPasesBovedaSelectAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetPasesBovedaSelectAllCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetPromocionHdrSelectCompletedEventHandler(ByVal sender As Object, ByVal e As GetPromocionHdrSelectCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetPromocionHdrSelectTodasCompletedEventHandler(ByVal sender As Object, ByVal e As GetPromocionHdrSelectTodasCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetPromocionLineDetalleByCodigoCompletedEventHandler(ByVal sender As Object, ByVal e As GetPromocionLineDetalleByCodigoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetPromocionPorFormaDePagoActivasCompletedEventHandler(ByVal sender As Object, ByVal e As GetPromocionPorFormaDePagoActivasCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetPromocionesActivasByArticuloCompletedEventHandler(ByVal sender As Object, ByVal e As GetPromocionesActivasByArticuloCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetRecetaHdrLineCompletedEventHandler(ByVal sender As Object, ByVal e As GetRecetaHdrLineCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetReciboCobroDetalleReimpresionCompletedEventHandler(ByVal sender As Object, ByVal e As GetReciboCobroDetalleReimpresionCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetReciboCobroReimpresionCompletedEventHandler(ByVal sender As Object, ByVal e As GetReciboCobroReimpresionCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetRepartidoresActivosAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetRepartidoresActivosAllCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetRetencionAllByCodClienteCompletedEventHandler(ByVal sender As Object, ByVal e As GetRetencionAllByCodClienteCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetRetencionAllByCodigoCompletedEventHandler(ByVal sender As Object, ByVal e As GetRetencionAllByCodigoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetRetencionAllByTipoRetCompletedEventHandler(ByVal sender As Object, ByVal e As GetRetencionAllByTipoRetCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetRetencionesAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetRetencionesAllCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetRutaImpresionDespachoByUbicacionCompletedEventHandler(ByVal sender As Object, ByVal e As GetRutaImpresionDespachoByUbicacionCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetSaldoAFavorClienteCompletedEventHandler(ByVal sender As Object, ByVal e As GetSaldoAFavorClienteCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetSaldoAFavorCliente_EstadoCuentaCompletedEventHandler(ByVal sender As Object, ByVal e As GetSaldoAFavorCliente_EstadoCuentaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetSapVendedoresByIdCompletedEventHandler(ByVal sender As Object, ByVal e As GetSapVendedoresByIdCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetSerialSolicitadoCompletedEventHandler(ByVal sender As Object, ByVal e As GetSerialSolicitadoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetSorteoSelectByCodigoCompletedEventHandler(ByVal sender As Object, ByVal e As GetSorteoSelectByCodigoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetSorteosActivosSelectAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetSorteosActivosSelectAllCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetStructuraTablasCierreCompletedEventHandler(ByVal sender As Object, ByVal e As GetStructuraTablasCierreCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetSubgrupo_SelectAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetSubgrupo_SelectAllCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTablaCobrosByCodigoCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablaCobrosByCodigoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTablaReitegroByCodigoCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablaReitegroByCodigoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTablaVueltosSelectRowCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablaVueltosSelectRowCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTablasCobrosDenominacionUsByCodigoCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasCobrosDenominacionUsByCodigoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTablasCobrossByCodigoFactElectCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasCobrossByCodigoFactElectCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTablasCotizacionByCodigoEsperaNewCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasCotizacionByCodigoEsperaNewCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTablasDocumentoByCodigoReimprimirCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasDocumentoByCodigoReimprimirCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTablasFacturasByCodigoACopiarCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasFacturasByCodigoACopiarCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTablasFacturasByCodigoCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasFacturasByCodigoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTablasFacturasByCodigoEsperaCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasFacturasByCodigoEsperaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTablasFacturasByCodigoFactElectCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasFacturasByCodigoFactElectCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTablasFacturasByCodigoImpresionDespachoCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasFacturasByCodigoImpresionDespachoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTablasFacturasByCodigoNCCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasFacturasByCodigoNCCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTablasFacturasByCodigoNotaDebitoCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasFacturasByCodigoNotaDebitoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTablasNCByCodigoImpresionDespachoCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasNCByCodigoImpresionDespachoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTablasNCreditoByCodigoCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasNCreditoByCodigoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTablasNotaDeEntregaByCodigoCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasNotaDeEntregaByCodigoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTablasNotaDeEntregaPorFacturarCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasNotaDeEntregaPorFacturarCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTablasNotaDebitoByCodigoCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasNotaDebitoByCodigoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTablasNotasCreditoByCodigoFactElectCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasNotasCreditoByCodigoFactElectCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTablasNotasDebitoByCodigoFactElectCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasNotasDebitoByCodigoFactElectCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTablasReciboCobroByCodigoCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasReciboCobroByCodigoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTablasReciboCobroByCodigoReimpresionCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasReciboCobroByCodigoReimpresionCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTicketBalanzaCompletedEventHandler(ByVal sender As Object, ByVal e As GetTicketBalanzaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTicketCashBackFidelizacionCompletedEventHandler(ByVal sender As Object, ByVal e As GetTicketCashBackFidelizacionCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTipoClienteAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetTipoClienteAllCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTipoContribuyentesAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetTipoContribuyentesAllCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTipoEgresoAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetTipoEgresoAllCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTokenCompletedEventHandler(ByVal sender As Object, ByVal e As GetTokenCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTotalFacturadoPorCajaCompletedEventHandler(ByVal sender As Object, ByVal e As GetTotalFacturadoPorCajaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTotalFondoCajaByCodAperturaCompletedEventHandler(ByVal sender As Object, ByVal e As GetTotalFondoCajaByCodAperturaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTotalVentaPorZCompletedEventHandler(ByVal sender As Object, ByVal e As GetTotalVentaPorZCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTotales_OMCompletedEventHandler(ByVal sender As Object, ByVal e As GetTotales_OMCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetUbicacionesArticuloByAlmacenCompletedEventHandler(ByVal sender As Object, ByVal e As GetUbicacionesArticuloByAlmacenCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetUbicacionesByCodArticuloNCCompletedEventHandler(ByVal sender As Object, ByVal e As GetUbicacionesByCodArticuloNCCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetUndMedidaByCodigoCompletedEventHandler(ByVal sender As Object, ByVal e As GetUndMedidaByCodigoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetUndMedidaByCodigoProfitCompletedEventHandler(ByVal sender As Object, ByVal e As GetUndMedidaByCodigoProfitCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetUndMedidaDeVentaDefaultByCodigoCompletedEventHandler(ByVal sender As Object, ByVal e As GetUndMedidaDeVentaDefaultByCodigoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetUnidadesDisponiblesPorSucursalCompletedEventHandler(ByVal sender As Object, ByVal e As GetUnidadesDisponiblesPorSucursalCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetUnidadesMedidaByCodArticuloCompletedEventHandler(ByVal sender As Object, ByVal e As GetUnidadesMedidaByCodArticuloCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetUnidadesMedidaByGrupoUMCompletedEventHandler(ByVal sender As Object, ByVal e As GetUnidadesMedidaByGrupoUMCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetValidacionPagoMovilManualCompletedEventHandler(ByVal sender As Object, ByVal e As GetValidacionPagoMovilManualCompletedEventArgs)
    
End Namespace
