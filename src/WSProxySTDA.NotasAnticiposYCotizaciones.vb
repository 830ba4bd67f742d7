' Forwards credit-note, debit-note, delivery-note, customer-advance and quotation calls to two
' service clients, Globales.Ws and Globales.WsSTDA, through EjecutarConFallback. Each public
' method wraps the same remote call twice as lambdas, tags it Lectura, LecturaMasiva or Escritura,
' adds its own name as a label, and returns whatever EjecutarConFallback returns, typed as
' DataSet, String or Integer. No method here keeps state, checks its arguments or changes the data
' it forwards. Which delegate actually runs is decided inside EjecutarConFallback.
' UpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnteriores is the one method whose central delegate
' inspects the reply and echoes the update to WsSTDA in the background.
Partial Public Class WSProxySTDA
    Implements IDisposable

    '*** ==========================================
    '*** M2 - Métodos de Notas de Crédito, Notas de Débito y Notas de Reintegros
    '*** ==========================================

    '*** Metodos NOTA DE CREDITO

    Public Function GetTablaReitegroByCodigo(ByVal NDocumento As String, ByVal CodCaja As String) As DataSet
        ' Every method in this block passes EjecutarConFallback two delegates with identical
        ' arguments: the one calling Globales.Ws first and the one calling Globales.WsSTDA second.
        ' NameOf supplies the operation label, so renaming a method keeps its label in step.
        Return Me.EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetTablaReitegroByCodigo(NDocumento, CodCaja),
            Function() Globales.WsSTDA.GetTablaReitegroByCodigo(NDocumento, CodCaja),
            NameOf(GetTablaReitegroByCodigo))
    End Function

    ''' <summary>
    ''' Takes the same NDocumento and CodCaja pair, in the same order, as GetTablaReitegroByCodigo
    ''' above. Both are Strings, so swapping them would still compile and would send the swapped
    ''' values to both servers.
    ''' </summary>
    Public Function GetTablasNCreditoByCodigo(ByVal NDocumento As String, ByVal CodCaja As String) As DataSet
        ' Tagged as a plain Lectura. Only the tag and the remote method name separate this wrapper
        ' from the reintegro lookup above it.
        Return Me.EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetTablasNCreditoByCodigo(NDocumento, CodCaja),
            Function() Globales.WsSTDA.GetTablasNCreditoByCodigo(NDocumento, CodCaja),
            NameOf(GetTablasNCreditoByCodigo))
    End Function

    ''' <summary>
    ''' Tagged LecturaMasiva, like the other invoice and pending-list reads that take a caja and
    ''' apertura range. Keep the tag if this method is copied, since it is the only field that
    ''' differs from a plain Lectura call.
    ''' </summary>
    Public Function GetTablasFacturasByCodigoNC(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As DataSet
        ' The caja and apertura arguments are passed in the order CodCaja, CodApertura, which is
        ' the order most reads in this file use.
        Return Me.EjecutarConFallback(Of DataSet)(
            TipoOperacion.LecturaMasiva,
            Function() Globales.Ws.GetTablasFacturasByCodigoNC(NDocumento, CodCaja, CodApertura),
            Function() Globales.WsSTDA.GetTablasFacturasByCodigoNC(NDocumento, CodCaja, CodApertura),
            NameOf(GetTablasFacturasByCodigoNC))
    End Function

    ''' <summary>
    ''' A single-key lookup by invoice number. The DataSet returned by the chosen server is handed
    ''' back as received, with no check for empty tables.
    ''' </summary>
    Public Function GetCodCajaByFactura(ByVal NFactura As String) As DataSet
        Return Me.EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetCodCajaByFactura(NFactura),
            Function() Globales.WsSTDA.GetCodCajaByFactura(NFactura),
            NameOf(GetCodCajaByFactura))
    End Function

    ''' <summary>
    ''' Takes NFactura before CodCaja. Unlike GetCodCajaByFactura, which uses the same invoice
    ''' number, this one is tagged LecturaMasiva.
    ''' </summary>
    Public Function GetListaFacturasByCodCajaNC(ByVal NFactura As String, ByVal CodCaja As String) As DataSet
        Return Me.EjecutarConFallback(Of DataSet)(
            TipoOperacion.LecturaMasiva,
            Function() Globales.Ws.GetListaFacturasByCodCajaNC(NFactura, CodCaja),
            Function() Globales.WsSTDA.GetListaFacturasByCodCajaNC(NFactura, CodCaja),
            NameOf(GetListaFacturasByCodCajaNC))
    End Function

    ''' <summary>
    ''' All eleven arguments go in the same order to both servers. A new parameter must be added to
    ''' both lambdas, or the two servers would receive different data for the same credit note.
    ''' </summary>
    Public Function CreateUpdateNotaCreditoTrans(ByVal DatosNotaCredito As DataSet, ByVal DatosFactura As DataSet, ByVal DatosReintegro As DataSet, ByVal Denominacion As DataSet, ByVal DatosAnticipo As DataSet, ByVal NoFiscal As Boolean, ByVal Manual As Boolean, ByVal FormaLibre As Boolean, ByVal SaldoAFavorDelCliente As Boolean, ByVal CerrarFacturaPendiente As Boolean, ByVal ContabilizarFecha As Boolean) As String
        ' Five DataSets are followed by six Boolean flags, all passed by position. Swapping two
        ' flags compiles without complaint and silently changes the meaning on both servers.
        Return Me.EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Globales.Ws.CreateUpdateNotaCreditoTrans(DatosNotaCredito, DatosFactura, DatosReintegro, Denominacion, DatosAnticipo, NoFiscal, Manual, FormaLibre, SaldoAFavorDelCliente, CerrarFacturaPendiente, ContabilizarFecha),
            Function() Globales.WsSTDA.CreateUpdateNotaCreditoTrans(DatosNotaCredito, DatosFactura, DatosReintegro, Denominacion, DatosAnticipo, NoFiscal, Manual, FormaLibre, SaldoAFavorDelCliente, CerrarFacturaPendiente, ContabilizarFecha),
            NameOf(CreateUpdateNotaCreditoTrans))
    End Function

    ''' <summary>
    ''' Both counter values arrive as Strings and are forwarded unparsed. Any numeric format rules
    ''' are enforced by the remote services, not here.
    ''' </summary>
    Public Function UpdateCorrelativoCajaNotaCredito(ByVal CodCaja As String, ByVal NumActualNCPOS As String, ByVal NumActualNCFiscal As String, ByVal Manual As Boolean) As String
        ' Tagged Escritura. Any string the remote update returns is passed straight back to the
        ' caller without being read.
        Return Me.EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Globales.Ws.UpdateCorrelativoCajaNotaCredito(CodCaja, NumActualNCPOS, NumActualNCFiscal, Manual),
            Function() Globales.WsSTDA.UpdateCorrelativoCajaNotaCredito(CodCaja, NumActualNCPOS, NumActualNCFiscal, Manual),
            NameOf(UpdateCorrelativoCajaNotaCredito))
    End Function

    ''' <summary>
    ''' The third argument is NumNotaCreditoNF, where UpdateCorrelativoCajaNotaCredito takes
    ''' NumActualNCFiscal. The signatures otherwise match, so check which method a caller needs
    ''' before switching between them.
    ''' </summary>
    Public Function UpdateCorrelativoCajaDevolucionNotaEntrega(ByVal CodCaja As String, ByVal NumActualNCPOS As String, ByVal NumNotaCreditoNF As String, ByVal Manual As Boolean) As String
        ' Apart from its third argument, this is the same four-argument Escritura forwarding as
        ' UpdateCorrelativoCajaNotaCredito.
        Return Me.EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Globales.Ws.UpdateCorrelativoCajaDevolucionNotaEntrega(CodCaja, NumActualNCPOS, NumNotaCreditoNF, Manual),
            Function() Globales.WsSTDA.UpdateCorrelativoCajaDevolucionNotaEntrega(CodCaja, NumActualNCPOS, NumNotaCreditoNF, Manual),
            NameOf(UpdateCorrelativoCajaDevolucionNotaEntrega))
    End Function

    ''' <summary>
    ''' Monto and MontoUSD are forwarded as two independent Decimal values. This layer does no
    ''' conversion between them, so the caller has to supply both.
    ''' </summary>
    Public Function UpdateFacturaCreditoMontoPendiente(ByVal NumFactura As String, ByVal CodApertura As String, ByVal Caja As String, ByVal CodCliente As String, ByVal Monto As Decimal, ByVal MontoUSD As Decimal) As String
        ' Both Decimal amounts cross unchanged. A zero or negative Monto is not rejected at this
        ' layer.
        Return Me.EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Globales.Ws.UpdateFacturaCreditoMontoPendiente(NumFactura, CodApertura, Caja, CodCliente, Monto, MontoUSD),
            Function() Globales.WsSTDA.UpdateFacturaCreditoMontoPendiente(NumFactura, CodApertura, Caja, CodCliente, Monto, MontoUSD),
            NameOf(UpdateFacturaCreditoMontoPendiente))
    End Function

    ''' <summary>
    ''' The argument order here is NDocumento, CodApertura, CodCaja, CodCliente, with apertura
    ''' before caja. This is the reverse of reads such as GetArticulosNC, and because all four are
    ''' Strings a mix-up is not caught at compile time.
    ''' </summary>
    Public Function UpdateFacturaCreditoAnulada(ByVal NDocumento As String, ByVal CodApertura As String, ByVal CodCaja As String, ByVal CodCliente As String) As String
        ' Tagged Escritura. Like the other updates, the reply string is returned unexamined.
        Return Me.EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Globales.Ws.UpdateFacturaCreditoAnulada(NDocumento, CodApertura, CodCaja, CodCliente),
            Function() Globales.WsSTDA.UpdateFacturaCreditoAnulada(NDocumento, CodApertura, CodCaja, CodCliente),
            NameOf(UpdateFacturaCreditoAnulada))
    End Function

    ''' <summary>
    ''' NumLinea is the only Integer argument among this file's reads. Like
    ''' UpdateFacturaCreditoAnulada, it takes CodApertura before CodCaja.
    ''' </summary>
    Public Function GetFacturaLineExistenciaNC(ByVal NDocumento As String, ByVal CodApertura As String, ByVal CodCaja As String, ByVal CodArticulo As String, ByVal NumLinea As Integer) As DataSet
        ' The Integer line number is captured by both lambdas, so both servers receive the same
        ' value.
        Return Me.EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetFacturaLineExistenciaNC(NDocumento, CodApertura, CodCaja, CodArticulo, NumLinea),
            Function() Globales.WsSTDA.GetFacturaLineExistenciaNC(NDocumento, CodApertura, CodCaja, CodArticulo, NumLinea),
            NameOf(GetFacturaLineExistenciaNC))
    End Function

    ''' <summary>
    ''' Takes CodCaja before CodApertura, the opposite of GetFacturaLineExistenciaNC just above,
    ''' although both identify the same kind of invoice.
    ''' </summary>
    Public Function GetArticulosNC(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As DataSet
        Return Me.EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetArticulosNC(NDocumento, CodCaja, CodApertura),
            Function() Globales.WsSTDA.GetArticulosNC(NDocumento, CodCaja, CodApertura),
            NameOf(GetArticulosNC))
    End Function

    ''' <summary>
    ''' NumFactura, CodCaja and CodApertura are forwarded in that order to whichever server
    ''' EjecutarConFallback uses.
    ''' </summary>
    Public Function GetCantidadSerialesDespachadosByNumfacturaNC(ByVal NumFactura As String, ByVal CodCaja As String, ByVal CodApertura As String) As DataSet
        Return Me.EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetCantidadSerialesDespachadosByNumfacturaNC(NumFactura, CodCaja, CodApertura),
            Function() Globales.WsSTDA.GetCantidadSerialesDespachadosByNumfacturaNC(NumFactura, CodCaja, CodApertura),
            NameOf(GetCantidadSerialesDespachadosByNumfacturaNC))
    End Function

    ''' <summary>
    ''' Takes no arguments, so both delegates are bare parameterless calls and nothing in this
    ''' wrapper filters the result.
    ''' </summary>
    Public Function GetMotivosNotaCreditoActivo() As DataSet
        Return Me.EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetMotivosNotaCreditoActivo(),
            Function() Globales.WsSTDA.GetMotivosNotaCreditoActivo(),
            NameOf(GetMotivosNotaCreditoActivo))
    End Function

    '*** Métodos NOTA DE DEBITO

    Public Function GetMotivosNotaDebitoActivo() As DataSet
        ' The debit-note counterpart of GetMotivosNotaCreditoActivo, with the same parameterless
        ' Lectura shape.
        Return Me.EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetMotivosNotaDebitoActivo(),
            Function() Globales.WsSTDA.GetMotivosNotaDebitoActivo(),
            NameOf(GetMotivosNotaDebitoActivo))
    End Function

    ''' <summary>
    ''' Tagged LecturaMasiva even though it takes no filter argument, so the whole list comes back
    ''' from whichever server answers.
    ''' </summary>
    Public Function GetArticulosNotaDebito() As DataSet
        Return Me.EjecutarConFallback(Of DataSet)(
            TipoOperacion.LecturaMasiva,
            Function() Globales.Ws.GetArticulosNotaDebito(),
            Function() Globales.WsSTDA.GetArticulosNotaDebito(),
            NameOf(GetArticulosNotaDebito))
    End Function

    ''' <summary>
    ''' Same NDocumento and CodCaja shape as the credit-note lookups, routed to the debit-note
    ''' remote method.
    ''' </summary>
    Public Function GetTablasNotaDebitoByCodigo(ByVal NDocumento As String, ByVal CodCaja As String) As DataSet
        Return Me.EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetTablasNotaDebitoByCodigo(NDocumento, CodCaja),
            Function() Globales.WsSTDA.GetTablasNotaDebitoByCodigo(NDocumento, CodCaja),
            NameOf(GetTablasNotaDebitoByCodigo))
    End Function

    ''' <summary>
    ''' The three flags come in the order ContabilizarFecha, Manual, FormaLibre. In
    ''' CreateUpdateNotaCreditoTrans, ContabilizarFecha is instead the last argument, so copying a
    ''' call between the two needs care.
    ''' </summary>
    Public Function CreateNotaDebitoTrans(ByVal DatosNotaDebito As DataSet, ByVal ContabilizarFecha As Boolean, ByVal Manual As Boolean, ByVal FormaLibre As Boolean) As String
        ' Only the single DataSet and the three flags are forwarded. No other document data
        ' travels with a debit note through this wrapper.
        Return Me.EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Globales.Ws.CreateNotaDebitoTrans(DatosNotaDebito, ContabilizarFecha, Manual, FormaLibre),
            Function() Globales.WsSTDA.CreateNotaDebitoTrans(DatosNotaDebito, ContabilizarFecha, Manual, FormaLibre),
            NameOf(CreateNotaDebitoTrans))
    End Function

    ''' <summary>
    ''' A single-invoice read tagged Lectura. The result DataSet is returned as received.
    ''' </summary>
    Public Function GetFacturasNotaDebitoByFactura(ByVal NFactura As String) As DataSet
        Return Me.EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetFacturasNotaDebitoByFactura(NFactura),
            Function() Globales.WsSTDA.GetFacturasNotaDebitoByFactura(NFactura),
            NameOf(GetFacturasNotaDebitoByFactura))
    End Function

    ''' <summary>
    ''' Three-String read in NDocumento, CodCaja, CodApertura order, matching
    ''' GetTablasFacturasByCodigoNC but tagged Lectura rather than LecturaMasiva.
    ''' </summary>
    Public Function GetTablasFacturasByCodigoNotaDebito(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As DataSet
        Return Me.EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetTablasFacturasByCodigoNotaDebito(NDocumento, CodCaja, CodApertura),
            Function() Globales.WsSTDA.GetTablasFacturasByCodigoNotaDebito(NDocumento, CodCaja, CodApertura),
            NameOf(GetTablasFacturasByCodigoNotaDebito))
    End Function

    ''' <summary>
    ''' Reading the next control number and storing it are separate calls. This one is tagged as a
    ''' read, and the store goes through UpdateCorrelativoCajaNroControlNotaDebito as a write.
    ''' </summary>
    Public Function GetNextNroControlNotaDebito(ByVal CodCaja As String) As String
        ' The returned control number is a String. Nothing here parses or increments it, and
        ' storing the next value is left to the caller.
        Return Me.EjecutarConFallback(Of String)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetNextNroControlNotaDebito(CodCaja),
            Function() Globales.WsSTDA.GetNextNroControlNotaDebito(CodCaja),
            NameOf(GetNextNroControlNotaDebito))
    End Function

    ''' <summary>
    ''' NumActualNroControl is written as given. It is normally the value a caller obtained from
    ''' GetNextNroControlNotaDebito.
    ''' </summary>
    Public Function UpdateCorrelativoCajaNroControlNotaDebito(ByVal CodCaja As String, ByVal NumActualNroControl As String) As String
        Return Me.EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Globales.Ws.UpdateCorrelativoCajaNroControlNotaDebito(CodCaja, NumActualNroControl),
            Function() Globales.WsSTDA.UpdateCorrelativoCajaNroControlNotaDebito(CodCaja, NumActualNroControl),
            NameOf(UpdateCorrelativoCajaNroControlNotaDebito))
    End Function

    ''' <summary>
    ''' Same four-argument shape as UpdateCorrelativoCajaNotaCredito: caja, POS counter, fiscal
    ''' counter, Manual flag, all routed as Escritura.
    ''' </summary>
    Public Function UpdateCorrelativoCajaNotaDebito(ByVal CodCaja As String, ByVal NumActualNotaDebitoPOS As String, ByVal NumActualNotaDebitoFiscal As String, ByVal Manual As Boolean) As String
        Return Me.EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Globales.Ws.UpdateCorrelativoCajaNotaDebito(CodCaja, NumActualNotaDebitoPOS, NumActualNotaDebitoFiscal, Manual),
            Function() Globales.WsSTDA.UpdateCorrelativoCajaNotaDebito(CodCaja, NumActualNotaDebitoPOS, NumActualNotaDebitoFiscal, Manual),
            NameOf(UpdateCorrelativoCajaNotaDebito))
    End Function

    ''' <summary>
    ''' The fourth argument is RefFactCredito, while UpdateFacturaCreditoMontoPendiente takes
    ''' CodCliente in that position. Both are Strings, so passing one for the other compiles without
    ''' complaint.
    ''' </summary>
    Public Function UpdateFacturaCreditoMontoPendienteNotaDebito(ByVal NumFactura As String, ByVal CodApertura As String, ByVal Caja As String, ByVal RefFactCredito As String, ByVal Monto As Decimal, ByVal MontoUSD As Decimal) As String
        ' Like the credit-note variant, the two Decimal amounts are forwarded independently, with
        ' no currency conversion between them.
        Return Me.EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Globales.Ws.UpdateFacturaCreditoMontoPendienteNotaDebito(NumFactura, CodApertura, Caja, RefFactCredito, Monto, MontoUSD),
            Function() Globales.WsSTDA.UpdateFacturaCreditoMontoPendienteNotaDebito(NumFactura, CodApertura, Caja, RefFactCredito, Monto, MontoUSD),
            NameOf(UpdateFacturaCreditoMontoPendienteNotaDebito))
    End Function

    '*** Métodos Nota de Entrega

    Public Function GetTablasNotaDeEntregaByCodigo(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As DataSet
        ' Reads one delivery note by document, caja and apertura, tagged Lectura.
        Return Me.EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetTablasNotaDeEntregaByCodigo(NDocumento, CodCaja, CodApertura),
            Function() Globales.WsSTDA.GetTablasNotaDeEntregaByCodigo(NDocumento, CodCaja, CodApertura),
            NameOf(GetTablasNotaDeEntregaByCodigo))
    End Function

    ''' <summary>
    ''' DatosDocRecuperado is a DataTable, unlike the DataSet arguments elsewhere in this block. It
    ''' is forwarded as-is to both servers.
    ''' </summary>
    Public Function CreateUpdateNotaDeEntregaTrans(ByVal DatosNotaEntrega As DataSet, ByVal Manual As Boolean, ByVal FormaLibre As Boolean, ByVal DespacharSeriales As Boolean, ByVal DatosDocRecuperado As DataTable, ByVal ContabilizarFecha As Boolean) As String
        ' The six arguments mix a DataSet, three Booleans, a DataTable and a final Boolean.
        ' Because they are passed by position, a reordered Boolean would still compile.
        Return Me.EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Globales.Ws.CreateUpdateNotaDeEntregaTrans(DatosNotaEntrega, Manual, FormaLibre, DespacharSeriales, DatosDocRecuperado, ContabilizarFecha),
            Function() Globales.WsSTDA.CreateUpdateNotaDeEntregaTrans(DatosNotaEntrega, Manual, FormaLibre, DespacharSeriales, DatosDocRecuperado, ContabilizarFecha),
            NameOf(CreateUpdateNotaDeEntregaTrans))
    End Function

    ''' <summary>
    ''' NumNotaEntrega is the third argument, where the credit-note counter update takes a fiscal
    ''' counter. Both are Strings.
    ''' </summary>
    Public Function UpdateCorrelativoCajaNotaEntrega(ByVal CodCaja As String, ByVal NumActualNotaEntregaPOS As String, ByVal NumNotaEntrega As String, ByVal Manual As Boolean) As String
        ' Tagged Escritura, like every counter update in this file.
        Return Me.EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Globales.Ws.UpdateCorrelativoCajaNotaEntrega(CodCaja, NumActualNotaEntregaPOS, NumNotaEntrega, Manual),
            Function() Globales.WsSTDA.UpdateCorrelativoCajaNotaEntrega(CodCaja, NumActualNotaEntregaPOS, NumNotaEntrega, Manual),
            NameOf(UpdateCorrelativoCajaNotaEntrega))
    End Function

    ''' <summary>
    ''' The pending-to-invoice list for a caja and apertura is tagged LecturaMasiva, while its
    ''' per-document detail below is a plain Lectura.
    ''' </summary>
    Public Function GetNotaDeEntregaPorFacturar(ByVal CodCaja As String, ByVal CodApertura As String) As DataSet
        Return Me.EjecutarConFallback(Of DataSet)(
            TipoOperacion.LecturaMasiva,
            Function() Globales.Ws.GetNotaDeEntregaPorFacturar(CodCaja, CodApertura),
            Function() Globales.WsSTDA.GetNotaDeEntregaPorFacturar(CodCaja, CodApertura),
            NameOf(GetNotaDeEntregaPorFacturar))
    End Function

    ''' <summary>
    ''' Takes NDocumento in addition to the caja and apertura used by GetNotaDeEntregaPorFacturar,
    ''' narrowing the result to one delivery note.
    ''' </summary>
    Public Function GetNotaDeEntregaPorFacturarDetalle(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As DataSet
        Return Me.EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetNotaDeEntregaPorFacturarDetalle(NDocumento, CodCaja, CodApertura),
            Function() Globales.WsSTDA.GetNotaDeEntregaPorFacturarDetalle(NDocumento, CodCaja, CodApertura),
            NameOf(GetNotaDeEntregaPorFacturarDetalle))
    End Function

    ''' <summary>
    ''' Same arguments and tag as GetNotaDeEntregaPorFacturarDetalle. Only the remote method
    ''' differs.
    ''' </summary>
    Public Function GetTablasNotaDeEntregaPorFacturar(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As DataSet
        Return Me.EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetTablasNotaDeEntregaPorFacturar(NDocumento, CodCaja, CodApertura),
            Function() Globales.WsSTDA.GetTablasNotaDeEntregaPorFacturar(NDocumento, CodCaja, CodApertura),
            NameOf(GetTablasNotaDeEntregaPorFacturar))
    End Function

    ''' <summary>
    ''' One of the two Integer-returning wrappers. EjecutarConFallback is instantiated with Of
    ''' Integer, so the remote count comes back unboxed.
    ''' </summary>
    Public Function GetNotaDeEntregaPorFacturarPeriodosAnteriores() As Integer
        Return Me.EjecutarConFallback(Of Integer)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetNotaDeEntregaPorFacturarPeriodosAnteriores(),
            Function() Globales.WsSTDA.GetNotaDeEntregaPorFacturarPeriodosAnteriores(),
            NameOf(GetNotaDeEntregaPorFacturarPeriodosAnteriores))
    End Function

    ''' <summary>
    ''' Same parameterless Integer shape as GetNotaDeEntregaPorFacturarPeriodosAnteriores, pointed
    ''' at the reminder variant.
    ''' </summary>
    Public Function GetNotaDeEntregaPorFacturarPeriodosAnterioresRecordatorio() As Integer
        Return Me.EjecutarConFallback(Of Integer)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetNotaDeEntregaPorFacturarPeriodosAnterioresRecordatorio(),
            Function() Globales.WsSTDA.GetNotaDeEntregaPorFacturarPeriodosAnterioresRecordatorio(),
            NameOf(GetNotaDeEntregaPorFacturarPeriodosAnterioresRecordatorio))
    End Function

    ''' <summary>
    ''' The report form of the earlier-periods query returns a DataSet and is tagged LecturaMasiva,
    ''' unlike its two Integer siblings.
    ''' </summary>
    Public Function GetNotaDeEntregaPorFacturarPeriodosAnterioresReporte() As DataSet
        Return Me.EjecutarConFallback(Of DataSet)(
            TipoOperacion.LecturaMasiva,
            Function() Globales.Ws.GetNotaDeEntregaPorFacturarPeriodosAnterioresReporte(),
            Function() Globales.WsSTDA.GetNotaDeEntregaPorFacturarPeriodosAnterioresReporte(),
            NameOf(GetNotaDeEntregaPorFacturarPeriodosAnterioresReporte))
    End Function

    ''' <summary>
    ''' The second delegate calls WsSTDA directly with no "0" check, so whatever that server replies
    ''' is returned from the delegate unchanged.
    ''' </summary>
    Public Function UpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnteriores() As String
        ' Its first delegate is the only one here that does more than forward the call, because
        ' it checks the reply and starts the echo itself.
        Return Me.EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function()
                ' If this call throws, no task is started for WsSTDA, and the exception leaves
                ' this delegate unchanged.
                Dim ret As String = Globales.Ws.UpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnteriores()
                ' Only the exact string "0" counts as success. A Nothing result compares unequal
                ' to "0" and is thrown like any other reply.
                If ret = "0" Then
                    ' The echo to WsSTDA runs on a thread-pool task that is never awaited, so ret
                    ' is returned without waiting for the local server.
                    Task.Run(Sub()
                                 ' Any exception from the echo is swallowed and its return value
                                 ' is dropped. A failed echo leaves no trace in this method, and
                                 ' the caller still gets "0".
                                 Try
                                     ' The echo sends the same parameterless update that the
                                     ' central server has just accepted. It can still be running
                                     ' after this method returns.
                                     Globales.WsSTDA.UpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnteriores()
                                 Catch
                                 End Try
                             End Sub)
                    ' ret always equals "0" at this point, so on this path callers receive exactly
                    ' "0".
                    Return ret
                Else
                    ' A reply other than "0" becomes an exception whose message is exactly the
                    ' reply text. This delegate therefore never returns a failure string, only "0"
                    ' or an exception.
                    Throw New Exception(String.Format("{0}", ret))
                End If
            End Function,
            Function() Globales.WsSTDA.UpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnteriores(),
            NameOf(UpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnteriores))
    End Function

    '*** Metodos Anticipos Clientes

    Public Function GetNextCorrelativoReciboAnticipoCliente(ByVal CodCaja As String) As String
        ' Tagged Lectura. The String correlative is returned unparsed, and nothing here reserves
        ' or stores it.
        Return Me.EjecutarConFallback(Of String)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetNextCorrelativoReciboAnticipoCliente(CodCaja),
            Function() Globales.WsSTDA.GetNextCorrelativoReciboAnticipoCliente(CodCaja),
            NameOf(GetNextCorrelativoReciboAnticipoCliente))
    End Function

    ''' <summary>
    ''' Takes NumDoc, CodCaja, CodApertura in that order, matching the invoice-scoped reads of the
    ''' other blocks.
    ''' </summary>
    Public Function GetAnticipoClienteRecibo(ByVal NumDoc As String, ByVal CodCaja As String, ByVal CodApertura As String) As DataSet
        Return Me.EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetAnticipoClienteRecibo(NumDoc, CodCaja, CodApertura),
            Function() Globales.WsSTDA.GetAnticipoClienteRecibo(NumDoc, CodCaja, CodApertura),
            NameOf(GetAnticipoClienteRecibo))
    End Function

    ''' <summary>
    ''' The unfiltered counterpart of GetAnticipoClienteRecibo takes no arguments and is tagged
    ''' LecturaMasiva.
    ''' </summary>
    Public Function GetAnticipoClienteRecibo_ALL() As DataSet
        Return Me.EjecutarConFallback(Of DataSet)(
            TipoOperacion.LecturaMasiva,
            Function() Globales.Ws.GetAnticipoClienteRecibo_ALL(),
            Function() Globales.WsSTDA.GetAnticipoClienteRecibo_ALL(),
            NameOf(GetAnticipoClienteRecibo_ALL))
    End Function

    ''' <summary>
    ''' One DataSet plus the ContabilizarFecha flag is all that is forwarded when creating an
    ''' advance.
    ''' </summary>
    Public Function CreateAnticipoCliente(ByVal DatosAnticipo As DataSet, ByVal ContabilizarFecha As Boolean) As String
        Return Me.EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Globales.Ws.CreateAnticipoCliente(DatosAnticipo, ContabilizarFecha),
            Function() Globales.WsSTDA.CreateAnticipoCliente(DatosAnticipo, ContabilizarFecha),
            NameOf(CreateAnticipoCliente))
    End Function

    ''' <summary>
    ''' Tagged Lectura. The statement variant below takes the same CodCliente but is tagged
    ''' LecturaMasiva.
    ''' </summary>
    Public Function GetSaldoAFavorCliente(ByVal CodCliente As String) As DataSet
        Return Me.EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetSaldoAFavorCliente(CodCliente),
            Function() Globales.WsSTDA.GetSaldoAFavorCliente(CodCliente),
            NameOf(GetSaldoAFavorCliente))
    End Function

    ''' <summary>
    ''' Same single CodCliente argument as GetSaldoAFavorCliente. Only the tag and the remote method
    ''' differ.
    ''' </summary>
    Public Function GetSaldoAFavorCliente_EstadoCuenta(ByVal CodCliente As String) As DataSet
        Return Me.EjecutarConFallback(Of DataSet)(
            TipoOperacion.LecturaMasiva,
            Function() Globales.Ws.GetSaldoAFavorCliente_EstadoCuenta(CodCliente),
            Function() Globales.WsSTDA.GetSaldoAFavorCliente_EstadoCuenta(CodCliente),
            NameOf(GetSaldoAFavorCliente_EstadoCuenta))
    End Function

    '*** Metodos Cotizaciones

    Public Function GetCotizacionesHDR() As DataSet
        ' A parameterless header read tagged plain Lectura, unlike the parameterless _ALL advance
        ' read, which is LecturaMasiva.
        Return Me.EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetCotizacionesHDR(),
            Function() Globales.WsSTDA.GetCotizacionesHDR(),
            NameOf(GetCotizacionesHDR))
    End Function

    ''' <summary>
    ''' Filters waiting quotations by caja and apertura, in CodCaja, CodApertura order.
    ''' </summary>
    Public Function GetCotizacionEnEspera(ByVal CodCaja As String, ByVal CodApertura As String) As DataSet
        Return Me.EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetCotizacionEnEspera(CodCaja, CodApertura),
            Function() Globales.WsSTDA.GetCotizacionEnEspera(CodCaja, CodApertura),
            NameOf(GetCotizacionEnEspera))
    End Function

    ''' <summary>
    ''' Adds NDocumento ahead of the caja and apertura pair to read one quotation's lines.
    ''' </summary>
    Public Function GetCotizacionLINEEnEsperaNew(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As DataSet
        Return Me.EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetCotizacionLINEEnEsperaNew(NDocumento, CodCaja, CodApertura),
            Function() Globales.WsSTDA.GetCotizacionLINEEnEsperaNew(NDocumento, CodCaja, CodApertura),
            NameOf(GetCotizacionLINEEnEsperaNew))
    End Function

    ''' <summary>
    ''' Same three arguments as GetCotizacionLINEEnEsperaNew, routed to a different remote method.
    ''' </summary>
    Public Function GetTablasCotizacionByCodigoEsperaNew(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As DataSet
        Return Me.EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetTablasCotizacionByCodigoEsperaNew(NDocumento, CodCaja, CodApertura),
            Function() Globales.WsSTDA.GetTablasCotizacionByCodigoEsperaNew(NDocumento, CodCaja, CodApertura),
            NameOf(GetTablasCotizacionByCodigoEsperaNew))
    End Function

    ''' <summary>
    ''' Takes the same four String arguments in the same order as
    ''' UpdateCorrelativoCotizacionProcesada below. Only the method name tells the two apart, so a
    ''' mistaken call still compiles.
    ''' </summary>
    Public Function UpdateCotizacionEnEspera(ByVal NDocumento As String, ByVal CodCaja As String, ByVal Rif As String, ByVal CodApertura As String) As String
        ' Rif sits between CodCaja and CodApertura, unlike the reads above, where CodApertura
        ' follows CodCaja directly.
        Return Me.EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Globales.Ws.UpdateCotizacionEnEspera(NDocumento, CodCaja, Rif, CodApertura),
            Function() Globales.WsSTDA.UpdateCotizacionEnEspera(NDocumento, CodCaja, Rif, CodApertura),
            NameOf(UpdateCotizacionEnEspera))
    End Function

    ''' <summary>
    ''' Tagged Escritura, with the same argument order as UpdateCotizacionEnEspera: NDocumento,
    ''' CodCaja, Rif, CodApertura.
    ''' </summary>
    Public Function UpdateCotizacionProcesada(ByVal NDocumento As String, ByVal CodCaja As String, ByVal Rif As String, ByVal CodApertura As String) As String
        Return Me.EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Globales.Ws.UpdateCotizacionProcesada(NDocumento, CodCaja, Rif, CodApertura),
            Function() Globales.WsSTDA.UpdateCotizacionProcesada(NDocumento, CodCaja, Rif, CodApertura),
            NameOf(UpdateCotizacionProcesada))
    End Function

    ''' <summary>
    ''' Tagged as a read like the other GetNext methods. Nothing in this method records the number
    ''' it returns.
    ''' </summary>
    Public Function GetNextCorrelativoCotizacion(ByVal CodCaja As String) As String
        ' The returned correlative is a String, passed back exactly as the chosen server sends it.
        Return Me.EjecutarConFallback(Of String)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetNextCorrelativoCotizacion(CodCaja),
            Function() Globales.WsSTDA.GetNextCorrelativoCotizacion(CodCaja),
            NameOf(GetNextCorrelativoCotizacion))
    End Function

    ''' <summary>
    ''' NumDoc, CodCaja and CodApertura are forwarded in that order. The DataSet is returned as
    ''' received, carrying whatever the server puts in it.
    ''' </summary>
    Public Function GetCotizacionLineYHdrNumfactura(ByVal NumDoc As String, ByVal CodCaja As String, ByVal CodApertura As String) As DataSet
        Return Me.EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetCotizacionLineYHdrNumfactura(NumDoc, CodCaja, CodApertura),
            Function() Globales.WsSTDA.GetCotizacionLineYHdrNumfactura(NumDoc, CodCaja, CodApertura),
            NameOf(GetCotizacionLineYHdrNumfactura))
    End Function

End Class
