' Carries the outcome of asynchronous service calls from the code that completes them to the
' handlers that consume them. Each delegate fixes a handler signature of sender plus a typed args
' object. Each args class derives from AsyncCompletedEventArgs and stores the raw results array
' next to the error, cancelled flag and user state given to its constructor. A handler reads
' Result, which first calls RaiseExceptionIfNecessary and only then converts element 0 of the
' array to a String, DataSet or Boolean, so a failed or cancelled call surfaces as an exception at
' read time. No instance shares state with another; each holds only its own array reference.
Option Strict Off
Option Explicit On

Namespace ServicioP2K8

    ''' <summary>
    ''' Every handler delegate here has the same two-argument shape: sender is whatever object
    ''' raises the completion, and e is a typed args object whose Result throws on failure. Any
    ''' method with this parameter list can be attached with AddHandler, or with Handles on a
    ''' WithEvents field.
    ''' </summary>
    Public Delegate Sub CreateAjusteProfit2K8CompletedEventHandler(ByVal sender As Object, ByVal e As CreateAjusteProfit2K8CompletedEventArgs)
    Public Delegate Sub CreateDevolucionProveedor2K8CompletedEventHandler(ByVal sender As Object, ByVal e As CreateDevolucionProveedor2K8CompletedEventArgs)
    Public Delegate Sub CreateFacturaCompraProfit2K8CompletedEventHandler(ByVal sender As Object, ByVal e As CreateFacturaCompraProfit2K8CompletedEventArgs)
    Public Delegate Sub CreateGeneracionCompuestosProfit2K8CompletedEventHandler(ByVal sender As Object, ByVal e As CreateGeneracionCompuestosProfit2K8CompletedEventArgs)
    Public Delegate Sub CreateNotaRecepcionProfit2K8CompletedEventHandler(ByVal sender As Object, ByVal e As CreateNotaRecepcionProfit2K8CompletedEventArgs)
    Public Delegate Sub CreateTrasladoOrigenProfit2K8CompletedEventHandler(ByVal sender As Object, ByVal e As CreateTrasladoOrigenProfit2K8CompletedEventArgs)
    Public Delegate Sub CreateTrasladoProfit2K8CompletedEventHandler(ByVal sender As Object, ByVal e As CreateTrasladoProfit2K8CompletedEventArgs)
    Public Delegate Sub CreateUpdateCobroConsolidadoCompletedEventHandler(ByVal sender As Object, ByVal e As CreateUpdateCobroConsolidadoCompletedEventArgs)
    Public Delegate Sub CreateUpdateFacturaTransConsolidadoCompletedEventHandler(ByVal sender As Object, ByVal e As CreateUpdateFacturaTransConsolidadoCompletedEventArgs)
    Public Delegate Sub CreateUpdateNotaCreditoConsolidadoCompletedEventHandler(ByVal sender As Object, ByVal e As CreateUpdateNotaCreditoConsolidadoCompletedEventArgs)
    Public Delegate Sub CreateUpdateParametrizacionesTasaCambioSincCompletedEventHandler(ByVal sender As Object, ByVal e As CreateUpdateParametrizacionesTasaCambioSincCompletedEventArgs)
    ''' <summary>
    ''' A handler with this signature receives GetAnticiposHDRConsolidadoCompletedEventArgs, whose
    ''' Result is a DataSet; reading it on a failed or cancelled call throws instead of returning.
    ''' </summary>
    Public Delegate Sub GetAnticiposHDRConsolidadoCompletedEventHandler(ByVal sender As Object, ByVal e As GetAnticiposHDRConsolidadoCompletedEventArgs)
    Public Delegate Sub GetAnticiposSelectRowConsolidadoCompletedEventHandler(ByVal sender As Object, ByVal e As GetAnticiposSelectRowConsolidadoCompletedEventArgs)
    Public Delegate Sub GetArticuloPorIntegrarProfitCompletedEventHandler(ByVal sender As Object, ByVal e As GetArticuloPorIntegrarProfitCompletedEventArgs)
    Public Delegate Sub GetCategoriasCostoProfitCompletedEventHandler(ByVal sender As Object, ByVal e As GetCategoriasCostoProfitCompletedEventArgs)
    Public Delegate Sub GetClienteSelectRifCompletedEventHandler(ByVal sender As Object, ByVal e As GetClienteSelectRifCompletedEventArgs)
    ''' <summary>
    ''' The args for this handler expose a Boolean Result converted from element 0 by the Visual
    ''' Basic runtime, so Nothing in that slot reaches the handler as False rather than as an error.
    ''' </summary>
    Public Delegate Sub GetCobroExisteConsolidadoCompletedEventHandler(ByVal sender As Object, ByVal e As GetCobroExisteConsolidadoCompletedEventArgs)
    Public Delegate Sub GetDatosFacturaProfitCompletedEventHandler(ByVal sender As Object, ByVal e As GetDatosFacturaProfitCompletedEventArgs)
    Public Delegate Sub GetDepartamentoArticuloPorIntegrarProfitCompletedEventHandler(ByVal sender As Object, ByVal e As GetDepartamentoArticuloPorIntegrarProfitCompletedEventArgs)
    ''' <summary>
    ''' Same Boolean-result shape as the GetCobroExisteConsolidado handler: the value is only
    ''' reachable through Result, so the handler should look at e.Error and e.Cancelled first if it
    ''' wants to avoid an exception.
    ''' </summary>
    Public Delegate Sub GetFacturaExisteConsolidadoCompletedEventHandler(ByVal sender As Object, ByVal e As GetFacturaExisteConsolidadoCompletedEventArgs)
    Public Delegate Sub GetFacturaSerialConsolidadoCompletedEventHandler(ByVal sender As Object, ByVal e As GetFacturaSerialConsolidadoCompletedEventArgs)
    Public Delegate Sub GetFacturasAnuladasProveedorHDRConsolidadoIntegrarCompletedEventHandler(ByVal sender As Object, ByVal e As GetFacturasAnuladasProveedorHDRConsolidadoIntegrarCompletedEventArgs)
    Public Delegate Sub GetFacturasHDRConsolidadoCompletedEventHandler(ByVal sender As Object, ByVal e As GetFacturasHDRConsolidadoCompletedEventArgs)
    Public Delegate Sub GetFacturasPorEnviarDespachoERPCompletedEventHandler(ByVal sender As Object, ByVal e As GetFacturasPorEnviarDespachoERPCompletedEventArgs)
    Public Delegate Sub GetFacturasPorEnviarProfitCompletedEventHandler(ByVal sender As Object, ByVal e As GetFacturasPorEnviarProfitCompletedEventArgs)
    Public Delegate Sub GetFacturasPorEnviarProfitFiscalCompletedEventHandler(ByVal sender As Object, ByVal e As GetFacturasPorEnviarProfitFiscalCompletedEventArgs)
    Public Delegate Sub GetFacturasProveedorHDRConsolidadoIntegrarCompletedEventHandler(ByVal sender As Object, ByVal e As GetFacturasProveedorHDRConsolidadoIntegrarCompletedEventArgs)
    Public Delegate Sub GetGiftCardConsolidadoCompletedEventHandler(ByVal sender As Object, ByVal e As GetGiftCardConsolidadoCompletedEventArgs)
    Public Delegate Sub GetGitfCardSelectCompletedEventHandler(ByVal sender As Object, ByVal e As GetGitfCardSelectCompletedEventArgs)
    Public Delegate Sub GetGrupoArticuloPorIntegrarProfitCompletedEventHandler(ByVal sender As Object, ByVal e As GetGrupoArticuloPorIntegrarProfitCompletedEventArgs)
    Public Delegate Sub GetMarcaArticuloPorIntegrarProfitCompletedEventHandler(ByVal sender As Object, ByVal e As GetMarcaArticuloPorIntegrarProfitCompletedEventArgs)
    ''' <summary>
    ''' Its args carry a Boolean Result converted from element 0 by the Visual Basic runtime, unlike
    ''' the String and DataSet results carried by the args of the neighbouring handlers.
    ''' </summary>
    Public Delegate Sub GetNCExisteConsolidadoCompletedEventHandler(ByVal sender As Object, ByVal e As GetNCExisteConsolidadoCompletedEventArgs)
    Public Delegate Sub GetNCHDRConsolidadoCompletedEventHandler(ByVal sender As Object, ByVal e As GetNCHDRConsolidadoCompletedEventArgs)
    Public Delegate Sub GetNCHDRConsolidadoProfitCompletedEventHandler(ByVal sender As Object, ByVal e As GetNCHDRConsolidadoProfitCompletedEventArgs)
    Public Delegate Sub GetNCHDRConsolidadoProfitFiscalCompletedEventHandler(ByVal sender As Object, ByVal e As GetNCHDRConsolidadoProfitFiscalCompletedEventArgs)
    Public Delegate Sub GetNotaDebitoPorEnviarProfitCompletedEventHandler(ByVal sender As Object, ByVal e As GetNotaDebitoPorEnviarProfitCompletedEventArgs)
    Public Delegate Sub GetNotasEntregaHDRConsolidadoCompletedEventHandler(ByVal sender As Object, ByVal e As GetNotasEntregaHDRConsolidadoCompletedEventArgs)
    Public Delegate Sub GetParametrizacionIntegracionCompletedEventHandler(ByVal sender As Object, ByVal e As GetParametrizacionIntegracionCompletedEventArgs)
    Public Delegate Sub GetParametrizacionSelectAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetParametrizacionSelectAllCompletedEventArgs)
    Public Delegate Sub GetProveedorSelectRifCompletedEventHandler(ByVal sender As Object, ByVal e As GetProveedorSelectRifCompletedEventArgs)
    Public Delegate Sub GetSubGrupoArticuloPorIntegrarProfitCompletedEventHandler(ByVal sender As Object, ByVal e As GetSubGrupoArticuloPorIntegrarProfitCompletedEventArgs)
    Public Delegate Sub GetTablaCobrosByCodigoConsolidadoCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablaCobrosByCodigoConsolidadoCompletedEventArgs)
    Public Delegate Sub GetTablaCobrosByCodigoConsolidadoProfit2K8CompletedEventHandler(ByVal sender As Object, ByVal e As GetTablaCobrosByCodigoConsolidadoProfit2K8CompletedEventArgs)
    Public Delegate Sub GetTablaCobrosHDRConsolidadoCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablaCobrosHDRConsolidadoCompletedEventArgs)
    Public Delegate Sub GetTablaCobrosHDRConsolidadoProfitCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablaCobrosHDRConsolidadoProfitCompletedEventArgs)
    Public Delegate Sub GetTablaCobrosHDRConsolidadoProfitFiscalCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablaCobrosHDRConsolidadoProfitFiscalCompletedEventArgs)
    Public Delegate Sub GetTablasFacturasAnuladaProveedorByCodigoConsolidadoIntegrarCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasFacturasAnuladaProveedorByCodigoConsolidadoIntegrarCompletedEventArgs)
    Public Delegate Sub GetTablasFacturasByCodigoConsolidadoCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasFacturasByCodigoConsolidadoCompletedEventArgs)
    Public Delegate Sub GetTablasFacturasByCodigoConsolidadoProfit2K8CompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasFacturasByCodigoConsolidadoProfit2K8CompletedEventArgs)
    Public Delegate Sub GetTablasFacturasProveedorByCodigoConsolidadoIntegrarCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasFacturasProveedorByCodigoConsolidadoIntegrarCompletedEventArgs)
    Public Delegate Sub GetTablasNCreditoByCodigoConsolidadoCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasNCreditoByCodigoConsolidadoCompletedEventArgs)
    Public Delegate Sub GetTablasNCreditoByCodigoConsolidadoProfit2K8CompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasNCreditoByCodigoConsolidadoProfit2K8CompletedEventArgs)
    Public Delegate Sub GetTablasNotasDebitoByCodigoConsolidadoProfit2K8CompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasNotasDebitoByCodigoConsolidadoProfit2K8CompletedEventArgs)
    Public Delegate Sub GetTablasNotasEntregaByCodigoConsolidadoCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasNotasEntregaByCodigoConsolidadoCompletedEventArgs)
    Public Delegate Sub GetTablasNotasEntregaIntegradaCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasNotasEntregaIntegradaCompletedEventArgs)
    Public Delegate Sub GetTablasReciboCobroByNroCobroConsolidadoCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasReciboCobroByNroCobroConsolidadoCompletedEventArgs)
    Public Delegate Sub GetTablasTrasladosMercanciaConsolidadoIntegrarCompletedEventHandler(ByVal sender As Object, ByVal e As GetTablasTrasladosMercanciaConsolidadoIntegrarCompletedEventArgs)
    Public Delegate Sub GetTrasladosMercanciaHDRConsolidadoIntegrarCompletedEventHandler(ByVal sender As Object, ByVal e As GetTrasladosMercanciaHDRConsolidadoIntegrarCompletedEventArgs)
    ''' <summary>
    ''' Handlers of this type receive a String Result; a completed call can still deliver Nothing
    ''' there, so Nothing on its own is not a failure signal.
    ''' </summary>
    Public Delegate Sub InsertFacturaEnEsperaPedidoCotizacionProfitCompletedEventHandler(ByVal sender As Object, ByVal e As InsertFacturaEnEsperaPedidoCotizacionProfitCompletedEventArgs)
    Public Delegate Sub InsertFacturaRealizadaProfitCompletedEventHandler(ByVal sender As Object, ByVal e As InsertFacturaRealizadaProfitCompletedEventArgs)
    Public Delegate Sub ProfitAnularFacturaProveedor2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitAnularFacturaProveedor2K8CompletedEventArgs)
    Public Delegate Sub ProfitGetAjustes2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetAjustes2K8CompletedEventArgs)
    Public Delegate Sub ProfitGetAlmacenes2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetAlmacenes2K8CompletedEventArgs)
    Public Delegate Sub ProfitGetArticulosAll2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetArticulosAll2K8CompletedEventArgs)
    Public Delegate Sub ProfitGetArticulosAll2K8TransaccionalCompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetArticulosAll2K8TransaccionalCompletedEventArgs)
    Public Delegate Sub ProfitGetBancos2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetBancos2K8CompletedEventArgs)
    Public Delegate Sub ProfitGetCajas2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetCajas2K8CompletedEventArgs)
    Public Delegate Sub ProfitGetClientesTransaccionalCompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetClientesTransaccionalCompletedEventArgs)
    Public Delegate Sub ProfitGetClientesTransaccionalUnicoCompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetClientesTransaccionalUnicoCompletedEventArgs)
    Public Delegate Sub ProfitGetCondicionCredito2k8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetCondicionCredito2k8CompletedEventArgs)
    Public Delegate Sub ProfitGetCuentasBancos2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetCuentasBancos2K8CompletedEventArgs)
    Public Delegate Sub ProfitGetDatosTarjeta2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetDatosTarjeta2K8CompletedEventArgs)
    Public Delegate Sub ProfitGetDevolucionesProveedor2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetDevolucionesProveedor2K8CompletedEventArgs)
    Public Delegate Sub ProfitGetExistenciaByAlmacen2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetExistenciaByAlmacen2K8CompletedEventArgs)
    Public Delegate Sub ProfitGetExistenciasLote2k8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetExistenciasLote2k8CompletedEventArgs)
    Public Delegate Sub ProfitGetExistenciasLote2k8TransaccionalCompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetExistenciasLote2k8TransaccionalCompletedEventArgs)
    Public Delegate Sub ProfitGetFacturasCompra2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetFacturasCompra2K8CompletedEventArgs)
    Public Delegate Sub ProfitGetFacturasProfitDsALLCompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetFacturasProfitDsALLCompletedEventArgs)
    Public Delegate Sub ProfitGetFacturasSincronizarCompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetFacturasSincronizarCompletedEventArgs)
    Public Delegate Sub ProfitGetGeneracionCompuestos2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetGeneracionCompuestos2K8CompletedEventArgs)
    Public Delegate Sub ProfitGetGeneracionCompuestosRenglones2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetGeneracionCompuestosRenglones2K8CompletedEventArgs)
    Public Delegate Sub ProfitGetImpuestos2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetImpuestos2K8CompletedEventArgs)
    Public Delegate Sub ProfitGetMonedas2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetMonedas2K8CompletedEventArgs)
    Public Delegate Sub ProfitGetNotaRecepcion2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetNotaRecepcion2K8CompletedEventArgs)
    Public Delegate Sub ProfitGetPedidosOrCotizacionDsALLCompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetPedidosOrCotizacionDsALLCompletedEventArgs)
    Public Delegate Sub ProfitGetPedidosOrCotizacionesCompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetPedidosOrCotizacionesCompletedEventArgs)
    Public Delegate Sub ProfitGetPrecios2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetPrecios2K8CompletedEventArgs)
    Public Delegate Sub ProfitGetPrecios2K8TransaccionalCompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetPrecios2K8TransaccionalCompletedEventArgs)
    Public Delegate Sub ProfitGetRetenciones2k8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetRetenciones2k8CompletedEventArgs)
    Public Delegate Sub ProfitGetTarjetas2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetTarjetas2K8CompletedEventArgs)
    Public Delegate Sub ProfitGetTasa2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetTasa2K8CompletedEventArgs)
    Public Delegate Sub ProfitGetTrasladoRenglones2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetTrasladoRenglones2K8CompletedEventArgs)
    Public Delegate Sub ProfitGetTraslados2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetTraslados2K8CompletedEventArgs)
    Public Delegate Sub ProfitGetVendedores2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetVendedores2K8CompletedEventArgs)
    ''' <summary>
    ''' sender is typed Object, so a handler shared between several delegates must cast it before
    ''' using members of the raising object; this delegate's args carry a String Result.
    ''' </summary>
    Public Delegate Sub ProfitIntegrarAdelanto2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitIntegrarAdelanto2K8CompletedEventArgs)
    Public Delegate Sub ProfitIntegrarArticuloCompletedEventHandler(ByVal sender As Object, ByVal e As ProfitIntegrarArticuloCompletedEventArgs)
    Public Delegate Sub ProfitIntegrarCliente2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitIntegrarCliente2K8CompletedEventArgs)
    Public Delegate Sub ProfitIntegrarCobro2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitIntegrarCobro2K8CompletedEventArgs)
    Public Delegate Sub ProfitIntegrarDepartamentoArticuloCompletedEventHandler(ByVal sender As Object, ByVal e As ProfitIntegrarDepartamentoArticuloCompletedEventArgs)
    Public Delegate Sub ProfitIntegrarFactura2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitIntegrarFactura2K8CompletedEventArgs)
    Public Delegate Sub ProfitIntegrarFacturaProveedor2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitIntegrarFacturaProveedor2K8CompletedEventArgs)
    Public Delegate Sub ProfitIntegrarGrupoArticuloCompletedEventHandler(ByVal sender As Object, ByVal e As ProfitIntegrarGrupoArticuloCompletedEventArgs)
    Public Delegate Sub ProfitIntegrarMarcaArticuloCompletedEventHandler(ByVal sender As Object, ByVal e As ProfitIntegrarMarcaArticuloCompletedEventArgs)
    Public Delegate Sub ProfitIntegrarNotaCredito2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitIntegrarNotaCredito2K8CompletedEventArgs)
    Public Delegate Sub ProfitIntegrarNotaDebito2k8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitIntegrarNotaDebito2k8CompletedEventArgs)
    Public Delegate Sub ProfitIntegrarNotaDespacho2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitIntegrarNotaDespacho2K8CompletedEventArgs)
    Public Delegate Sub ProfitIntegrarNotaEntrega2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitIntegrarNotaEntrega2K8CompletedEventArgs)
    Public Delegate Sub ProfitIntegrarPrveedor2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitIntegrarPrveedor2K8CompletedEventArgs)
    Public Delegate Sub ProfitIntegrarSubGrupoArticuloCompletedEventHandler(ByVal sender As Object, ByVal e As ProfitIntegrarSubGrupoArticuloCompletedEventArgs)
    Public Delegate Sub ProfitIntegrarTrasladoMercancia2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitIntegrarTrasladoMercancia2K8CompletedEventArgs)
    Public Delegate Sub ProfitSincronizarAlmacen2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarAlmacen2K8CompletedEventArgs)
    Public Delegate Sub ProfitSincronizarArticulos2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarArticulos2K8CompletedEventArgs)
    Public Delegate Sub ProfitSincronizarBancos2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarBancos2K8CompletedEventArgs)
    Public Delegate Sub ProfitSincronizarCajas2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarCajas2K8CompletedEventArgs)
    Public Delegate Sub ProfitSincronizarClientesTransaccional2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarClientesTransaccional2K8CompletedEventArgs)
    Public Delegate Sub ProfitSincronizarCondicionCredito2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarCondicionCredito2K8CompletedEventArgs)
    Public Delegate Sub ProfitSincronizarCuentasBancos2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarCuentasBancos2K8CompletedEventArgs)
    Public Delegate Sub ProfitSincronizarExistencias2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarExistencias2K8CompletedEventArgs)
    Public Delegate Sub ProfitSincronizarExistenciasLote2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarExistenciasLote2K8CompletedEventArgs)
    Public Delegate Sub ProfitSincronizarImpuestos2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarImpuestos2K8CompletedEventArgs)
    Public Delegate Sub ProfitSincronizarMonedas2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarMonedas2K8CompletedEventArgs)
    Public Delegate Sub ProfitSincronizarPrecios2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarPrecios2K8CompletedEventArgs)
    Public Delegate Sub ProfitSincronizarRetenciones2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarRetenciones2K8CompletedEventArgs)
    Public Delegate Sub ProfitSincronizarTarjetas2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarTarjetas2K8CompletedEventArgs)
    Public Delegate Sub ProfitSincronizarTasaCambio2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarTasaCambio2K8CompletedEventArgs)
    Public Delegate Sub ProfitSincronizarUnidadesConsolidadoCompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarUnidadesConsolidadoCompletedEventArgs)
    Public Delegate Sub ProfitSincronizarVendedor2K8CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarVendedor2K8CompletedEventArgs)
    Public Delegate Sub SincronizarEntradaTransaccionalProfit2K8CompletedEventHandler(ByVal sender As Object, ByVal e As SincronizarEntradaTransaccionalProfit2K8CompletedEventArgs)
    ''' <summary>
    ''' Delegates are reference types whose invocation list can hold several handlers; each attached
    ''' method receives the same e, and therefore the same results array and the same DataSet or
    ''' String.
    ''' </summary>
    Public Delegate Sub UpdateAjustesProfit2K8CompletedEventHandler(ByVal sender As Object, ByVal e As UpdateAjustesProfit2K8CompletedEventArgs)
    Public Delegate Sub UpdateAnticipoEnviadoProfitCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateAnticipoEnviadoProfitCompletedEventArgs)
    Public Delegate Sub UpdateArticuloIntegradoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateArticuloIntegradoCompletedEventArgs)
    Public Delegate Sub UpdateCobroEnviadoASAPConsolidadoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateCobroEnviadoASAPConsolidadoCompletedEventArgs)
    Public Delegate Sub UpdateCobroEnviadoASAPConsolidadoProfitCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateCobroEnviadoASAPConsolidadoProfitCompletedEventArgs)
    Public Delegate Sub UpdateCobroEnviadoASAPConsolidadoProfitFiscalCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateCobroEnviadoASAPConsolidadoProfitFiscalCompletedEventArgs)
    Public Delegate Sub UpdateDepartamentoArticuloIntegradoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateDepartamentoArticuloIntegradoCompletedEventArgs)
    Public Delegate Sub UpdateDevolucionProveedorProfit2K8CompletedEventHandler(ByVal sender As Object, ByVal e As UpdateDevolucionProveedorProfit2K8CompletedEventArgs)
    Public Delegate Sub UpdateExistenciaConsolidadoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateExistenciaConsolidadoCompletedEventArgs)
    Public Delegate Sub UpdateFacturaAnuladaProveedorIntegradoProfitCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateFacturaAnuladaProveedorIntegradoProfitCompletedEventArgs)
    Public Delegate Sub UpdateFacturaCompraProfit2K8CompletedEventHandler(ByVal sender As Object, ByVal e As UpdateFacturaCompraProfit2K8CompletedEventArgs)
    Public Delegate Sub UpdateFacturaDespachoEnviadoProfitCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateFacturaDespachoEnviadoProfitCompletedEventArgs)
    Public Delegate Sub UpdateFacturaEnviadoAKLKProfitCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateFacturaEnviadoAKLKProfitCompletedEventArgs)
    Public Delegate Sub UpdateFacturaEnviadoASAPConsolidadoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateFacturaEnviadoASAPConsolidadoCompletedEventArgs)
    Public Delegate Sub UpdateFacturaEnviadoASAPConsolidadoProfitCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateFacturaEnviadoASAPConsolidadoProfitCompletedEventArgs)
    Public Delegate Sub UpdateFacturaEnviadoASAPConsolidadoProfitFiscalCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateFacturaEnviadoASAPConsolidadoProfitFiscalCompletedEventArgs)
    Public Delegate Sub UpdateFacturaProveedorIntegradoProfitCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateFacturaProveedorIntegradoProfitCompletedEventArgs)
    Public Delegate Sub UpdateGeneracionCompuestosProfit2K8CompletedEventHandler(ByVal sender As Object, ByVal e As UpdateGeneracionCompuestosProfit2K8CompletedEventArgs)
    Public Delegate Sub UpdateGiftCardEnviadaProfitCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateGiftCardEnviadaProfitCompletedEventArgs)
    Public Delegate Sub UpdateGrupoArticuloIntegradoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateGrupoArticuloIntegradoCompletedEventArgs)
    ''' <summary>
    ''' Handlers of this type get a String Result; an exception thrown inside the handler itself is
    ''' not caught by anything in its args class.
    ''' </summary>
    Public Delegate Sub UpdateLogErrorIntegradorCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateLogErrorIntegradorCompletedEventArgs)
    Public Delegate Sub UpdateLogErrorIntegradorAnticipoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateLogErrorIntegradorAnticipoCompletedEventArgs)
    Public Delegate Sub UpdateLogErrorIntegradorCobroCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateLogErrorIntegradorCobroCompletedEventArgs)
    Public Delegate Sub UpdateLogErrorIntegradorFactAnuladaProveedorCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateLogErrorIntegradorFactAnuladaProveedorCompletedEventArgs)
    Public Delegate Sub UpdateLogErrorIntegradorFactProveedorCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateLogErrorIntegradorFactProveedorCompletedEventArgs)
    Public Delegate Sub UpdateLogErrorIntegradorGiftCardCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateLogErrorIntegradorGiftCardCompletedEventArgs)
    Public Delegate Sub UpdateLogErrorIntegradorNCCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateLogErrorIntegradorNCCompletedEventArgs)
    Public Delegate Sub UpdateLogErrorIntegradorNotaDebitoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateLogErrorIntegradorNotaDebitoCompletedEventArgs)
    Public Delegate Sub UpdateLogErrorIntegradorNotaEntregaCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateLogErrorIntegradorNotaEntregaCompletedEventArgs)
    Public Delegate Sub UpdateLogErrorIntegradorTrasladoMercanciaCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateLogErrorIntegradorTrasladoMercanciaCompletedEventArgs)
    Public Delegate Sub UpdateMarcaArticuloIntegradoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateMarcaArticuloIntegradoCompletedEventArgs)
    Public Delegate Sub UpdateNCEnviadoASAPConsolidadoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateNCEnviadoASAPConsolidadoCompletedEventArgs)
    Public Delegate Sub UpdateNCEnviadoASAPConsolidadoProfitCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateNCEnviadoASAPConsolidadoProfitCompletedEventArgs)
    Public Delegate Sub UpdateNCEnviadoASAPConsolidadoProfitFiscalCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateNCEnviadoASAPConsolidadoProfitFiscalCompletedEventArgs)
    Public Delegate Sub UpdateNotaDebitoEnviadoASAPConsolidadoProfitCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateNotaDebitoEnviadoASAPConsolidadoProfitCompletedEventArgs)
    Public Delegate Sub UpdateNotaEntregaEnviadoASAPConsolidadoProfitCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateNotaEntregaEnviadoASAPConsolidadoProfitCompletedEventArgs)
    Public Delegate Sub UpdateNotaRecepcionProfit2K8CompletedEventHandler(ByVal sender As Object, ByVal e As UpdateNotaRecepcionProfit2K8CompletedEventArgs)
    Public Delegate Sub UpdatePedidosOrCotizacionEnviadoAKLKProfitCompletedEventHandler(ByVal sender As Object, ByVal e As UpdatePedidosOrCotizacionEnviadoAKLKProfitCompletedEventArgs)
    Public Delegate Sub UpdatePrecioUsdBackoficeTasaSincCompletedEventHandler(ByVal sender As Object, ByVal e As UpdatePrecioUsdBackoficeTasaSincCompletedEventArgs)
    Public Delegate Sub UpdateSubGrupoArticuloIntegradoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateSubGrupoArticuloIntegradoCompletedEventArgs)
    Public Delegate Sub UpdateTrasladoMercanciaIntegradoProfitCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateTrasladoMercanciaIntegradoProfitCompletedEventArgs)
    Public Delegate Sub UpdateTrasladoProfit2K8CompletedEventHandler(ByVal sender As Object, ByVal e As UpdateTrasladoProfit2K8CompletedEventArgs)
    ''' <summary>
    ''' Like every delegate here it is a Sub, so a handler returns nothing and can pass on an
    ''' outcome only through side effects.
    ''' </summary>
    Public Delegate Sub UpdatetClientesSincronizadoTransaccionalCompletedEventHandler(ByVal sender As Object, ByVal e As UpdatetClientesSincronizadoTransaccionalCompletedEventArgs)

    Partial Public Class CreateAjusteProfit2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        ''' <summary>
        ''' Raw return values of the call, kept as Object so one shape fits every operation. Only
        ''' index 0 is ever read, so further elements are ignored, and an empty array makes Result
        ''' throw IndexOutOfRangeException once the error check passes.
        ''' </summary>
        Private results() As Object
        ''' <summary>
        ''' Friend, so only code inside this assembly can build the args; handlers elsewhere receive
        ''' ready-made instances. exception, cancelled and userState go to the base class, while
        ''' results stays here.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps these three as Error, Cancelled and UserState, which handlers
            ' can read without any exception. Passing Nothing and False marks a completed call
            ' whose Result can be read.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference itself, not a copy, so if the creator changes an element
            ' after construction, a later Result read sees the new value.
            Me.results = results
        End Sub
        ''' <summary>
        ''' Computed on every read rather than cached: two reads re-run the error check and the
        ''' conversion, and both return the same String as long as nothing else touches the array.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                ' Must stay before the cast. When Error is set, RaiseExceptionIfNecessary throws
                ' TargetInvocationException with Error as InnerException; otherwise, if Cancelled
                ' is True, it throws InvalidOperationException. Error is checked first, so a call
                ' with both set reports the error. Putting the cast first could throw
                ' NullReferenceException on a Nothing array and hide the real cause.
                Me.RaiseExceptionIfNecessary
                ' CType from Object to String goes through the Visual Basic runtime conversion:
                ' Nothing stays Nothing, a boxed Integer 42 becomes "42", and an object that is
                ' neither a string nor a convertible value, such as a DataSet, throws
                ' InvalidCastException.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class CreateDevolucionProveedor2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        ''' <summary>
        ''' Holds the results for CreateDevolucionProveedor2K8. Result reads only element 0, so a
        ''' one-element array {"X"} yields "X", and in a three-element array elements 1 and 2 stay
        ''' unread.
        ''' </summary>
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class CreateFacturaCompraProfit2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' Result for CreateFacturaCompraProfit2K8 can be Nothing without any error: if element 0
        ''' was Nothing the String conversion returns Nothing, so callers that call string methods
        ''' on it must test for Nothing first.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class CreateGeneracionCompuestosProfit2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' With Option Strict Off, an Object passed in the exception slot compiles and is cast at
        ''' run time. A swapped userState and exception pair therefore fails only when the call
        ''' runs, with InvalidCastException if userState is not an Exception.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class CreateNotaRecepcionProfit2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' MyBase.New must be the first statement of a Visual Basic constructor; it records
        ''' exception, cancelled and userState for CreateNotaRecepcionProfit2K8 before the results
        ''' array is stored.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class CreateTrasladoOrigenProfit2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                ' A cancelled CreateTrasladoOrigenProfit2K8 call with no error makes this line
                ' throw InvalidOperationException, so a handler that wants to treat cancellation
                ' differently should test e.Cancelled before touching Result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class CreateTrasladoProfit2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Example for CreateTrasladoProfit2K8: results {123} with no error gives Result
                ' "123", because the boxed Integer is converted to text; results {Nothing} gives
                ' Nothing, not an empty string.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class CreateUpdateCobroConsolidadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array is not checked for Nothing here. CreateUpdateCobroConsolidado args built
            ' with results Nothing and no error construct fine, but throw NullReferenceException
            ' at the first Result read.
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class CreateUpdateFacturaTransConsolidadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' Every read of Result for CreateUpdateFacturaTransConsolidado re-checks Error and
        ''' Cancelled, so once the call failed, each access throws again. Reading it once into a
        ''' local avoids repeating the check and the conversion.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class CreateUpdateNotaCreditoConsolidadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                ' When Error and Cancelled are both set for CreateUpdateNotaCreditoConsolidado,
                ' the error wins: the thrown TargetInvocationException carries Error as
                ' InnerException, and catching code must unwrap InnerException to see the original
                ' failure.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class CreateUpdateParametrizacionesTasaCambioSincCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Only element 0 becomes the String for
                ' CreateUpdateParametrizacionesTasaCambioSinc. A boxed Boolean True in that slot
                ' converts to "True" rather than throwing, because the runtime conversion accepts
                ' any convertible primitive.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class GetAnticiposHDRConsolidadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' CType to System.Data.DataSet is a plain reference conversion: nothing is copied
                ' or converted, Nothing passes through as Nothing, and any non-DataSet object in
                ' element 0 throws InvalidCastException.
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetAnticiposSelectRowConsolidadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' Returns the very DataSet object held in element 0 on each read, so rows a handler adds
        ''' or removes are visible to any later read of GetAnticiposSelectRowConsolidado's Result.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetArticuloPorIntegrarProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        ''' <summary>
        ''' For GetArticuloPorIntegrarProfit, element 0 must hold a DataSet. A DataTable alone in
        ''' that slot is not accepted, because the cast does not wrap it and throws
        ''' InvalidCastException.
        ''' </summary>
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetClienteSelectRifCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Guards the cast for GetClienteSelectRif: if the array is Nothing after a failed
                ' call, this check turns that case into TargetInvocationException with the failure
                ' inside, instead of a NullReferenceException.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetCobroExisteConsolidadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' CType to Boolean uses the Visual Basic runtime conversion: Nothing gives False,
                ' a boxed Integer 0 gives False and 7 gives True, and the string "True" gives
                ' True. Because Nothing also reads as False, a missing value cannot be told apart
                ' from a real False here.
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
    End Class

    Partial Public Class GetDatosFacturaProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' Friend constructor: code outside this assembly cannot create GetDatosFacturaProfit args,
        ''' so handlers in other assemblies only see instances made here, with Result drawn from the
        ''' array passed at construction.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetDepartamentoArticuloPorIntegrarProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' Result for GetDepartamentoArticuloPorIntegrarProfit may be Nothing or a DataSet with no
        ''' tables. Indexing Tables(0) without first checking Tables.Count throws
        ''' IndexOutOfRangeException.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetFacturaExisteConsolidadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As Boolean
            Get
                ' For GetFacturaExisteConsolidado a failed call never yields a default False:
                ' reading Result throws first, so only a call without Error or Cancelled reaches
                ' the Boolean conversion.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
    End Class

    Partial Public Class GetFacturaSerialConsolidadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The stored array for GetFacturaSerialConsolidado is shared with whoever built it;
            ' replacing element 0 with another DataSet after construction changes what Result
            ' returns.
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetFacturasAnuladasProveedorHDRConsolidadoIntegrarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Example: a completed GetFacturasAnuladasProveedorHDRConsolidadoIntegrar call
                ' whose element 0 is a DataSet with two tables returns that same two-table
                ' DataSet. If element 0 is a String instead, this cast throws
                ' InvalidCastException.
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetFacturasHDRConsolidadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        ''' <summary>
        ''' Element 0 of this array is the only value GetFacturasHDRConsolidado's Result exposes.
        ''' The class offers no accessor for any other element, so extra values in the array stay
        ''' unreachable from outside.
        ''' </summary>
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetFacturasPorEnviarDespachoERPCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passing cancelled True here for GetFacturasPorEnviarDespachoERP makes every later
            ' Result read throw InvalidOperationException even when results holds a DataSet,
            ' because the base check runs before the array is touched.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetFacturasPorEnviarProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Handlers of GetFacturasPorEnviarProfit can read e.Error, e.Cancelled and
                ' e.UserState freely; this call is the only place in the class where those values
                ' become a thrown exception.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetFacturasPorEnviarProfitFiscalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' ReadOnly: a handler cannot assign a new DataSet to Result for
        ''' GetFacturasPorEnviarProfitFiscal. What it returns can only change through the array the
        ''' constructor received.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetFacturasProveedorHDRConsolidadoIntegrarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' userState for GetFacturasProveedorHDRConsolidadoIntegrar is passed unchanged to the base
        ''' class and exposed as UserState, which lets a handler match this completion to the
        ''' request that started it when several are outstanding.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetGiftCardConsolidadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' No defensive copy is made of the GetGiftCardConsolidado DataSet, so two handlers
                ' attached to the same completion receive one object and see each other's edits.
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetGitfCardSelectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' For GetGitfCardSelect, the exception thrown here wraps Error rather than
                ' rethrowing it, so its stack trace starts at this property and the original trace
                ' is found on InnerException.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetGrupoArticuloPorIntegrarProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Storing the array here is what lets GetGrupoArticuloPorIntegrarProfit's Result work.
            ' The base constructor has already run, so Error and Cancelled are set by the time
            ' this line executes.
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetMarcaArticuloPorIntegrarProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        ''' <summary>
        ''' Typed as Object() so GetMarcaArticuloPorIntegrarProfit can hold a DataSet without a
        ''' dedicated field. The real type is checked only at the cast in Result, never at
        ''' construction.
        ''' </summary>
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetNCExisteConsolidadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' GetNCExisteConsolidado converts element 0 with the runtime rules: a String
                ' "False" gives False, a numeric string "1" gives True, and text such as "yes"
                ' that is neither a Boolean word nor a number throws InvalidCastException.
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
    End Class

    Partial Public Class GetNCHDRConsolidadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' Result for GetNCHDRConsolidado is a live getter with no cache. A handler that loops over
        ''' its tables can read it once into a local, so the error check does not repeat on each
        ''' pass.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetNCHDRConsolidadoProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' Same four constructor arguments as every args class here. For GetNCHDRConsolidadoProfit,
        ''' exception Nothing together with cancelled False is the only combination under which
        ''' Result returns instead of throwing.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetNCHDRConsolidadoProfitFiscalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Reaching the cast for GetNCHDRConsolidadoProfitFiscal proves Error is Nothing
                ' and Cancelled is False. The DataSet that follows can still be Nothing, since
                ' that is no error to the base check.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetNotaDebitoPorEnviarProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Example for GetNotaDebitoPorEnviarProfit: results {Nothing} with no error
                ' returns Nothing without throwing, while an empty results array throws
                ' IndexOutOfRangeException at results(0).
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetNotasEntregaHDRConsolidadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        ''' <summary>
        ''' GetNotasEntregaHDRConsolidado keeps its results apart from the base class. The base
        ''' knows nothing about the array and never checks its contents.
        ''' </summary>
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetParametrizacionIntegracionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Me is needed because the parameter has the same name as the field. Without it the
            ' line would assign the parameter to itself and leave the field Nothing, so every
            ' GetParametrizacionIntegracion Result read would throw NullReferenceException.
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetParametrizacionSelectAllCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' For GetParametrizacionSelectAll, Result is the only typed view of the outcome. The same
        ''' DataSet reference comes back on each read, so disposing it in one handler affects every
        ''' later reader.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetProveedorSelectRifCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' A GetProveedorSelectRif handler that catches exceptions from Result should
                ' expect TargetInvocationException for call failures and InvalidOperationException
                ' for cancellation; these are the two types this base method throws.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetSubGrupoArticuloPorIntegrarProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast for GetSubGrupoArticuloPorIntegrarProfit never converts. An instance of
                ' a DataSet subclass in element 0 passes and is typed as DataSet, while a
                ' DataTable or an XML string throws InvalidCastException.
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetTablaCobrosByCodigoConsolidadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' Builds GetTablaCobrosByCodigoConsolidado args in one step. Nothing validates results
        ''' against the return type, so a wrongly typed element 0 goes unnoticed until Result is
        ''' read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetTablaCobrosByCodigoConsolidadoProfit2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        ''' <summary>
        ''' For GetTablaCobrosByCodigoConsolidadoProfit2K8 the field is private and only Result
        ''' reads it, so the array layout is an agreement between this class and its creator:
        ''' element 0 is the DataSet.
        ''' </summary>
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetTablaCobrosHDRConsolidadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Forwards the GetTablaCobrosHDRConsolidado outcome flags to AsyncCompletedEventArgs,
            ' whose Error, Cancelled and UserState are fixed from here on; only the array can
            ' still change behind the args.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetTablaCobrosHDRConsolidadoProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Without this call GetTablaCobrosHDRConsolidadoProfit would return whatever sits
                ' in element 0 even after a failure, letting a handler mistake an incomplete
                ' outcome for success.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetTablaCobrosHDRConsolidadoProfitFiscalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Result for GetTablaCobrosHDRConsolidadoProfitFiscal is typed DataSet, so a
                ' handler can use Tables and Rows directly without its own cast; this cast is
                ' where a type mismatch shows up, as InvalidCastException.
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetTablasFacturasAnuladaProveedorByCodigoConsolidadoIntegrarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' GetTablasFacturasAnuladaProveedorByCodigoConsolidadoIntegrar exposes a single DataSet. A
        ''' handler that needs several tables reads them all from that one object, in the order its
        ''' Tables collection holds them.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetTablasFacturasByCodigoConsolidadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The field for GetTablasFacturasByCodigoConsolidado receives the caller's array
            ' unchanged, even a Nothing array. That case surfaces only at the first Result read,
            ' as NullReferenceException when no error was passed.
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetTablasFacturasByCodigoConsolidadoProfit2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Example for GetTablasFacturasByCodigoConsolidadoProfit2K8: with exception set to
                ' a TimeoutException and cancelled True, this line throws
                ' TargetInvocationException whose InnerException is that TimeoutException, not
                ' InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetTablasFacturasProveedorByCodigoConsolidadoIntegrarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Reads element 0 at the moment of the call, not at construction, so for
                ' GetTablasFacturasProveedorByCodigoConsolidadoIntegrar the returned DataSet
                ' reflects the array's current content.
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetTablasNCreditoByCodigoConsolidadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' GetTablasNCreditoByCodigoConsolidado args accept a results array of any length. The
        ''' class only needs element 0 to exist, so a length of 1 or more works and a length of 0
        ''' fails at read time.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetTablasNCreditoByCodigoConsolidadoProfit2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        ''' <summary>
        ''' Same layout for GetTablasNCreditoByCodigoConsolidadoProfit2K8 as for the other DataSet
        ''' args: one Object array whose first element is cast to DataSet on every Result read.
        ''' </summary>
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetTablasNotasDebitoByCodigoConsolidadoProfit2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' For GetTablasNotasDebitoByCodigoConsolidadoProfit2K8 the property throws rather than
        ''' returning Nothing on failure, so a handler that wants no exception must branch on
        ''' e.Error and e.Cancelled before reading it.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetTablasNotasEntregaByCodigoConsolidadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Calling RaiseExceptionIfNecessary without parentheses is ordinary Visual Basic
                ' for a parameterless Sub. It is the base class's protected method, so only
                ' derived code such as this getter can call it on
                ' GetTablasNotasEntregaByCodigoConsolidado args.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetTablasNotasEntregaIntegradaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Example for GetTablasNotasEntregaIntegrada: if element 0 holds a DataSet with
                ' zero tables, Result returns it as is and Tables.Count is 0; emptiness is not an
                ' error here.
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetTablasReciboCobroByNroCobroConsolidadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stores the results for GetTablasReciboCobroByNroCobroConsolidado once. Nothing in
            ' the class writes the field again, so only outside changes to the array's elements
            ' can change Result.
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetTablasTrasladosMercanciaConsolidadoIntegrarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' For GetTablasTrasladosMercanciaConsolidadoIntegrar, a cancelled completion can still
        ''' carry a results array; Result will not expose it, because the cancelled check fires
        ''' first.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetTrasladosMercanciaHDRConsolidadoIntegrarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' GetTrasladosMercanciaHDRConsolidadoIntegrar's Result is Nothing whenever element 0 is
        ''' Nothing, so a loop over Result.Tables must test for Nothing to avoid
        ''' NullReferenceException.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the same reference each time, so reading Result in two places of one
                ' handler gives one DataSet object, not two equal copies.
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class InsertFacturaEnEsperaPedidoCotizacionProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' For InsertFacturaEnEsperaPedidoCotizacionProfit the String comes from element 0
                ' through the runtime conversion: a boxed Long 1001 comes back as "1001", and a
                ' String comes back unchanged.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class InsertFacturaRealizadaProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                ' InsertFacturaRealizadaProfit handlers get an exception, not Nothing, on failure.
                ' A Nothing Result therefore means the call completed and its first return slot
                ' held Nothing.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitAnularFacturaProveedor2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' ProfitAnularFacturaProveedor2K8 args take userState as Object, so any value, including
        ''' Nothing, reaches the handler unchanged through UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetAjustes2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        ''' <summary>
        ''' ProfitGetAjustes2K8 keeps only the array; there is no separate DataSet field, so every
        ''' Result read casts element 0 again.
        ''' </summary>
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetAlmacenes2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' The returned ProfitGetAlmacenes2K8 DataSet is the creator's object; a handler
                ' that calls Dispose on it or clears its tables affects any other code holding the
                ' same reference.
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetBancos2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' For ProfitGetBancos2K8, cancelled True with no error makes Result throw
                ' InvalidOperationException, even if element 0 holds a complete DataSet.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetCajas2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' ProfitGetCajas2K8 exposes the DataSet only through this getter, so any code that reads
        ''' Result after a failed call, including code that reads properties generically by name,
        ''' gets the exception.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetClientesTransaccionalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The ProfitGetClientesTransaccional array is kept as given. A later ReDim of the
            ' creator's variable makes a new array and does not affect this field, while setting
            ' an element of the original array does.
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetClientesTransaccionalUnicoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' ProfitGetClientesTransaccionalUnico casts but does not inspect the DataSet. The
                ' number of tables or rows is not checked here, so a handler that indexes a fixed
                ' row must check Rows.Count itself.
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetCuentasBancos2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' Outside code cannot change ProfitGetCuentasBancos2K8 args except through the array:
        ''' Error, Cancelled and UserState are set once here, and the base exposes them read-only.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetDatosTarjeta2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' The check for ProfitGetDatosTarjeta2K8 runs on whichever thread reads Result;
                ' the exception propagates into the handler that did the reading, not to the code
                ' that started the call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetDevolucionesProveedor2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        ''' <summary>
        ''' If the ProfitGetDevolucionesProveedor2K8 array carries more than one element, this class
        ''' still reads index 0 only and ignores higher indexes.
        ''' </summary>
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetFacturasCompra2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Example for ProfitGetFacturasCompra2K8: element 0 holding the string "<xml/>"
                ' throws InvalidCastException, because the cast does not parse text into a
                ' DataSet.
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetFacturasProfitDsALLCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' ProfitGetFacturasProfitDsALL returns a reference, so repeated reads cost only the check
        ''' and the cast, never a copy of the DataSet, however many rows it holds.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetFacturasSincronizarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base stores exception as Error. For ProfitGetFacturasSincronizar, passing an
            ' exception together with a valid results array still makes Result throw, because the
            ' check ignores the array.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetGeneracionCompuestos2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' For ProfitGetGeneracionCompuestos2K8 the check sits in the getter rather than
                ' the constructor, so creating args for a failed call never throws; only reading
                ' Result does.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetGeneracionCompuestosRenglones2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' ProfitGetGeneracionCompuestosRenglones2K8 reads element 0 afresh each time; if
                ' the array is Nothing and no error was passed, this line throws
                ' NullReferenceException.
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetImpuestos2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' ProfitGetImpuestos2K8 stores the results after the base call because Visual Basic
            ' requires MyBase.New to come first in a constructor; the order has no effect on what
            ' Result returns.
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetNotaRecepcion2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' ProfitGetNotaRecepcion2K8 args can be built with cancelled True and an exception at
        ''' once; Result then reports the exception, because the base checks Error before Cancelled.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetPedidosOrCotizacionDsALLCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        ''' <summary>
        ''' Private, so ProfitGetPedidosOrCotizacionDsALL handlers reach the DataSet only through
        ''' Result and its checks; no path from outside bypasses RaiseExceptionIfNecessary.
        ''' </summary>
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetPedidosOrCotizacionesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' If element 0 of the ProfitGetPedidosOrCotizaciones array holds Nothing, Result
                ' is Nothing and no exception is thrown, because the cast accepts Nothing for any
                ' reference type.
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetRetenciones2k8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' ProfitGetRetenciones2k8 follows the same read path as the other DataSet args: the base
        ''' check, then a reference cast of element 0, with no formatting or row filtering in
        ''' between.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetTarjetas2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' If a ProfitGetTarjetas2K8 handler swallows every exception from Result, a
                ' cancelled call and a failed call look the same; they differ by type,
                ' InvalidOperationException versus TargetInvocationException.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetTrasladoRenglones2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' ProfitGetTrasladoRenglones2K8 args take the results array as the first parameter; the
        ''' constructor checks neither its length nor the types of its elements.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetTraslados2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' For ProfitGetTraslados2K8, a successful call with a DataSet in element 0 returns
                ' that DataSet; code that edits it and reads Result again sees its own edits.
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitIntegrarAdelanto2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        ''' <summary>
        ''' ProfitIntegrarAdelanto2K8 keeps an Object array although Result is String; the element
        ''' is converted, not just cast, so a number stored there still reads as text.
        ''' </summary>
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitIntegrarArticuloCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Example for ProfitIntegrarArticulo: a boxed Long 1001 in element 0 gives "1001",
                ' a Char "A" gives "A", and a DataRow throws InvalidCastException because it is
                ' not a convertible value.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitIntegrarCliente2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                ' ProfitIntegrarCliente2K8's Result throws before converting. A handler that only
                ' logs failures can read e.Error directly instead of catching and unwrapping
                ' TargetInvocationException.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitIntegrarCobro2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' ProfitIntegrarCobro2K8 returns Nothing when element 0 is Nothing; calling Result.Length
        ''' or Result.Trim then throws NullReferenceException, so test with Is Nothing or
        ''' String.IsNullOrEmpty first.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitIntegrarDepartamentoArticuloCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' ProfitIntegrarDepartamentoArticulo args cannot be built outside this assembly; code in
        ''' another assembly would need InternalsVisibleTo to create them.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitIntegrarFactura2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' For ProfitIntegrarFactura2K8 the conversion to String happens on each read, so
                ' if element 0 is replaced between reads, the two reads return different strings.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitIntegrarFacturaProveedor2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                ' For ProfitIntegrarFacturaProveedor2K8 the check never looks at the String: once
                ' it passes, whatever text element 0 holds is returned as is, and the args class
                ' attaches no meaning to it.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitIntegrarGrupoArticuloCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        ''' <summary>
        ''' ProfitIntegrarGrupoArticulo stores results for later and does nothing else in
        ''' construction, so building the args is cheap and never throws, whether the array is
        ''' Nothing or not.
        ''' </summary>
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitIntegrarMarcaArticuloCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' ProfitIntegrarMarcaArticulo keeps the reference; an array built as New Object()
            ' {"A", "B"} makes Result "A", and "B" is never read.
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitIntegrarNotaCredito2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' The getter of this read-only String for ProfitIntegrarNotaCredito2K8 can throw several
        ''' kinds of exception: TargetInvocationException or InvalidOperationException from the
        ''' check, then NullReferenceException, IndexOutOfRangeException or InvalidCastException
        ''' from reading element 0.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitIntegrarNotaDebito2k8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                ' For ProfitIntegrarNotaDebito2k8 the check repeats on each read, so a handler
                ' that reads Result twice after an error gets two separate
                ' TargetInvocationException objects, both wrapping the same Error.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitIntegrarNotaDespacho2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' ProfitIntegrarNotaDespacho2K8's Result returns a String in element 0 as the same
                ' string object, since the runtime conversion passes strings through unchanged.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitIntegrarNotaEntrega2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' ProfitIntegrarNotaEntrega2K8 args record cancelled as a plain Boolean; False together
        ''' with exception Nothing is the success case, and any other combination makes Result
        ''' throw.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitIntegrarPrveedor2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        ''' <summary>
        ''' ProfitIntegrarPrveedor2K8's array is read only by Result, at index 0, and the field is
        ''' never reassigned after construction.
        ''' </summary>
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitIntegrarSubGrupoArticuloCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                ' For ProfitIntegrarSubGrupoArticulo, InvalidOperationException from this line
                ' means Cancelled was True with no Error; it does not mean element 0 was missing.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitIntegrarTrasladoMercancia2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' For ProfitIntegrarTrasladoMercancia2K8, a boxed Boolean False in element 0 reads
                ' as "False"; the String result does not reveal whether the value was text or was
                ' converted.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitSincronizarAlmacen2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' ProfitSincronizarAlmacen2K8's getter has no side effects beyond the check and the
        ''' conversion, so reading Result never changes the args.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitSincronizarBancos2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' ProfitSincronizarBancos2K8 args pass userState through untouched: whatever object the
        ''' caller supplied, even a mutable one, is the very object later seen in UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitSincronizarCajas2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                ' ProfitSincronizarCajas2K8: because the exception is thrown inside a property
                ' getter, a debugger that evaluates Result in a watch window after a failed call
                ' triggers it too.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitSincronizarClientesTransaccional2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' ProfitSincronizarClientesTransaccional2K8 takes element 0 only: Result is
                ' Nothing if that element is Nothing, otherwise its value converted to text.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitSincronizarCuentasBancos2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' For ProfitSincronizarCuentasBancos2K8, Me.results names the field, while the
            ' unqualified results on the right is the constructor parameter that shadows it.
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitSincronizarRetenciones2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        ''' <summary>
        ''' ProfitSincronizarRetenciones2K8 uses the same Object() field as every other args class
        ''' here, so all of them are constructed with identical arguments and need no per-type code.
        ''' </summary>
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitSincronizarTarjetas2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' ProfitSincronizarTarjetas2K8's Result is the only member the class adds; Error,
        ''' Cancelled and UserState come from the base and never throw.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class SincronizarEntradaTransaccionalProfit2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                ' For SincronizarEntradaTransaccionalProfit2K8 with exception Nothing and
                ' cancelled False, this line does nothing and the getter goes on to convert
                ' element 0.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateAjustesProfit2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' UpdateAjustesProfit2K8: element 0 Nothing yields Nothing, a boxed Integer 0
                ' yields "0", and a DataSet throws InvalidCastException.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateAnticipoEnviadoProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' UpdateAnticipoEnviadoProfit args do no work beyond storing values; the constructor
        ''' cannot fail for any argument values, since it neither reads the array nor inspects
        ''' exception.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateArticuloIntegradoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' UpdateArticuloIntegrado's getter is the single point where the outcome is checked; code
        ''' that keeps e and reads Result later still goes through the same check and gets the same
        ''' kind of exception.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateCobroEnviadoASAPConsolidadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                ' For UpdateCobroEnviadoASAPConsolidado the thrown TargetInvocationException
                ' carries a fixed message from the base class; the specific reason is only in
                ' InnerException, which is the exception given to the constructor.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateCobroEnviadoASAPConsolidadoProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' UpdateCobroEnviadoASAPConsolidadoProfit converts with the runtime rules, so a
                ' boxed Double becomes text through the runtime's number formatting, not through
                ' any format chosen here.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateCobroEnviadoASAPConsolidadoProfitFiscalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        ''' <summary>
        ''' UpdateCobroEnviadoASAPConsolidadoProfitFiscal keeps results as received; no length, type
        ''' or Nothing check happens until Result is read.
        ''' </summary>
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateDepartamentoArticuloIntegradoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' UpdateDepartamentoArticuloIntegrado stores the array reference, so clearing the
            ' creator's array with Array.Clear after construction makes Result return Nothing.
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateDevolucionProveedorProfit2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                ' For UpdateDevolucionProveedorProfit2K8 a handler that needs the String only when
                ' the call worked can rely on this line to stop it otherwise; the class has no
                ' separate success flag.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateExistenciaConsolidadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' UpdateExistenciaConsolidado's String may be Nothing on success, so Nothing is no failure
        ''' signal; failure shows only as an exception from the getter or a non-Nothing e.Error.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateFacturaAnuladaProveedorIntegradoProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' UpdateFacturaAnuladaProveedorIntegradoProfit args pass exception, cancelled and
        ''' userState to the base in the order of its constructor; results is the one value the base
        ''' does not receive.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateFacturaCompraProfit2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' UpdateFacturaCompraProfit2K8 does not cache the conversion. Example: results
                ' {"A"} gives "A"; after element 0 is set to "B", the next Result read gives "B".
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateFacturaDespachoEnviadoProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                ' For UpdateFacturaDespachoEnviadoProfit, catching Exception around Result also
                ' catches NullReferenceException or InvalidCastException from the next line;
                ' catching TargetInvocationException alone limits the handler to call failures.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateFacturaEnviadoAKLKProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        ''' <summary>
        ''' UpdateFacturaEnviadoAKLKProfit's field shares its name with the constructor parameter,
        ''' which is why the constructor qualifies it with Me.
        ''' </summary>
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateFacturaEnviadoASAPConsolidadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' UpdateFacturaEnviadoASAPConsolidado's Result is a plain String; any structure inside
        ''' that text is left to the handler, since the getter only converts.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateFacturaEnviadoASAPConsolidadoProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' UpdateFacturaEnviadoASAPConsolidadoProfit: Nothing in element 0 gives Nothing, a
                ' String gives that String, a boxed Integer 5 gives "5", and other objects throw
                ' InvalidCastException.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateFacturaEnviadoASAPConsolidadoProfitFiscalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' For UpdateFacturaEnviadoASAPConsolidadoProfitFiscal args, exception and cancelled decide
        ''' whether Result returns or throws, and results decides what it returns.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateFacturaProveedorIntegradoProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                ' UpdateFacturaProveedorIntegradoProfit handles failure the same way as every
                ' other args class here, because each getter calls this check before anything
                ' else.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateGeneracionCompuestosProfit2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' UpdateGeneracionCompuestosProfit2K8 keeps whatever array it receives; if one array
            ' is passed to two args objects, a change to it shows in both Results.
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateGiftCardEnviadaProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' UpdateGiftCardEnviadaProfit reads index zero; Visual Basic arrays are
                ' zero-based, so results(0) is the first element, not the second.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateGrupoArticuloIntegradoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' UpdateGrupoArticuloIntegrado exposes no setter and its field is private, so after
        ''' construction the args change only if the array they hold does.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateLogErrorIntegradorCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                ' For UpdateLogErrorIntegrador, a failure of this call is reported like any other:
                ' TargetInvocationException from Result, with the failure as InnerException.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateLogErrorIntegradorAnticipoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Example for UpdateLogErrorIntegradorAnticipo: results {Nothing, "x"} gives
                ' Nothing, since only index 0 is read and "x" is ignored.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateLogErrorIntegradorCobroCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' UpdateLogErrorIntegradorCobro args accept cancelled True together with a results array;
        ''' Result still throws InvalidOperationException, so in that case the array is unreachable
        ''' through Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateLogErrorIntegradorFactAnuladaProveedorCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        ''' <summary>
        ''' UpdateLogErrorIntegradorFactAnuladaProveedor's results array is private; a handler has
        ''' no member to inspect the raw values, only the converted Result.
        ''' </summary>
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateLogErrorIntegradorFactProveedorCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' UpdateLogErrorIntegradorFactProveedor's Result is String, so a numeric value in element
        ''' 0 arrives as text and must be parsed again if a number is needed.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateLogErrorIntegradorGiftCardCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                ' For UpdateLogErrorIntegradorGiftCard, if the handler wraps Result in a Try that
                ' rethrows, the exception from this line escapes the handler with Error still
                ' reachable through InnerException.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateLogErrorIntegradorNCCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' For UpdateLogErrorIntegradorNC, the runtime conversion returns Nothing for
                ' Nothing; no empty string is substituted here.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateLogErrorIntegradorNotaDebitoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' UpdateLogErrorIntegradorNotaDebito assigns after MyBase.New, so the base state is
            ' complete when the field is set; the class has no other initialization.
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateLogErrorIntegradorNotaEntregaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' For UpdateLogErrorIntegradorNotaEntrega, reading Result twice performs two checks and
        ''' two conversions; both give equal results unless the array changed in between.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateLogErrorIntegradorTrasladoMercanciaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' UpdateLogErrorIntegradorTrasladoMercancia args keep userState only in the base; the
        ''' class itself never reads it, so it has no effect on Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateMarcaArticuloIntegradoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Example for UpdateMarcaArticuloIntegrado: results {True} gives "True", results
                ' {Nothing} gives Nothing, and a DataTable in element 0 throws
                ' InvalidCastException.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateNCEnviadoASAPConsolidadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                ' For UpdateNCEnviadoASAPConsolidado, Error takes priority: with exception set,
                ' cancelled has no effect on which exception Result throws.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateNCEnviadoASAPConsolidadoProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        ''' <summary>
        ''' UpdateNCEnviadoASAPConsolidadoProfit holds the raw Object values; their conversion to
        ''' String is deferred to each Result read.
        ''' </summary>
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateNCEnviadoASAPConsolidadoProfitFiscalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' UpdateNCEnviadoASAPConsolidadoProfitFiscal ends in a String conversion rather than a
        ''' reference cast, so unlike the DataSet args it accepts a boxed number in element 0.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateNotaDebitoEnviadoASAPConsolidadoProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' UpdateNotaDebitoEnviadoASAPConsolidadoProfit reads only element 0: an array of
                ' length 1 is enough, and an array of length 0 throws IndexOutOfRangeException
                ' after the check passes.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateNotaEntregaEnviadoASAPConsolidadoProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' UpdateNotaEntregaEnviadoASAPConsolidadoProfit args have the same constructor signature
        ''' as every args class here, so any of them can be built from the same four values.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateNotaRecepcionProfit2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                ' For UpdateNotaRecepcionProfit2K8 the check never inspects element 0; a Nothing
                ' or wrongly typed element passes it and fails, if at all, only in the conversion
                ' after it.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdatePedidosOrCotizacionEnviadoAKLKProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' For UpdatePedidosOrCotizacionEnviadoAKLKProfit, a String "ok" in element 0 comes
                ' back as that same string, with no copying or trimming.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateSubGrupoArticuloIntegradoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' UpdateSubGrupoArticuloIntegrado computes the String from element 0 at read time and
        ''' keeps no copy, so it always reflects the array at the moment of reading.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateTrasladoMercanciaIntegradoProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' UpdateTrasladoMercanciaIntegradoProfit's field receives the parameter reference;
            ' Nothing is allowed here and fails only on the first read of Result that gets past
            ' the check.
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateTrasladoProfit2K8CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                ' For UpdateTrasladoProfit2K8, once a call failed no read of Result can succeed,
                ' since Error is set once in the base constructor and never cleared.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdatetClientesSincronizadoTransaccionalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' UpdatetClientesSincronizadoTransaccional args, like all args classes here, are built in
        ''' one constructor call that sets the base state first and the results array second.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Converts element 0 to String: Nothing gives Nothing, a boxed Integer 12 gives
                ' "12", and an object that is not a convertible value throws InvalidCastException.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

End Namespace
