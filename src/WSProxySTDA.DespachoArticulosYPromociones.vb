' Exposes dispatch printing, article, price, stock, unit-of-measure and promotion reads and writes
' as thin wrappers whose only work is to pick a TipoOperacion and hand two parameterless lambdas
' to EjecutarConFallback. The first lambda calls the same-named operation on Globales.Ws and the
' second calls it on Globales.WsSTDA. Each passes the wrapper's arguments unchanged and in the
' same order, and neither runs until EjecutarConFallback invokes it. The final string argument
' repeats the method's own name and is the label the helper receives. The wrappers keep no state
' of their own; what is shared lives in the two Globales clients, and each result is whatever
' EjecutarConFallback yields as T.
Partial Public Class WSProxySTDA
    Implements IDisposable
#Region "PartialMethods"

    ''' <summary>
    ''' Reads dispatch-reprint line data for one document as Lectura. All four arguments reach both
    ''' service calls in the order NDocumento, CodCaja, CodApertura, TipoDoc.
    ''' </summary>
    Public Function GetFacturaLineSeleccionReimpresionOrdenDespacho(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal TipoDoc As String) As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetFacturaLineSeleccionReimpresionOrdenDespacho(NDocumento, CodCaja, CodApertura, TipoDoc),
            Function() Globales.WsSTDA.GetFacturaLineSeleccionReimpresionOrdenDespacho(NDocumento, CodCaja, CodApertura, TipoDoc),
            "GetFacturaLineSeleccionReimpresionOrdenDespacho")
    End Function

    ''' <summary>
    ''' Reads invoice tables keyed by document number and register code. The DataSet from whichever
    ''' lambda the helper runs is returned as is.
    ''' </summary>
    Public Function GetTablasFacturasByCodigoImpresionDespacho(ByVal NDocumento As String, ByVal CodCaja As String) As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetTablasFacturasByCodigoImpresionDespacho(NDocumento, CodCaja),
            Function() Globales.WsSTDA.GetTablasFacturasByCodigoImpresionDespacho(NDocumento, CodCaja),
            "GetTablasFacturasByCodigoImpresionDespacho")
    End Function

    ''' <summary>
    ''' This call changes data, so it is classified Escritura rather than Lectura. The String result
    ''' is returned without inspection, so callers must interpret it themselves.
    ''' </summary>
    Public Function UpdateFacturaImpreso(ByVal NumFactura As String, ByVal CodCaja As String) As String
        Return EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Globales.Ws.UpdateFacturaImpreso(NumFactura, CodCaja),
            Function() Globales.WsSTDA.UpdateFacturaImpreso(NumFactura, CodCaja),
            "UpdateFacturaImpreso")
    End Function

    ''' <summary>
    ''' A write with five arguments. Keep the order NumFactura, CodCaja, CodApertura, Ubicacion,
    ''' TipoDoc identical in both lambdas: a swap in only one of them would show up only when that
    ''' service is the one invoked.
    ''' </summary>
    Public Function UpdateReimprimirDespacho(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal Ubicacion As String, ByVal TipoDoc As String) As String
        Return EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Globales.Ws.UpdateReimprimirDespacho(NumFactura, CodCaja, CodApertura, Ubicacion, TipoDoc),
            Function() Globales.WsSTDA.UpdateReimprimirDespacho(NumFactura, CodCaja, CodApertura, Ubicacion, TipoDoc),
            "UpdateReimprimirDespacho")
    End Function

    ''' <summary>
    ''' Credit-note counterpart of GetTablasFacturasByCodigoImpresionDespacho, with the same two
    ''' keys and the same Lectura classification.
    ''' </summary>
    Public Function GetTablasNCByCodigoImpresionDespacho(ByVal NDocumento As String, ByVal CodCaja As String) As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetTablasNCByCodigoImpresionDespacho(NDocumento, CodCaja),
            Function() Globales.WsSTDA.GetTablasNCByCodigoImpresionDespacho(NDocumento, CodCaja),
            "GetTablasNCByCodigoImpresionDespacho")
    End Function

    ''' <summary>
    ''' Credit-note counterpart of UpdateFacturaImpreso. Its parameter is named NumFactura but is
    ''' forwarded unchanged to UpdateNCImpreso on both services.
    ''' </summary>
    Public Function UpdateNCImpreso(ByVal NumFactura As String, ByVal CodCaja As String) As String
        Return EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Globales.Ws.UpdateNCImpreso(NumFactura, CodCaja),
            Function() Globales.WsSTDA.UpdateNCImpreso(NumFactura, CodCaja),
            "UpdateNCImpreso")
    End Function

    ''' <summary>
    ''' Keyed only by invoice number and returns a DataSet rather than a Boolean. The caller has to
    ''' derive its answer from the returned rows.
    ''' </summary>
    Public Function VerificarTodasLineasImpresasFacturaLINE(ByVal NumFactura As String) As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.VerificarTodasLineasImpresasFacturaLINE(NumFactura),
            Function() Globales.WsSTDA.VerificarTodasLineasImpresasFacturaLINE(NumFactura),
            "VerificarTodasLineasImpresasFacturaLINE")
    End Function

    ''' <summary>
    ''' A write keyed by invoice number and Ubicacion. No argument is checked here, so null or empty
    ''' strings reach the service calls unchanged.
    ''' </summary>
    Public Function UpdateFacturaLineImpresoDespacho(ByVal NumFactura As String, ByVal Ubicacion As String) As String
        Return EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Globales.Ws.UpdateFacturaLineImpresoDespacho(NumFactura, Ubicacion),
            Function() Globales.WsSTDA.UpdateFacturaLineImpresoDespacho(NumFactura, Ubicacion),
            "UpdateFacturaLineImpresoDespacho")
    End Function

    ''' <summary>
    ''' Credit-note counterpart of VerificarTodasLineasImpresasFacturaLINE, taking NumNota as its
    ''' single key.
    ''' </summary>
    Public Function VerificarTodasLineasImpresasNCLINE(ByVal NumNota As String) As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.VerificarTodasLineasImpresasNCLINE(NumNota),
            Function() Globales.WsSTDA.VerificarTodasLineasImpresasNCLINE(NumNota),
            "VerificarTodasLineasImpresasNCLINE")
    End Function

    ''' <summary>
    ''' Credit-note counterpart of UpdateFacturaLineImpresoDespacho. Like every Update wrapper in
    ''' this class, it is marked Escritura.
    ''' </summary>
    Public Function UpdateNCLineImpresoDespacho(ByVal NumNota As String, ByVal Ubicacion As String) As String
        Return EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Globales.Ws.UpdateNCLineImpresoDespacho(NumNota, Ubicacion),
            Function() Globales.WsSTDA.UpdateNCLineImpresoDespacho(NumNota, Ubicacion),
            "UpdateNCLineImpresoDespacho")
    End Function

    ''' <summary>
    ''' A Lectura that maps one Ubicacion string to a DataSet, with no lookup or caching in this
    ''' layer.
    ''' </summary>
    Public Function GetRutaImpresionDespachoByUbicacion(ByVal Ubicacion As String) As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetRutaImpresionDespachoByUbicacion(Ubicacion),
            Function() Globales.WsSTDA.GetRutaImpresionDespachoByUbicacion(Ubicacion),
            "GetRutaImpresionDespachoByUbicacion")
    End Function

#Region "STDA"

    ''' <summary>
    ''' T is Boolean here, so EjecutarConFallback must produce a Boolean for a single article code.
    ''' This and GetCantidadCombosyPromocionesActivas are the only wrappers whose result is neither
    ''' a DataSet nor a String.
    ''' </summary>
    Public Function GetArticuloServicio(ByVal Codigo As String) As Boolean
        Return EjecutarConFallback(Of Boolean)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetArticuloServicio(Codigo),
            Function() Globales.WsSTDA.GetArticuloServicio(Codigo),
            "GetArticuloServicio")
    End Function

    ''' <summary>
    ''' Price lookup by barcode with no price-list argument. GetArticuloConsultaPrecioByListaPrecio
    ''' is the variant that also takes CodListaPrecio.
    ''' </summary>
    Public Function GetArticuloConsultaPrecio(ByVal CodigoBarra As String) As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetArticuloConsultaPrecio(CodigoBarra),
            Function() Globales.WsSTDA.GetArticuloConsultaPrecio(CodigoBarra),
            "GetArticuloConsultaPrecio")
    End Function


    ''' <summary>
    ''' The same barcode lookup, narrowed by CodListaPrecio. It remains a single-item Lectura,
    ''' unlike the warehouse searches that follow, which use LecturaMasiva.
    ''' </summary>
    Public Function GetArticuloConsultaPrecioByListaPrecio(ByVal CodigoBarra As String, ByVal CodListaPrecio As String) As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetArticuloConsultaPrecioByListaPrecio(CodigoBarra, CodListaPrecio),
            Function() Globales.WsSTDA.GetArticuloConsultaPrecioByListaPrecio(CodigoBarra, CodListaPrecio),
            "GetArticuloConsultaPrecioByListaPrecio")
    End Function

    ''' <summary>
    ''' Classified LecturaMasiva rather than Lectura. The category is chosen method by method, so
    ''' any new wrapper must pick its own explicitly.
    ''' </summary>
    Public Function GetArticuloTodosBusquedaAlmacen(ByVal CodAlmacen As String, ByVal CodListaPrecio As String) As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.LecturaMasiva,
            Function() Globales.Ws.GetArticuloTodosBusquedaAlmacen(CodAlmacen, CodListaPrecio),
            Function() Globales.WsSTDA.GetArticuloTodosBusquedaAlmacen(CodAlmacen, CodListaPrecio),
            "GetArticuloTodosBusquedaAlmacen")
    End Function

    ''' <summary>
    ''' Adds a free-text Filtro to the warehouse search. The filter is forwarded untouched, so any
    ''' escaping or wildcard handling belongs to the services.
    ''' </summary>
    Public Function GetArticuloTodosBusquedaByFiltro(ByVal Filtro As String, ByVal CodAlmacen As String, ByVal CodListaPrecio As String) As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.LecturaMasiva,
            Function() Globales.Ws.GetArticuloTodosBusquedaByFiltro(Filtro, CodAlmacen, CodListaPrecio),
            Function() Globales.WsSTDA.GetArticuloTodosBusquedaByFiltro(Filtro, CodAlmacen, CodListaPrecio),
            "GetArticuloTodosBusquedaByFiltro")
    End Function

    ''' <summary>
    ''' Filter search without warehouse or price-list arguments, also classified LecturaMasiva.
    ''' </summary>
    Public Function GetArticulosBusquedaByFiltro(ByVal Filtro As String) As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.LecturaMasiva,
            Function() Globales.Ws.GetArticulosBusquedaByFiltro(Filtro),
            Function() Globales.WsSTDA.GetArticulosBusquedaByFiltro(Filtro),
            "GetArticulosBusquedaByFiltro")
    End Function

    ''' <summary>
    ''' Parameterless, so both lambdas close over nothing and every invocation sends a request with
    ''' no arguments.
    ''' </summary>
    Public Function GetConceptosNotaCreditoDebitoFinancieras() As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetConceptosNotaCreditoDebitoFinancieras(),
            Function() Globales.WsSTDA.GetConceptosNotaCreditoDebitoFinancieras(),
            "GetConceptosNotaCreditoDebitoFinancieras")
    End Function

    ''' <summary>
    ''' CodListaPrecio has no explicit ByVal, but Visual Basic passes by value by default. It
    ''' therefore behaves like Codigo and is captured the same way by both lambdas.
    ''' </summary>
    Public Function GetConceptosNotaCreditoDebitoFinancierasByCodigo(ByVal Codigo As String, CodListaPrecio As String) As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetConceptosNotaCreditoDebitoFinancierasByCodigo(Codigo, CodListaPrecio),
            Function() Globales.WsSTDA.GetConceptosNotaCreditoDebitoFinancierasByCodigo(Codigo, CodListaPrecio),
            "GetConceptosNotaCreditoDebitoFinancierasByCodigo")
    End Function


    ''' <summary>
    ''' Parameterless bulk read of the VentaControlada article list, classified LecturaMasiva.
    ''' </summary>
    Public Function GetArticulosVentaControlada() As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.LecturaMasiva,
            Function() Globales.Ws.GetArticulosVentaControlada(),
            Function() Globales.WsSTDA.GetArticulosVentaControlada(),
            "GetArticulosVentaControlada")
    End Function

    ''' <summary>
    ''' Parameterless LecturaMasiva like GetArticulosVentaControlada. The DataSet comes back without
    ''' any filtering in this layer.
    ''' </summary>
    Public Function GetValidacionServiciosDelivery() As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.LecturaMasiva,
            Function() Globales.Ws.GetValidacionServiciosDelivery(),
            Function() Globales.WsSTDA.GetValidacionServiciosDelivery(),
            "GetValidacionServiciosDelivery")
    End Function

    ''' <summary>
    ''' Takes the same arguments as GetArticuloConsultaPrecioByListaPrecio but calls the Varios
    ''' operation on each service. Because the two signatures match, the compiler would not catch a
    ''' swap between them.
    ''' </summary>
    Public Function GetArticuloConsultaPrecioByListaPrecioVarios(ByVal CodigoBarra As String, ByVal CodListaPrecio As String) As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetArticuloConsultaPrecioByListaPrecioVarios(CodigoBarra, CodListaPrecio),
            Function() Globales.WsSTDA.GetArticuloConsultaPrecioByListaPrecioVarios(CodigoBarra, CodListaPrecio),
            "GetArticuloConsultaPrecioByListaPrecioVarios")
    End Function

    ''' <summary>
    ''' Existencia is Decimal, so a fractional quantity such as 2.5 reaches both services without
    ''' any rounding in this layer.
    ''' </summary>
    Public Function UpdateExistencia(ByVal CodArticulo As String, ByVal CodigoAlmacen As String, ByVal Existencia As Decimal) As String
        Return EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Globales.Ws.UpdateExistencia(CodArticulo, CodigoAlmacen, Existencia),
            Function() Globales.WsSTDA.UpdateExistencia(CodArticulo, CodigoAlmacen, Existencia),
            "UpdateExistencia")
    End Function

    ''' <summary>
    ''' Lote comes first here and does not appear in UpdateExistencia. Callers switching from
    ''' UpdateExistencia must shift CodArticulo, CodigoAlmacen and Existencia one place to the
    ''' right.
    ''' </summary>
    Public Function UpdateExistenciaLote(ByVal Lote As String, ByVal CodArticulo As String, ByVal CodigoAlmacen As String, ByVal Existencia As Decimal) As String
        Return EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Globales.Ws.UpdateExistenciaLote(Lote, CodArticulo, CodigoAlmacen, Existencia),
            Function() Globales.WsSTDA.UpdateExistenciaLote(Lote, CodArticulo, CodigoAlmacen, Existencia),
            "UpdateExistenciaLote")
    End Function


    ''' <summary>
    ''' Availability read for one article and warehouse, further keyed by NumDoc and NumPicking. All
    ''' four strings are forwarded in this order to both lambdas.
    ''' </summary>
    Public Function GetExistenciaDisponibleByCodigo(ByVal CodArticulo As String, ByVal CodAlmacen As String, ByVal NumDoc As String, ByVal NumPicking As String) As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetExistenciaDisponibleByCodigo(CodArticulo, CodAlmacen, NumDoc, NumPicking),
            Function() Globales.WsSTDA.GetExistenciaDisponibleByCodigo(CodArticulo, CodAlmacen, NumDoc, NumPicking),
            "GetExistenciaDisponibleByCodigo")
    End Function

    ''' <summary>
    ''' Takes a whole DataSet plus NumPedido. Both lambdas capture the same DataSet reference, and
    ''' this wrapper neither copies nor validates it.
    ''' </summary>
    Public Function GetExistenciaDisponiblePOS(ByVal DatosArticulo As System.Data.DataSet, ByVal NumPedido As String) As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.LecturaMasiva,
            Function() Globales.Ws.GetExistenciaDisponiblePOS(DatosArticulo, NumPedido),
            Function() Globales.WsSTDA.GetExistenciaDisponiblePOS(DatosArticulo, NumPedido),
            "GetExistenciaDisponiblePOS")
    End Function

    ''' <summary>
    ''' DataSet-in, DataSet-out variant without NumPedido, classified LecturaMasiva like
    ''' GetExistenciaDisponiblePOS.
    ''' </summary>
    Public Function GetExistenciaPOS(ByVal DatosArticulo As System.Data.DataSet) As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.LecturaMasiva,
            Function() Globales.Ws.GetExistenciaPOS(DatosArticulo),
            Function() Globales.WsSTDA.GetExistenciaPOS(DatosArticulo),
            "GetExistenciaPOS")
    End Function


    ''' <summary>
    ''' Rango arrives as a String and nothing here parses it, so its format is a matter between
    ''' callers and the services.
    ''' </summary>
    Public Function GetUnidadesDisponiblesPorSucursal(ByVal Rango As String) As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.LecturaMasiva,
            Function() Globales.Ws.GetUnidadesDisponiblesPorSucursal(Rango),
            Function() Globales.WsSTDA.GetUnidadesDisponiblesPorSucursal(Rango),
            "GetUnidadesDisponiblesPorSucursal")
    End Function

    ''' <summary>
    ''' First of a run of parameterless catalogue reads (groups, subgroups, brands, departments,
    ''' categories, compositions, colours, sale price lists), all classified Lectura even though
    ''' each takes no key.
    ''' </summary>
    Public Function GetGrupoArticuloSAPB1All() As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetGrupoArticuloSAPB1All(),
            Function() Globales.WsSTDA.GetGrupoArticuloSAPB1All(),
            "GetGrupoArticuloSAPB1All")
    End Function

    ''' <summary>
    ''' Follows the same parameterless Lectura pattern; only the operation name changes, in both
    ''' lambdas and in the label.
    ''' </summary>
    Public Function GetSubgrupo_SelectAll() As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetSubgrupo_SelectAll(),
            Function() Globales.WsSTDA.GetSubgrupo_SelectAll(),
            "GetSubgrupo_SelectAll")
    End Function

    ''' <summary>
    ''' Parameterless Lectura returning the Marca data.
    ''' </summary>
    Public Function GetMarcaAll() As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetMarcaAll(),
            Function() Globales.WsSTDA.GetMarcaAll(),
            "GetMarcaAll")
    End Function

    ''' <summary>
    ''' Parameterless Lectura. The label string matches the service operation name
    ''' GetDepartamentoSelectAll exactly.
    ''' </summary>
    Public Function GetDepartamentoSelectAll() As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetDepartamentoSelectAll(),
            Function() Globales.WsSTDA.GetDepartamentoSelectAll(),
            "GetDepartamentoSelectAll")
    End Function

    ''' <summary>
    ''' Parameterless Lectura of categories.
    ''' </summary>
    Public Function GetCategoriasAll() As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetCategoriasAll(),
            Function() Globales.WsSTDA.GetCategoriasAll(),
            "GetCategoriasAll")
    End Function

    ''' <summary>
    ''' Parameterless Lectura of Composicion entries.
    ''' </summary>
    Public Function GetComposicionAll() As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetComposicionAll(),
            Function() Globales.WsSTDA.GetComposicionAll(),
            "GetComposicionAll")
    End Function

    ''' <summary>
    ''' Parameterless Lectura of colours.
    ''' </summary>
    Public Function GetColoresAll() As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetColoresAll(),
            Function() Globales.WsSTDA.GetColoresAll(),
            "GetColoresAll")
    End Function

    ''' <summary>
    ''' Last of the parameterless catalogue reads, still classified Lectura.
    ''' </summary>
    Public Function GetListasDePrecioVenta() As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetListasDePrecioVenta(),
            Function() Globales.WsSTDA.GetListasDePrecioVenta(),
            "GetListasDePrecioVenta")
    End Function

    ''' <summary>
    ''' First of five unit-of-measure reads, each a Lectura keyed by one or two codes; this one uses
    ''' the group code.
    ''' </summary>
    Public Function GetUnidadesMedidaByGrupoUM(ByVal CodGrpUM As String) As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetUnidadesMedidaByGrupoUM(CodGrpUM),
            Function() Globales.WsSTDA.GetUnidadesMedidaByGrupoUM(CodGrpUM),
            "GetUnidadesMedidaByGrupoUM")
    End Function

    ''' <summary>
    ''' Keyed by article code instead of group code.
    ''' </summary>
    Public Function GetUnidadesMedidaByCodArticulo(ByVal CodArticulo As String) As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetUnidadesMedidaByCodArticulo(CodArticulo),
            Function() Globales.WsSTDA.GetUnidadesMedidaByCodArticulo(CodArticulo),
            "GetUnidadesMedidaByCodArticulo")
    End Function

    ''' <summary>
    ''' Keyed by the unit's own code.
    ''' </summary>
    Public Function GetUndMedidaByCodigo(ByVal CodUndMed As String) As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetUndMedidaByCodigo(CodUndMed),
            Function() Globales.WsSTDA.GetUndMedidaByCodigo(CodUndMed),
            "GetUndMedidaByCodigo")
    End Function

    ''' <summary>
    ''' Two-key variant taking the unit code and then the article code. Keep that order in both
    ''' lambdas.
    ''' </summary>
    Public Function GetUndMedidaByCodigoProfit(ByVal CodUndMed As String, ByVal CodArticulo As String) As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetUndMedidaByCodigoProfit(CodUndMed, CodArticulo),
            Function() Globales.WsSTDA.GetUndMedidaByCodigoProfit(CodUndMed, CodArticulo),
            "GetUndMedidaByCodigoProfit")
    End Function

    ''' <summary>
    ''' Keyed by article code like GetUnidadesMedidaByCodArticulo but calls a different service
    ''' operation, so the two cannot be interchanged.
    ''' </summary>
    Public Function GetUndMedidaDeVentaDefaultByCodigo(ByVal CodArticulo As String) As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetUndMedidaDeVentaDefaultByCodigo(CodArticulo),
            Function() Globales.WsSTDA.GetUndMedidaDeVentaDefaultByCodigo(CodArticulo),
            "GetUndMedidaDeVentaDefaultByCodigo")
    End Function

    ''' <summary>
    ''' T is Integer, so the count comes back as a plain number rather than as rows like
    ''' GetListaCombosyPromocionesActivas.
    ''' </summary>
    Public Function GetCantidadCombosyPromocionesActivas() As Integer
        Return EjecutarConFallback(Of Integer)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetCantidadCombosyPromocionesActivas(),
            Function() Globales.WsSTDA.GetCantidadCombosyPromocionesActivas(),
            "GetCantidadCombosyPromocionesActivas")
    End Function


    ''' <summary>
    ''' Listing counterpart of the count above, classified LecturaMasiva while the count is Lectura.
    ''' </summary>
    Public Function GetListaCombosyPromocionesActivas() As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.LecturaMasiva,
            Function() Globales.Ws.GetListaCombosyPromocionesActivas(),
            Function() Globales.WsSTDA.GetListaCombosyPromocionesActivas(),
            "GetListaCombosyPromocionesActivas")
    End Function

    ''' <summary>
    ''' Single-code Lectura whose DataSet is returned unchanged.
    ''' </summary>
    Public Function ConsultarLineaCodigo(ByVal Codigo As String) As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.ConsultarLineaCodigo(Codigo),
            Function() Globales.WsSTDA.ConsultarLineaCodigo(Codigo),
            "ConsultarLineaCodigo")
    End Function

    ''' <summary>
    ''' Three-key read. CodCombo, CodArticulo and CodListaArtAlt must stay in this order in both
    ''' lambdas.
    ''' </summary>
    Public Function GetComboGrupoReemplazo(ByVal CodCombo As String, ByVal CodArticulo As String, ByVal CodListaArtAlt As String) As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetComboGrupoReemplazo(CodCombo, CodArticulo, CodListaArtAlt),
            Function() Globales.WsSTDA.GetComboGrupoReemplazo(CodCombo, CodArticulo, CodListaArtAlt),
            "GetComboGrupoReemplazo")
    End Function

    ''' <summary>
    ''' Parameterless Lectura of promotion settings.
    ''' </summary>
    Public Function GetParametrizacionPromociones() As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetParametrizacionPromociones(),
            Function() Globales.WsSTDA.GetParametrizacionPromociones(),
            "GetParametrizacionPromociones")
    End Function

    ''' <summary>
    ''' Reads every promotion header as LecturaMasiva, whereas GetPromocionHdrSelect below reads one
    ''' header by code as Lectura.
    ''' </summary>
    Public Function GetPromocionHdrSelectTodas() As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.LecturaMasiva,
            Function() Globales.Ws.GetPromocionHdrSelectTodas(),
            Function() Globales.WsSTDA.GetPromocionHdrSelectTodas(),
            "GetPromocionHdrSelectTodas")
    End Function

    ''' <summary>
    ''' Reads the detail lines for one promotion code as Lectura.
    ''' </summary>
    Public Function GetPromocionLineDetalleByCodigo(ByVal CodigoPromocion As String) As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetPromocionLineDetalleByCodigo(CodigoPromocion),
            Function() Globales.WsSTDA.GetPromocionLineDetalleByCodigo(CodigoPromocion),
            "GetPromocionLineDetalleByCodigo")
    End Function

    ''' <summary>
    ''' Reads a single promotion header by Codigo.
    ''' </summary>
    Public Function GetPromocionHdrSelect(ByVal Codigo As String) As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetPromocionHdrSelect(Codigo),
            Function() Globales.WsSTDA.GetPromocionHdrSelect(Codigo),
            "GetPromocionHdrSelect")
    End Function

    ''' <summary>
    ''' Keyed by a single Codigo yet classified LecturaMasiva, which shows the category follows the
    ''' method, not the number of arguments.
    ''' </summary>
    Public Function GetGrupoPromocionSelectAllByCodigo(ByVal Codigo As String) As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.LecturaMasiva,
            Function() Globales.Ws.GetGrupoPromocionSelectAllByCodigo(Codigo),
            Function() Globales.WsSTDA.GetGrupoPromocionSelectAllByCodigo(Codigo),
            "GetGrupoPromocionSelectAllByCodigo")
    End Function

    ''' <summary>
    ''' Two-key LecturaMasiva, forwarded to both services in the order CodPromo, CodGrupoPromo.
    ''' </summary>
    Public Function GetListaArticuloContenidoPorPromocion(ByVal CodPromo As String, ByVal CodGrupoPromo As String) As System.Data.DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.LecturaMasiva,
            Function() Globales.Ws.GetListaArticuloContenidoPorPromocion(CodPromo, CodGrupoPromo),
            Function() Globales.WsSTDA.GetListaArticuloContenidoPorPromocion(CodPromo, CodGrupoPromo),
            "GetListaArticuloContenidoPorPromocion")
    End Function


#End Region

#End Region
End Class
