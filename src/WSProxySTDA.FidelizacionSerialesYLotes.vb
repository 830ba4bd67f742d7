' Exposes dozens of remote queries and updates, grouped under the section banners, as thin
' wrappers that each route one call through EjecutarConFallback. Every method builds two deferred
' lambdas with identical arguments, the first calling Globales.Ws and the second Globales.WsSTDA.
' It passes them along with a TipoOperacion tag and a label string equal to the method's own name.
' Neither endpoint is contacted until EjecutarConFallback invokes a delegate, so call order and
' failure handling are decided there, not here. The wrappers keep no state of their own, and both
' endpoint objects are read from Globales each time a lambda runs.
Partial Public Class WSProxySTDA
    Implements IDisposable

    ' ------------------------------------------------------------------
    ' ████  WSPromocion
    ' ------------------------------------------------------------------

    Public Function GetVerificacionArticuloEnPromocion(ByVal CodArticulo As String) As Boolean
        ' Tagged Lectura. CodArticulo is captured by both lambdas, so whichever endpoint runs
        ' receives the same value, and the Boolean is relayed from that endpoint without change.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.GetVerificacionArticuloEnPromocion(CodArticulo),
            Function() Globales.WsSTDA.GetVerificacionArticuloEnPromocion(CodArticulo),
            "GetVerificacionArticuloEnPromocion")
    End Function

    ''' <summary>
    ''' Returns the DataSet produced by whichever delegate EjecutarConFallback uses; nothing here
    ''' inspects, validates or merges tables from the two endpoints.
    ''' </summary>
    Public Function GetPromocionesActivasByArticulo(ByVal CodArticulo As String) As DataSet
        ' Tagged LecturaMasiva rather than Lectura, unlike the single-article check above. That
        ' tag is the only thing that sets this read apart when EjecutarConFallback handles it.
        Return EjecutarConFallback(TipoOperacion.LecturaMasiva,
            Function() Globales.Ws.GetPromocionesActivasByArticulo(CodArticulo),
            Function() Globales.WsSTDA.GetPromocionesActivasByArticulo(CodArticulo),
            "GetPromocionesActivasByArticulo")
    End Function

    ''' <summary>
    ''' Takes no arguments, so the two lambdas capture nothing and differ only in the endpoint
    ''' object they call.
    ''' </summary>
    Public Function GetPromocionPorFormaDePagoActivas() As DataSet
        ' Also LecturaMasiva, like the other listing of active promotions.
        Return EjecutarConFallback(TipoOperacion.LecturaMasiva,
            Function() Globales.Ws.GetPromocionPorFormaDePagoActivas(),
            Function() Globales.WsSTDA.GetPromocionPorFormaDePagoActivas(),
            "GetPromocionPorFormaDePagoActivas")
    End Function

    ' ------------------------------------------------------------------
    ' ████  WSFormasPago
    ' ------------------------------------------------------------------

    Public Function GetGitfCardSelect(ByVal CodTarjeta As String) As DataSet
        ' Single-card lookup tagged Lectura. CodTarjeta goes unchanged to both endpoints.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.GetGitfCardSelect(CodTarjeta),
            Function() Globales.WsSTDA.GetGitfCardSelect(CodTarjeta),
            "GetGitfCardSelect")
    End Function

    ''' <summary>
    ''' Parameterless, so the result depends entirely on the endpoint's own data.
    ''' </summary>
    Public Function GetCobroByGiftCard() As DataSet
        ' Lectura, even though it returns a whole DataSet rather than one record; only four
        ' methods in this class use LecturaMasiva.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.GetCobroByGiftCard(),
            Function() Globales.WsSTDA.GetCobroByGiftCard(),
            "GetCobroByGiftCard")
    End Function

    ''' <summary>
    ''' SaldoActual is a Decimal on this side, so the balance is not put through binary floating
    ''' point before it is handed to the endpoint.
    ''' </summary>
    Public Function UpdateSaldoGiftCard(ByVal Codtarjeta As String, ByVal CodCliente As String, ByVal SaldoActual As Decimal) As String
        ' Escritura: the first of six write tags in this class. The others are the raffle ticket,
        ' cashback ticket, wallet balance, serial availability and IMEI availability. The returned
        ' String is passed back as the endpoint sent it and is never parsed here.
        Return EjecutarConFallback(TipoOperacion.Escritura,
            Function() Globales.Ws.UpdateSaldoGiftCard(Codtarjeta, CodCliente, SaldoActual),
            Function() Globales.WsSTDA.UpdateSaldoGiftCard(Codtarjeta, CodCliente, SaldoActual),
            "UpdateSaldoGiftCard")
    End Function

    ''' <summary>
    ''' CodCaja selects the register; the DataSet returned is the endpoint's answer for that
    ''' register only.
    ''' </summary>
    Public Function GetCaja_FormaPagoGiftCard(ByVal CodCaja As String) As DataSet
        ' Lectura. The label must stay equal to the method name, because every wrapper in this
        ' class follows that pairing.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.GetCaja_FormaPagoGiftCard(CodCaja),
            Function() Globales.WsSTDA.GetCaja_FormaPagoGiftCard(CodCaja),
            "GetCaja_FormaPagoGiftCard")
    End Function

    ' ------------------------------------------------------------------
    ' ████  WSSorteos
    ' ------------------------------------------------------------------

    Public Function GetSorteosActivosSelectAll() As DataSet
        ' LecturaMasiva, as with the promotion listings.
        Return EjecutarConFallback(TipoOperacion.LecturaMasiva,
            Function() Globales.Ws.GetSorteosActivosSelectAll(),
            Function() Globales.WsSTDA.GetSorteosActivosSelectAll(),
            "GetSorteosActivosSelectAll")
    End Function

    ''' <summary>
    ''' Codigo is forwarded verbatim, so any trimming or case handling is left to the endpoint.
    ''' </summary>
    Public Function GetSorteoSelectByCodigo(ByVal Codigo As String) As DataSet
        ' Lectura, single-raffle lookup by code.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.GetSorteoSelectByCodigo(Codigo),
            Function() Globales.WsSTDA.GetSorteoSelectByCodigo(Codigo),
            "GetSorteoSelectByCodigo")
    End Function

    ''' <summary>
    ''' The next ticket number is produced by the endpoint, not computed here; the wrapper only
    ''' relays the String.
    ''' </summary>
    Public Function GetNroTicketSorteoNextSorteoNumber(ByVal CodSorteo As String) As String
        ' Tagged Lectura even though it yields a sequence value. CreateTicketSorteoCodSorteo below
        ' is the call tagged as a write.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.GetNroTicketSorteoNextSorteoNumber(CodSorteo),
            Function() Globales.WsSTDA.GetNroTicketSorteoNextSorteoNumber(CodSorteo),
            "GetNroTicketSorteoNextSorteoNumber")
    End Function

    ''' <summary>
    ''' Four values, including FechaFactura as a Date, are captured and passed in the same order to
    ''' both endpoints.
    ''' </summary>
    Public Function CreateTicketSorteoCodSorteo(ByVal CodSorteo As String, ByVal CodCliente As String,
                                                 ByVal NumFactura As String, ByVal FechaFactura As Date) As String
        ' Escritura; the String result is returned as received.
        Return EjecutarConFallback(TipoOperacion.Escritura,
            Function() Globales.Ws.CreateTicketSorteoCodSorteo(CodSorteo, CodCliente, NumFactura, FechaFactura),
            Function() Globales.WsSTDA.CreateTicketSorteoCodSorteo(CodSorteo, CodCliente, NumFactura, FechaFactura),
            "CreateTicketSorteoCodSorteo")
    End Function

    ' ------------------------------------------------------------------
    ' ████  WSFidelizacion
    ' ------------------------------------------------------------------

    Public Function GetParametrizacionFidelizacion() As DataSet
        ' Parameterless Lectura returning the loyalty configuration DataSet.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.GetParametrizacionFidelizacion(),
            Function() Globales.WsSTDA.GetParametrizacionFidelizacion(),
            "GetParametrizacionFidelizacion")
    End Function

    ''' <summary>
    ''' Codigo is passed through unchanged to both endpoints.
    ''' </summary>
    Public Function GetFidelizacionSelectByCodigo(ByVal Codigo As String) As DataSet
        ' Lectura, single-record lookup.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.GetFidelizacionSelectByCodigo(Codigo),
            Function() Globales.WsSTDA.GetFidelizacionSelectByCodigo(Codigo),
            "GetFidelizacionSelectByCodigo")
    End Function

    ''' <summary>
    ''' As with the raffle number above, the next correlative is obtained from the endpoint and
    ''' returned as a String.
    ''' </summary>
    Public Function GetNextNumTicketCashBackCorrelativo(ByVal CodCaja As String) As String
        ' Also Lectura, matching the other next-number call.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.GetNextNumTicketCashBackCorrelativo(CodCaja),
            Function() Globales.WsSTDA.GetNextNumTicketCashBackCorrelativo(CodCaja),
            "GetNextNumTicketCashBackCorrelativo")
    End Function

    ''' <summary>
    ''' Three identifiers go to the endpoint in the order NumDoc, CodCaja, CodApertura, and both
    ''' lambdas keep that order.
    ''' </summary>
    Public Function GetTicketCashBackFidelizacion(ByVal NumDoc As String, ByVal CodCaja As String, ByVal CodApertura As String) As DataSet
        ' Lectura; the DataSet comes back untouched.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.GetTicketCashBackFidelizacion(NumDoc, CodCaja, CodApertura),
            Function() Globales.WsSTDA.GetTicketCashBackFidelizacion(NumDoc, CodCaja, CodApertura),
            "GetTicketCashBackFidelizacion")
    End Function

    ''' <summary>
    ''' DatosCashBack and DenominacionEfectivoOM are DataSet references, so both lambdas capture the
    ''' same two instances rather than copies.
    ''' </summary>
    Public Function CreateTicketCashBackFidelizacion(ByVal DatosCashBack As DataSet, ByVal DenominacionEfectivoOM As DataSet, ByVal ContabilizarFecha As Boolean) As String
        ' Escritura. ContabilizarFecha is a plain Boolean forwarded as is.
        Return EjecutarConFallback(TipoOperacion.Escritura,
            Function() Globales.Ws.CreateTicketCashBackFidelizacion(DatosCashBack, DenominacionEfectivoOM, ContabilizarFecha),
            Function() Globales.WsSTDA.CreateTicketCashBackFidelizacion(DatosCashBack, DenominacionEfectivoOM, ContabilizarFecha),
            "CreateTicketCashBackFidelizacion")
    End Function

    ' ------------------------------------------------------------------
    ' ████  WSWallet
    ' ------------------------------------------------------------------

    Public Function GetWalletSelect(ByVal CodWallet As String) As DataSet
        ' Single-wallet lookup tagged Lectura, keyed only by CodWallet.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.GetWalletSelect(CodWallet),
            Function() Globales.WsSTDA.GetWalletSelect(CodWallet),
            "GetWalletSelect")
    End Function

    ''' <summary>
    ''' Parameterless, mirroring GetCobroByGiftCard in the gift card section.
    ''' </summary>
    Public Function GetCobroByWallet() As DataSet
        ' Lectura.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.GetCobroByWallet(),
            Function() Globales.WsSTDA.GetCobroByWallet(),
            "GetCobroByWallet")
    End Function

    ''' <summary>
    ''' Saldo and SaldoUsd are two separate Decimal amounts sent in one call, so both balances
    ''' travel in a single request rather than two.
    ''' </summary>
    Public Function UpdateSaldoWallet(ByVal CodWallet As String, ByVal CodCliente As String,
                                       ByVal Saldo As Decimal, ByVal SaldoUsd As Decimal) As String
        ' Escritura; the String result is relayed without parsing.
        Return EjecutarConFallback(TipoOperacion.Escritura,
            Function() Globales.Ws.UpdateSaldoWallet(CodWallet, CodCliente, Saldo, SaldoUsd),
            Function() Globales.WsSTDA.UpdateSaldoWallet(CodWallet, CodCliente, Saldo, SaldoUsd),
            "UpdateSaldoWallet")
    End Function

    ''' <summary>
    ''' Register-scoped lookup like GetCaja_FormaPagoGiftCard, keyed by CodCaja.
    ''' </summary>
    Public Function GetCaja_FormaPagoWallet(ByVal CodCaja As String) As DataSet
        ' Lectura.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.GetCaja_FormaPagoWallet(CodCaja),
            Function() Globales.WsSTDA.GetCaja_FormaPagoWallet(CodCaja),
            "GetCaja_FormaPagoWallet")
    End Function

    ''' <summary>
    ''' Keyed by customer rather than wallet code, so the DataSet may hold several rows, one per
    ''' wallet the endpoint returns.
    ''' </summary>
    Public Function GetWalletsByCodCliente(ByVal CodCliente As String) As DataSet
        ' Still tagged Lectura despite possibly returning several rows.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.GetWalletsByCodCliente(CodCliente),
            Function() Globales.WsSTDA.GetWalletsByCodCliente(CodCliente),
            "GetWalletsByCodCliente")
    End Function

    ' ------------------------------------------------------------------
    ' ████  WSDonaciones
    ' ------------------------------------------------------------------

    Public Function GetCampaniasDonacionesActivasSelectAll() As DataSet
        ' LecturaMasiva, the last of the four uses of that tag in this class.
        Return EjecutarConFallback(TipoOperacion.LecturaMasiva,
            Function() Globales.Ws.GetCampaniasDonacionesActivasSelectAll(),
            Function() Globales.WsSTDA.GetCampaniasDonacionesActivasSelectAll(),
            "GetCampaniasDonacionesActivasSelectAll")
    End Function

    ''' <summary>
    ''' Codigo is forwarded unchanged.
    ''' </summary>
    Public Function GetCampaniaDonacionSelectByCodigo(ByVal Codigo As String) As DataSet
        ' Lectura, single campaign lookup.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.GetCampaniaDonacionSelectByCodigo(Codigo),
            Function() Globales.WsSTDA.GetCampaniaDonacionSelectByCodigo(Codigo),
            "GetCampaniaDonacionSelectByCodigo")
    End Function

    ' ------------------------------------------------------------------
    ' ████  WSSerial
    ' ------------------------------------------------------------------

    Public Function UpdateSerialDisponible(ByVal CodArticulo As String, ByVal Almacen As String,
                                           ByVal CodSerial As String, ByVal Disponible As Boolean) As Boolean
        ' Escritura. Disponible is forwarded as given, so one method serves both marking a serial
        ' available and unavailable. The Boolean result comes from the endpoint.
        Return EjecutarConFallback(TipoOperacion.Escritura,
            Function() Globales.Ws.UpdateSerialDisponible(CodArticulo, Almacen, CodSerial, Disponible),
            Function() Globales.WsSTDA.UpdateSerialDisponible(CodArticulo, Almacen, CodSerial, Disponible),
            "UpdateSerialDisponible")
    End Function

    ''' <summary>
    ''' Checks by serial alone, with no article or warehouse filter, unlike the Verifica variants
    ''' below.
    ''' </summary>
    Public Function CheckSerial_Disponible(ByVal CodSerial As String) As Boolean
        ' Lectura; returns the endpoint's Boolean.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.CheckSerial_Disponible(CodSerial),
            Function() Globales.WsSTDA.CheckSerial_Disponible(CodSerial),
            "CheckSerial_Disponible")
    End Function

    ''' <summary>
    ''' Narrows the check to one article. Argument order is CodArticulo then CodSerial in both
    ''' lambdas.
    ''' </summary>
    Public Function VerificaSerialDisponibleByCodArticulo(ByVal CodArticulo As String, ByVal CodSerial As String) As Boolean
        ' Lectura.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.VerificaSerialDisponibleByCodArticulo(CodArticulo, CodSerial),
            Function() Globales.WsSTDA.VerificaSerialDisponibleByCodArticulo(CodArticulo, CodSerial),
            "VerificaSerialDisponibleByCodArticulo")
    End Function

    ''' <summary>
    ''' Adds CodAlmacen between article and serial; the lambdas preserve that order.
    ''' </summary>
    Public Function VerificaSerialDisponibleByCodArticuloAlmacen(ByVal CodArticulo As String,
                                                                  ByVal CodAlmacen As String, ByVal CodSerial As String) As Boolean
        ' Lectura.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.VerificaSerialDisponibleByCodArticuloAlmacen(CodArticulo, CodAlmacen, CodSerial),
            Function() Globales.WsSTDA.VerificaSerialDisponibleByCodArticuloAlmacen(CodArticulo, CodAlmacen, CodSerial),
            "VerificaSerialDisponibleByCodArticuloAlmacen")
    End Function

    ''' <summary>
    ''' NumPedido is the fourth argument, after article, warehouse and serial, and is forwarded to
    ''' both endpoints.
    ''' </summary>
    Public Function VerificaSerialDisponibleExcluyendoNumPedido(ByVal CodArticulo As String,
                                                                 ByVal CodAlmacen As String, ByVal CodSerial As String, ByVal NumPedido As String) As Boolean
        ' Lectura.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.VerificaSerialDisponibleExcluyendoNumPedido(CodArticulo, CodAlmacen, CodSerial, NumPedido),
            Function() Globales.WsSTDA.VerificaSerialDisponibleExcluyendoNumPedido(CodArticulo, CodAlmacen, CodSerial, NumPedido),
            "VerificaSerialDisponibleExcluyendoNumPedido")
    End Function

    ''' <summary>
    ''' Takes only CodArticulo and no serial value, so the answer concerns the article as a whole.
    ''' </summary>
    Public Function CheckSerial(ByVal CodArticulo As String) As Boolean
        ' Lectura.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.CheckSerial(CodArticulo),
            Function() Globales.WsSTDA.CheckSerial(CodArticulo),
            "CheckSerial")
    End Function

    ''' <summary>
    ''' Parameter order is CodArticulo, Serial, CodAlmacen, the same order IsImeiExists uses in the
    ''' IMEI section.
    ''' </summary>
    Public Function IsSerialExists(ByVal CodArticulo As String, ByVal Serial As String, ByVal CodAlmacen As String) As Boolean
        ' Lectura.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.IsSerialExists(CodArticulo, Serial, CodAlmacen),
            Function() Globales.WsSTDA.IsSerialExists(CodArticulo, Serial, CodAlmacen),
            "IsSerialExists")
    End Function

    ''' <summary>
    ''' The article and the serial are both required; the DataSet is returned as the endpoint builds
    ''' it.
    ''' </summary>
    Public Function Buscar_SerialIMEI_Articulo(ByVal CodArticulo As String, ByVal Serial As String) As DataSet
        ' Lectura.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.Buscar_SerialIMEI_Articulo(CodArticulo, Serial),
            Function() Globales.WsSTDA.Buscar_SerialIMEI_Articulo(CodArticulo, Serial),
            "Buscar_SerialIMEI_Articulo")
    End Function

    ''' <summary>
    ''' Warehouse-scoped listing for one article.
    ''' </summary>
    Public Function BuscarSerialeImeiByCodArticulo(ByVal CodArticulo As String, ByVal CodAlmacen As String) As DataSet
        ' Lectura, not LecturaMasiva, despite returning a list.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.BuscarSerialeImeiByCodArticulo(CodArticulo, CodAlmacen),
            Function() Globales.WsSTDA.BuscarSerialeImeiByCodArticulo(CodArticulo, CodAlmacen),
            "BuscarSerialeImeiByCodArticulo")
    End Function

    ''' <summary>
    ''' Four values identify an invoice line context: article, invoice number, register and opening.
    ''' </summary>
    Public Function BuscarSerialeImeiByFacturaNC(ByVal CodArticulo As String, ByVal NumFactura As String,
                                                  ByVal CodCaja As String, ByVal CodApertura As String) As DataSet
        ' Lectura.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.BuscarSerialeImeiByFacturaNC(CodArticulo, NumFactura, CodCaja, CodApertura),
            Function() Globales.WsSTDA.BuscarSerialeImeiByFacturaNC(CodArticulo, NumFactura, CodCaja, CodApertura),
            "BuscarSerialeImeiByFacturaNC")
    End Function

    ''' <summary>
    ''' Same inputs as BuscarSerialeImeiByFacturaNC plus NroLineaFactura, an Integer that narrows
    ''' the result to one invoice line.
    ''' </summary>
    Public Function BuscarSerialeImeiByFacturaNCAgrupado(ByVal CodArticulo As String, ByVal NumFactura As String,
                                                          ByVal CodCaja As String, ByVal CodApertura As String, ByVal NroLineaFactura As Integer) As DataSet
        ' Lectura.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.BuscarSerialeImeiByFacturaNCAgrupado(CodArticulo, NumFactura, CodCaja, CodApertura, NroLineaFactura),
            Function() Globales.WsSTDA.BuscarSerialeImeiByFacturaNCAgrupado(CodArticulo, NumFactura, CodCaja, CodApertura, NroLineaFactura),
            "BuscarSerialeImeiByFacturaNCAgrupado")
    End Function

    ''' <summary>
    ''' The lookup goes from serial or IMEI to article, the reverse direction of the Buscar methods
    ''' above.
    ''' </summary>
    Public Function GetArticuloConsultaBySerialOrIMEI(ByVal Serial As String, ByVal CodAlmacen As String) As DataSet
        ' Lectura.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.GetArticuloConsultaBySerialOrIMEI(Serial, CodAlmacen),
            Function() Globales.WsSTDA.GetArticuloConsultaBySerialOrIMEI(Serial, CodAlmacen),
            "GetArticuloConsultaBySerialOrIMEI")
    End Function

    ''' <summary>
    ''' CodListaPrecio is forwarded along with serial and warehouse, so the endpoint receives the
    ''' price list to use in its result.
    ''' </summary>
    Public Function GetArticuloTodosBusquedaBySerial(ByVal Serial As String,
                                                      ByVal CodAlmacen As String, ByVal CodListaPrecio As String) As DataSet
        ' Lectura.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.GetArticuloTodosBusquedaBySerial(Serial, CodAlmacen, CodListaPrecio),
            Function() Globales.WsSTDA.GetArticuloTodosBusquedaBySerial(Serial, CodAlmacen, CodListaPrecio),
            "GetArticuloTodosBusquedaBySerial")
    End Function

    ' ------------------------------------------------------------------
    ' ████  WSIMEI
    ' ------------------------------------------------------------------

    Public Function UpdateIMEIDisponible(ByVal CodArticulo As String, ByVal Almacen As String,
                                          ByVal IMEI As String, ByVal Disponible As Boolean) As Boolean
        ' Escritura. Its shape matches UpdateSerialDisponible: article, warehouse, identifier and
        ' a Boolean flag, returning a Boolean.
        Return EjecutarConFallback(TipoOperacion.Escritura,
            Function() Globales.Ws.UpdateIMEIDisponible(CodArticulo, Almacen, IMEI, Disponible),
            Function() Globales.WsSTDA.UpdateIMEIDisponible(CodArticulo, Almacen, IMEI, Disponible),
            "UpdateIMEIDisponible")
    End Function

    ''' <summary>
    ''' IMEI-only check with no article or warehouse filter.
    ''' </summary>
    Public Function CheckIMEI_Disponible(ByVal IMEI As String) As Boolean
        ' Lectura.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.CheckIMEI_Disponible(IMEI),
            Function() Globales.WsSTDA.CheckIMEI_Disponible(IMEI),
            "CheckIMEI_Disponible")
    End Function

    ''' <summary>
    ''' Argument order matches IsSerialExists: article, identifier, warehouse.
    ''' </summary>
    Public Function IsImeiExists(ByVal CodArticulo As String, ByVal Imei As String, ByVal Almacen As String) As Boolean
        ' Lectura.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.IsImeiExists(CodArticulo, Imei, Almacen),
            Function() Globales.WsSTDA.IsImeiExists(CodArticulo, Imei, Almacen),
            "IsImeiExists")
    End Function

    ''' <summary>
    ''' Article-level check, like CheckSerial, taking no IMEI value.
    ''' </summary>
    Public Function CheckImei(ByVal CodArticulo As String) As Boolean
        ' Lectura.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.CheckImei(CodArticulo),
            Function() Globales.WsSTDA.CheckImei(CodArticulo),
            "CheckImei")
    End Function

    ''' <summary>
    ''' Both article and IMEI are required; this mirrors Buscar_SerialIMEI_Articulo with the
    ''' identifier roles swapped.
    ''' </summary>
    Public Function Buscar_IMEISerial_Articulo(ByVal CodArticulo As String, ByVal IMEI As String) As DataSet
        ' Lectura.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.Buscar_IMEISerial_Articulo(CodArticulo, IMEI),
            Function() Globales.WsSTDA.Buscar_IMEISerial_Articulo(CodArticulo, IMEI),
            "Buscar_IMEISerial_Articulo")
    End Function

    ' ------------------------------------------------------------------
    ' ████  WSLotes
    ' ------------------------------------------------------------------

    Public Function GetLoteByCodigo(ByVal Lote As String, ByVal CodArticulo As String,
                                     ByVal CodigoAlmacen As String, ByVal NumDoc As String) As DataSet
        ' Lectura. Four arguments are passed as Lote, CodArticulo, CodigoAlmacen, NumDoc to both
        ' endpoints.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.GetLoteByCodigo(Lote, CodArticulo, CodigoAlmacen, NumDoc),
            Function() Globales.WsSTDA.GetLoteByCodigo(Lote, CodArticulo, CodigoAlmacen, NumDoc),
            "GetLoteByCodigo")
    End Function

    ''' <summary>
    ''' Same as GetLoteByCodigo without the lot code, so the result covers the article's lots in
    ''' that warehouse.
    ''' </summary>
    Public Function GetLotesByCodArticulo(ByVal CodArticulo As String,
                                           ByVal CodigoAlmacen As String, ByVal NumDoc As String) As DataSet
        ' Lectura.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.GetLotesByCodArticulo(CodArticulo, CodigoAlmacen, NumDoc),
            Function() Globales.WsSTDA.GetLotesByCodArticulo(CodArticulo, CodigoAlmacen, NumDoc),
            "GetLotesByCodArticulo")
    End Function

    ''' <summary>
    ''' Uses NumFactura instead of warehouse and document, linking the lot lookup to an invoice.
    ''' </summary>
    Public Function GetLoteByNumfactura(ByVal Lote As String, ByVal CodArticulo As String,
                                         ByVal NumFactura As String) As DataSet
        ' Lectura.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.GetLoteByNumfactura(Lote, CodArticulo, NumFactura),
            Function() Globales.WsSTDA.GetLoteByNumfactura(Lote, CodArticulo, NumFactura),
            "GetLoteByNumfactura")
    End Function

    ''' <summary>
    ''' NroLineaFactura is an Integer that narrows the lots to one invoice line, as in
    ''' BuscarSerialeImeiByFacturaNCAgrupado.
    ''' </summary>
    Public Function GetLotesByCodArticuloNC(ByVal CodArticulo As String, ByVal CodigoAlmacen As String,
                                             ByVal NumFactura As String, ByVal NroLineaFactura As Integer) As DataSet
        ' Lectura.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.GetLotesByCodArticuloNC(CodArticulo, CodigoAlmacen, NumFactura, NroLineaFactura),
            Function() Globales.WsSTDA.GetLotesByCodArticuloNC(CodArticulo, CodigoAlmacen, NumFactura, NroLineaFactura),
            "GetLotesByCodArticuloNC")
    End Function

    ''' <summary>
    ''' MetodoGestionInv is passed as a String; any meaning it has for lot selection is applied by
    ''' the endpoint, not here.
    ''' </summary>
    Public Function GetLotesDisponiblesByMetodoGestionInv(ByVal CodArticulo As String, ByVal CodAlmacen As String,
                                                           ByVal MetodoGestionInv As String, ByVal NumDoc As String) As DataSet
        ' Lectura.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.GetLotesDisponiblesByMetodoGestionInv(CodArticulo, CodAlmacen, MetodoGestionInv, NumDoc),
            Function() Globales.WsSTDA.GetLotesDisponiblesByMetodoGestionInv(CodArticulo, CodAlmacen, MetodoGestionInv, NumDoc),
            "GetLotesDisponiblesByMetodoGestionInv")
    End Function

    ' ------------------------------------------------------------------
    ' ████  WSUbicaciones
    ' ------------------------------------------------------------------

    Public Function GetAlmacenByCodigo(ByVal codigo As String) As DataSet
        ' Lectura. The lowercase parameter codigo is forwarded unchanged.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.GetAlmacenByCodigo(codigo),
            Function() Globales.WsSTDA.GetAlmacenByCodigo(codigo),
            "GetAlmacenByCodigo")
    End Function

    ''' <summary>
    ''' Article, warehouse and document are forwarded in that order.
    ''' </summary>
    Public Function GetUbicacionesArticuloByAlmacen(ByVal CodArticulo As String,
                                                     ByVal CodAlmacen As String, ByVal NumDoc As String) As DataSet
        ' Lectura.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.GetUbicacionesArticuloByAlmacen(CodArticulo, CodAlmacen, NumDoc),
            Function() Globales.WsSTDA.GetUbicacionesArticuloByAlmacen(CodArticulo, CodAlmacen, NumDoc),
            "GetUbicacionesArticuloByAlmacen")
    End Function

    ''' <summary>
    ''' CodUbicacion comes first, ahead of the article, warehouse and document arguments.
    ''' </summary>
    Public Function GetExistenciaUbicacionArticuloByCodigo(ByVal CodUbicacion As String,
                                                            ByVal CodArticulo As String, ByVal CodAlmacen As String, ByVal NumDoc As String) As DataSet
        ' Lectura.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.GetExistenciaUbicacionArticuloByCodigo(CodUbicacion, CodArticulo, CodAlmacen, NumDoc),
            Function() Globales.WsSTDA.GetExistenciaUbicacionArticuloByCodigo(CodUbicacion, CodArticulo, CodAlmacen, NumDoc),
            "GetExistenciaUbicacionArticuloByCodigo")
    End Function

    ''' <summary>
    ''' Invoice-line scoped like the NC lot and serial lookups, keyed by NroLineaFactura.
    ''' </summary>
    Public Function GetUbicacionesByCodArticuloNC(ByVal CodArticulo As String, ByVal NumFactura As String,
                                                   ByVal NroLineaFactura As Integer) As DataSet
        ' Lectura.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.GetUbicacionesByCodArticuloNC(CodArticulo, NumFactura, NroLineaFactura),
            Function() Globales.WsSTDA.GetUbicacionesByCodArticuloNC(CodArticulo, NumFactura, NroLineaFactura),
            "GetUbicacionesByCodArticuloNC")
    End Function

    ' ------------------------------------------------------------------
    ' ████  WSParametrizacion
    ' ------------------------------------------------------------------

    Public Function GetParametrizacionSelectAll() As DataSet
        ' Lectura, not LecturaMasiva, even though it selects all parametrization rows.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.GetParametrizacionSelectAll(),
            Function() Globales.WsSTDA.GetParametrizacionSelectAll(),
            "GetParametrizacionSelectAll")
    End Function

    ''' <summary>
    ''' Parameterless variant of GetParametrizacionSelectAll for a different configuration set, also
    ''' tagged Lectura.
    ''' </summary>
    Public Function GetParametrizacionSelectAllAutopago() As DataSet
        ' Lectura.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.GetParametrizacionSelectAllAutopago(),
            Function() Globales.WsSTDA.GetParametrizacionSelectAllAutopago(),
            "GetParametrizacionSelectAllAutopago")
    End Function

    ''' <summary>
    ''' Third parameterless parametrization read; it uses the same Lectura tag as the two above.
    ''' </summary>
    Public Function GetParametrizacionSelectAllAutoServicio() As DataSet
        ' Lectura.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.GetParametrizacionSelectAllAutoServicio(),
            Function() Globales.WsSTDA.GetParametrizacionSelectAllAutoServicio(),
            "GetParametrizacionSelectAllAutoServicio")
    End Function

    ''' <summary>
    ''' Returns a DataSet rather than a number, so callers must read the percentage from the table
    ''' the endpoint sends.
    ''' </summary>
    Public Function Get_PorcDescuentoParametizacion() As DataSet
        ' Lectura, closing the parametrization section.
        Return EjecutarConFallback(TipoOperacion.Lectura,
            Function() Globales.Ws.Get_PorcDescuentoParametizacion(),
            Function() Globales.WsSTDA.Get_PorcDescuentoParametizacion(),
            "Get_PorcDescuentoParametizacion")
    End Function

End Class
