' Exposes invoice, held-invoice, payment, receipt and electronic-document operations as thin
' wrappers over two service clients, Ws and WsSTDA. Each public function builds two parameterless
' lambdas that call the same-named member on Ws and on WsSTDA with identical arguments. It then
' tags the call with a TipoOperacion value (Lectura, LecturaMasiva or Escritura) and its own name
' as a string, and returns whatever EjecutarConFallback returns for them. No wrapper invokes
' either lambda itself, so whether and in which order the two clients are reached is decided
' inside EjecutarConFallback. The wrappers share no state beyond Ws and WsSTDA and do not call one
' another, so they impose no call order of their own.
Option Strict On
Imports System.Net.Http

Partial Public Class WSProxySTDA
    Implements IDisposable

#Region "Wsforms"

    ''' <summary>
    ''' Fetches invoice tables for a document number and till code; tagged Lectura. Both lambdas
    ''' close over NDocumento and CodCaja and pass them in the same order, so a new parameter has to
    ''' be added to the signature and to both calls.
    ''' </summary>
    Public Function GetTablasFacturasByCodigo(ByVal NDocumento As String, ByVal CodCaja As String) As DataSet
        ' The string "GetTablasFacturasByCodigo" matches the method name, as it does in every
        ' wrapper here; keep the two in step when renaming, because the string is the only name of
        ' the operation handed to EjecutarConFallback.
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetTablasFacturasByCodigo(NDocumento, CodCaja),
           Function() WsSTDA.GetTablasFacturasByCodigo(NDocumento, CodCaja),
           "GetTablasFacturasByCodigo"
       )
    End Function
    ''' <summary>
    ''' Saves an invoice together with its payment, receipt, cash-denomination, change, advance and
    ''' refund DataSets, the recovered-document table and five flags, as one Escritura call. DataSet
    ''' and DataTable are reference types, so the lambdas forward the caller's own objects rather
    ''' than copies made here.
    ''' </summary>
    Public Function CreateUpdateFacturaTrans(ByVal DatosFactura As DataSet _
                                         , ByVal DatosCobro As DataSet _
                                         , ByVal DatosReciboCobro As DataSet _
                                         , ByVal DenominacionEfectivoOM As DataSet _
                                         , ByVal DatosVueltos As DataSet _
                                         , ByVal DenominacionEfectivoVueltosOM As DataSet _
                                         , ByVal DatosAnticipo As DataSet _
                                         , ByVal DatosReintegro As DataSet _
                                         , ByVal DenominacionEfectivoReintegroOM As DataSet _
                                         , ByVal DatosDocRecuperado As DataTable _
                                         , ByVal TipoFactura As String _
                                         , ByVal NoFiscal As Boolean _
                                         , ByVal Manual As Boolean _
                                         , ByVal FormaLibre As Boolean _
                                         , ByVal DespacharSeriales As Boolean _
                                         , ByVal ContabilizarFecha As Boolean) As String
        ' All sixteen arguments go to both clients in the signature's order; because neighbouring
        ' parameters share the type DataSet or Boolean, a swapped pair would still compile, so any
        ' reordering must be checked by name in both lambdas.
        Return EjecutarConFallback(Of String)(
           TipoOperacion.Escritura,
           Function() Ws.CreateUpdateFacturaTrans(DatosFactura, DatosCobro, DatosReciboCobro, DenominacionEfectivoOM, DatosVueltos, DenominacionEfectivoVueltosOM, DatosAnticipo, DatosReintegro, DenominacionEfectivoReintegroOM, DatosDocRecuperado, TipoFactura, NoFiscal, Manual, FormaLibre, DespacharSeriales, ContabilizarFecha),
           Function() WsSTDA.CreateUpdateFacturaTrans(DatosFactura, DatosCobro, DatosReciboCobro, DenominacionEfectivoOM, DatosVueltos, DenominacionEfectivoVueltosOM, DatosAnticipo, DatosReintegro, DenominacionEfectivoReintegroOM, DatosDocRecuperado, TipoFactura, NoFiscal, Manual, FormaLibre, DespacharSeriales, ContabilizarFecha),
           "CreateUpdateFacturaTrans"
       )
    End Function
    ''' <summary>
    ''' Stores a held invoice as an Escritura call; the argument order here is DatosFactura,
    ''' ContabilizarFecha, DatosDocRecuperado, whereas CreateUpdateFacturaTrans puts the
    ''' recovered-document table before its flags, so the two signatures cannot be copied into each
    ''' other.
    ''' </summary>
    Public Function CreateUpdateFacturaenEsperaTrans(ByVal DatosFactura As DataSet, ByVal ContabilizarFecha As Boolean, ByVal DatosDocRecuperado As DataTable) As String
        Return EjecutarConFallback(Of String)(
           TipoOperacion.Escritura,
           Function() Ws.CreateUpdateFacturaenEsperaTrans(DatosFactura, ContabilizarFecha, DatosDocRecuperado),
           Function() WsSTDA.CreateUpdateFacturaenEsperaTrans(DatosFactura, ContabilizarFecha, DatosDocRecuperado),
           "CreateUpdateFacturaenEsperaTrans"
       )
    End Function
    ''' <summary>
    ''' Returns a Boolean check for an invoice number within a till and opening code; tagged
    ''' Lectura. The value comes back from EjecutarConFallback and is returned unchanged.
    ''' </summary>
    Public Function GetFacturaExistePOS(ByVal NumFactura As System.String, ByVal Caja As System.String, ByVal CodApertura As System.String) As Boolean
        Return EjecutarConFallback(Of Boolean)(
           TipoOperacion.Lectura,
           Function() Ws.GetFacturaExistePOS(NumFactura, Caja, CodApertura),
           Function() WsSTDA.GetFacturaExistePOS(NumFactura, Caja, CodApertura),
           "GetFacturaExistePOS"
       )
    End Function
    ''' <summary>
    ''' Reads invoice lines with their stock data; its parameters are ordered NumFactura,
    ''' CodApertura, Caja, unlike GetFacturaExistePOS (NumFactura, Caja, CodApertura). Both lambdas
    ''' follow this method's own order, so callers must not carry argument order over from the other
    ''' method.
    ''' </summary>
    Public Function GetFacturaLineExistencia(ByVal NumFactura As System.String, ByVal CodApertura As System.String, ByVal Caja As System.String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetFacturaLineExistencia(NumFactura, CodApertura, Caja),
           Function() WsSTDA.GetFacturaLineExistencia(NumFactura, CodApertura, Caja),
           "GetFacturaLineExistencia"
       )
    End Function
    ''' <summary>
    ''' Writes the till's current POS and fiscal invoice counters as an Escritura call; both numbers
    ''' travel as strings, and Manual is forwarded untouched to whichever client is called.
    ''' </summary>
    Public Function UpdateCorrelativoCajaFactura(ByVal CodCaja As System.String, ByVal NumActualFactPOS As System.String, ByVal NumActualFactFiscal As System.String, ByVal Manual As System.Boolean) As String
        Return EjecutarConFallback(Of String)(
           TipoOperacion.Escritura,
           Function() Ws.UpdateCorrelativoCajaFactura(CodCaja, NumActualFactPOS, NumActualFactFiscal, Manual),
           Function() WsSTDA.UpdateCorrelativoCajaFactura(CodCaja, NumActualFactPOS, NumActualFactFiscal, Manual),
           "UpdateCorrelativoCajaFactura"
       )
    End Function
    ''' <summary>
    ''' Removes a held invoice identified by number, Rif and opening code; tagged Escritura.
    ''' </summary>
    Public Function DeleteFacturasEnEspera(ByVal NumFactura As System.String, ByVal Rif As System.String, ByVal CodApertura As System.String) As String
        Return EjecutarConFallback(Of String)(
           TipoOperacion.Escritura,
           Function() Ws.DeleteFacturasEnEspera(NumFactura, Rif, CodApertura),
           Function() WsSTDA.DeleteFacturasEnEspera(NumFactura, Rif, CodApertura),
           "DeleteFacturasEnEspera"
       )
    End Function
    ''' <summary>
    ''' Lists held invoices for a till and opening. It is one of three wrappers tagged
    ''' LecturaMasiva, with GetFacturasCredito and GetReciboCobroReimpresion; changing the tag
    ''' alters only the category passed to EjecutarConFallback, not the call made on either client.
    ''' </summary>
    Public Function GetFacturasenEsperaNuevo(ByVal CodCaja As String, ByVal CodApertura As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.LecturaMasiva,
           Function() Ws.GetFacturasenEsperaNuevo(CodCaja, CodApertura),
           Function() WsSTDA.GetFacturasenEsperaNuevo(CodCaja, CodApertura),
           "GetFacturasenEsperaNuevo"
       )
    End Function
    ''' <summary>
    ''' Reads the lines of one held invoice; unlike the list from GetFacturasenEsperaNuevo, this
    ''' per-document read is tagged Lectura.
    ''' </summary>
    Public Function GetFacturaLineEnEsperaNew(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetFacturaLineEnEsperaNew(NDocumento, CodCaja, CodApertura),
           Function() WsSTDA.GetFacturaLineEnEsperaNew(NDocumento, CodCaja, CodApertura),
           "GetFacturaLineEnEsperaNew"
       )
    End Function
    ''' <summary>
    ''' Reads held invoices by Cedula alone, with no till or opening filter; tagged Lectura.
    ''' </summary>
    Public Function GetFacturasenEsperaAutoServicioCliente(ByVal Cedula As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetFacturasenEsperaAutoServicioCliente(Cedula),
           Function() WsSTDA.GetFacturasenEsperaAutoServicioCliente(Cedula),
           "GetFacturasenEsperaAutoServicioCliente"
       )
    End Function
    ''' <summary>
    ''' Reads held-invoice tables by document number only, whereas GetTablasFacturasByCodigo also
    ''' needs CodCaja.
    ''' </summary>
    Public Function GetTablasFacturasByCodigoEspera(ByVal NDocumento As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetTablasFacturasByCodigoEspera(NDocumento),
           Function() WsSTDA.GetTablasFacturasByCodigoEspera(NDocumento),
           "GetTablasFacturasByCodigoEspera"
       )
    End Function
    ''' <summary>
    ''' Sets the permanent flag of a held invoice to Valor, keyed by number, till and opening;
    ''' tagged Escritura.
    ''' </summary>
    Public Function UpdateFacturaEsperaPermanente(ByVal NumFactura As System.String, ByVal CodCaja As System.String, ByVal CodApertura As System.String, ByVal Valor As Boolean) As String
        Return EjecutarConFallback(Of String)(
           TipoOperacion.Escritura,
           Function() Ws.UpdateFacturaEsperaPermanente(NumFactura, CodCaja, CodApertura, Valor),
           Function() WsSTDA.UpdateFacturaEsperaPermanente(NumFactura, CodCaja, CodApertura, Valor),
           "UpdateFacturaEsperaPermanente"
       )
    End Function
    ''' <summary>
    ''' Checks a held invoice by document number but returns a DataSet, not a Boolean, leaving
    ''' interpretation to the caller; tagged Lectura.
    ''' </summary>
    Public Function GetVerificaFacturaEnEspera(ByVal NDocumento As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetVerificaFacturaEnEspera(NDocumento),
           Function() WsSTDA.GetVerificaFacturaEnEspera(NDocumento),
           "GetVerificaFacturaEnEspera"
       )
    End Function
    ''' <summary>
    ''' Records the printed state of a dispatch-order ticket as an Escritura call. [Staus] is a
    ''' bracket-escaped identifier, and the same spelling must appear in both lambdas for them to
    ''' compile.
    ''' </summary>
    Public Function UpdateImpresoTicketOrdenDespacho(ByVal NumDoc As String, ByVal CodCaja As String, ByVal [Staus] As Boolean) As String
        Return EjecutarConFallback(Of String)(
           TipoOperacion.Escritura,
           Function() Ws.UpdateImpresoTicketOrdenDespacho(NumDoc, CodCaja, [Staus]),
           Function() WsSTDA.UpdateImpresoTicketOrdenDespacho(NumDoc, CodCaja, [Staus]),
           "UpdateImpresoTicketOrdenDespacho"
       )
    End Function
    ''' <summary>
    ''' Saves a payment without an invoice. It takes the payment-related DataSets in the same order
    ''' as CreateUpdateFacturaTrans, without the invoice, the recovered-document table and every
    ''' flag except ContabilizarFecha.
    ''' </summary>
    Public Function CreateUpdateCobroTrans(ByVal DatosCobro As DataSet _
                                         , ByVal DatosReciboCobro As DataSet _
                                         , ByVal DenominacionEfectivoOM As DataSet _
                                         , ByVal DatosVueltos As DataSet _
                                         , ByVal DenominacionEfectivoVueltosOM As DataSet _
                                         , ByVal DatosAnticipo As DataSet _
                                         , ByVal DatosReintegro As DataSet _
                                         , ByVal DenominacionEfectivoReintegroOM As DataSet _
                                         , ByVal ContabilizarFecha As Boolean) As String
        ' Nine arguments reach both clients in declared order; the eight DataSets are
        ' interchangeable to the compiler, so their order must be verified by name.
        Return EjecutarConFallback(Of String)(
           TipoOperacion.Escritura,
           Function() Ws.CreateUpdateCobroTrans(DatosCobro, DatosReciboCobro, DenominacionEfectivoOM, DatosVueltos, DenominacionEfectivoVueltosOM, DatosAnticipo, DatosReintegro, DenominacionEfectivoReintegroOM, ContabilizarFecha),
           Function() WsSTDA.CreateUpdateCobroTrans(DatosCobro, DatosReciboCobro, DenominacionEfectivoOM, DatosVueltos, DenominacionEfectivoVueltosOM, DatosAnticipo, DatosReintegro, DenominacionEfectivoReintegroOM, ContabilizarFecha),
           "CreateUpdateCobroTrans"
       )
    End Function
    ''' <summary>
    ''' Lists a client's credit invoices; tagged LecturaMasiva.
    ''' </summary>
    Public Function GetFacturasCredito(ByVal CodCliente As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.LecturaMasiva,
           Function() Ws.GetFacturasCredito(CodCliente),
           Function() WsSTDA.GetFacturasCredito(CodCliente),
           "GetFacturasCredito"
       )
    End Function
    ''' <summary>
    ''' Sends a JSON string and returns a DataTable, the only DataTable result in this file; tagged
    ''' Lectura. The string is forwarded as given, without validation here.
    ''' </summary>
    Public Function EnviarDocumentoElectNovus(json As String) As DataTable
        Return EjecutarConFallback(Of DataTable)(
           TipoOperacion.Lectura,
           Function() Ws.EnviarDocumentoElectNovus(json),
           Function() WsSTDA.EnviarDocumentoElectNovus(json),
           "EnviarDocumentoElectNovus"
       )
    End Function
    ''' <summary>
    ''' Takes no arguments, so both lambdas are bare calls; returns a DataSet and is tagged Lectura.
    ''' </summary>
    Public Function LoginUnidital() As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.LoginUnidital(),
           Function() WsSTDA.LoginUnidital(),
           "LoginUnidital"
       )
    End Function
    ''' <summary>
    ''' The token, case number and strongId are forwarded as given; these wrappers keep no copy of
    ''' the token, so the caller must supply it on every call.
    ''' </summary>
    Public Function ObtenerInformacionUnidigital(JWTokenUnidigital As String, caso As Integer, strongId As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.ObtenerInformacionUnidigital(JWTokenUnidigital, caso, strongId),
           Function() WsSTDA.ObtenerInformacionUnidigital(JWTokenUnidigital, caso, strongId),
           "ObtenerInformacionUnidigital"
       )
    End Function
    ''' <summary>
    ''' Sends a JSON document with the caller-supplied token and case number, returning a DataSet;
    ''' tagged Lectura like the other Unidigital wrappers.
    ''' </summary>
    Public Function EnviarDocumentoUnidigital(json As String, JWTokenUnidigital As String, caso As Integer) As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.EnviarDocumentoUnidigital(json, JWTokenUnidigital, caso),
           Function() WsSTDA.EnviarDocumentoUnidigital(json, JWTokenUnidigital, caso),
           "EnviarDocumentoUnidigital"
       )
    End Function
    ''' <summary>
    ''' Reads invoice headers for electronic documents; it has no filter parameters and is tagged
    ''' Lectura.
    ''' </summary>
    Public Function GetFacturasHDRFactElect() As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetFacturasHDRFactElect(),
           Function() WsSTDA.GetFacturasHDRFactElect(),
           "GetFacturasHDRFactElect"
       )
    End Function
    ''' <summary>
    ''' Reads invoice tables for electronic documents by number, till and opening code, the same key
    ''' triple used by the payment, credit-note and debit-note variants.
    ''' </summary>
    Public Function GetTablasFacturasByCodigoFactElect(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetTablasFacturasByCodigoFactElect(NDocumento, CodCaja, CodApertura),
           Function() WsSTDA.GetTablasFacturasByCodigoFactElect(NDocumento, CodCaja, CodApertura),
           "GetTablasFacturasByCodigoFactElect"
       )
    End Function
    ''' <summary>
    ''' Reads payment tables for electronic documents by the same number, till and opening triple;
    ''' tagged Lectura.
    ''' </summary>
    Public Function GetTablasCobrossByCodigoFactElect(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetTablasCobrossByCodigoFactElect(NDocumento, CodCaja, CodApertura),
           Function() WsSTDA.GetTablasCobrossByCodigoFactElect(NDocumento, CodCaja, CodApertura),
           "GetTablasCobrossByCodigoFactElect"
       )
    End Function
    ''' <summary>
    ''' Reads credit-note headers for electronic documents; no parameters, tagged Lectura.
    ''' </summary>
    Public Function GetNotasCreditoHDRFactElect() As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetNotasCreditoHDRFactElect(),
           Function() WsSTDA.GetNotasCreditoHDRFactElect(),
           "GetNotasCreditoHDRFactElect"
       )
    End Function
    ''' <summary>
    ''' Reads credit-note tables by number, till and opening code; tagged Lectura.
    ''' </summary>
    Public Function GetTablasNotasCreditoByCodigoFactElect(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetTablasNotasCreditoByCodigoFactElect(NDocumento, CodCaja, CodApertura),
           Function() WsSTDA.GetTablasNotasCreditoByCodigoFactElect(NDocumento, CodCaja, CodApertura),
           "GetTablasNotasCreditoByCodigoFactElect"
       )
    End Function

    ''' <summary>
    ''' Reads debit-note headers, parallel to GetNotasCreditoHDRFactElect; no parameters, tagged
    ''' Lectura.
    ''' </summary>
    Public Function GetNotasDebitoHDRFactElect() As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetNotasDebitoHDRFactElect(),
           Function() WsSTDA.GetNotasDebitoHDRFactElect(),
           "GetNotasDebitoHDRFactElect"
       )
    End Function

    ''' <summary>
    ''' Reads debit-note tables by the same key triple as the credit-note variant; tagged Lectura.
    ''' </summary>
    Public Function GetTablasNotasDebitoByCodigoFactElect(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetTablasNotasDebitoByCodigoFactElect(NDocumento, CodCaja, CodApertura),
           Function() WsSTDA.GetTablasNotasDebitoByCodigoFactElect(NDocumento, CodCaja, CodApertura),
           "GetTablasNotasDebitoByCodigoFactElect"
       )
    End Function

    ''' <summary>
    ''' Records strongId against a document keyed by number, till, opening and TipoDoc as an
    ''' Escritura call. All five parameters are strings, so their order in both lambdas must match
    ''' the signature by name.
    ''' </summary>
    Public Function UpdateDocumentoElectronicoEnviadoUnidigital(ByVal NumDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal strongId As String, ByVal TipoDoc As String) As String
        Return EjecutarConFallback(Of String)(
           TipoOperacion.Escritura,
           Function() Ws.UpdateDocumentoElectronicoEnviadoUnidigital(NumDocumento, CodCaja, CodApertura, strongId, TipoDoc),
           Function() WsSTDA.UpdateDocumentoElectronicoEnviadoUnidigital(NumDocumento, CodCaja, CodApertura, strongId, TipoDoc),
           "UpdateDocumentoElectronicoEnviadoUnidigital"
       )
    End Function

    ''' <summary>
    ''' Reads documents awaiting a control number; no parameters, tagged Lectura.
    ''' </summary>
    Public Function GetDocumentoElectAsignarNroControl() As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetDocumentoElectAsignarNroControl(),
           Function() WsSTDA.GetDocumentoElectAsignarNroControl(),
           "GetDocumentoElectAsignarNroControl"
       )
    End Function

    ''' <summary>
    ''' Writes NroControl for a document keyed like UpdateDocumentoElectronicoEnviadoUnidigital,
    ''' with NroControl in the position strongId has there; tagged Escritura.
    ''' </summary>
    Public Function UpdateNroControlDocumentoElectronicoUnidigital(ByVal NumDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal NroControl As String, ByVal TipoDoc As String) As String
        Return EjecutarConFallback(Of String)(
           TipoOperacion.Escritura,
           Function() Ws.UpdateNroControlDocumentoElectronicoUnidigital(NumDocumento, CodCaja, CodApertura, NroControl, TipoDoc),
           Function() WsSTDA.UpdateNroControlDocumentoElectronicoUnidigital(NumDocumento, CodCaja, CodApertura, NroControl, TipoDoc),
           "UpdateNroControlDocumentoElectronicoUnidigital"
       )
    End Function
    ''' <summary>
    ''' Inserts a held invoice from one combined DataSet, DsALL, forwarded as the caller's own
    ''' object; tagged Escritura.
    ''' </summary>
    Public Function InsertFacturaEnEsperaPedidoCotizacionProfit(ByVal DsALL As DataSet) As String
        Return EjecutarConFallback(Of String)(
           TipoOperacion.Escritura,
           Function() Ws.InsertFacturaEnEsperaPedidoCotizacionProfit(DsALL),
           Function() WsSTDA.InsertFacturaEnEsperaPedidoCotizacionProfit(DsALL),
           "InsertFacturaEnEsperaPedidoCotizacionProfit"
       )
    End Function
    ''' <summary>
    ''' Reads the payment methods configured for a till; tagged Lectura.
    ''' </summary>
    Public Function GetFormaPagoPorCaja(ByVal CodCaja As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetFormaPagoPorCaja(CodCaja),
           Function() WsSTDA.GetFormaPagoPorCaja(CodCaja),
           "GetFormaPagoPorCaja"
       )
    End Function

    ''' <summary>
    ''' Reads credit-note payment options for a client; tagged Lectura.
    ''' </summary>
    Public Function GetNCreditoFormaPago(ByVal CodCliente As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetNCreditoFormaPago(CodCliente),
           Function() WsSTDA.GetNCreditoFormaPago(CodCliente),
           "GetNCreditoFormaPago"
       )
    End Function
    ''' <summary>
    ''' Reads IGTF data for one invoice of a client, keyed by client, invoice number and
    ''' CodApertura; tagged Lectura.
    ''' </summary>
    Public Function GetDatosFacturaIGTF(ByVal CodCliente As String, ByVal NumFactura As String, ByVal CodApertura As Date) As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetDatosFacturaIGTF(CodCliente, NumFactura, CodApertura),
           Function() WsSTDA.GetDatosFacturaIGTF(CodCliente, NumFactura, CodApertura),
           "GetDatosFacturaIGTF"
       )
    End Function
    ''' <summary>
    ''' Reads IGTF payment data; the order is NroCobro, CodApertura, CodCaja, NFactura, with opening
    ''' before till, and both lambdas follow it.
    ''' </summary>
    Public Function GetDatosCobrosIGTF(ByVal NroCobro As String, ByVal CodApertura As String, ByVal CodCaja As String, ByVal NFactura As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetDatosCobrosIGTF(NroCobro, CodApertura, CodCaja, NFactura),
           Function() WsSTDA.GetDatosCobrosIGTF(NroCobro, CodApertura, CodCaja, NFactura),
           "GetDatosCobrosIGTF"
       )
    End Function
    ''' <summary>
    ''' Compares IGTF between a credit note and an invoice. It takes two key triples, the note first
    ''' and then the invoice, each as number, till and opening, and forwards all six in that order.
    ''' </summary>
    Public Function GetComparativoIGTF(ByVal NumNota As String, ByVal CodCajaNC As String, ByVal CodAperturaNC As String, ByVal NumFactura As String, ByVal CodCajaFact As String, ByVal CodAperturaFact As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetComparativoIGTF(NumNota, CodCajaNC, CodAperturaNC, NumFactura, CodCajaFact, CodAperturaFact),
           Function() WsSTDA.GetComparativoIGTF(NumNota, CodCajaNC, CodAperturaNC, NumFactura, CodCajaFact, CodAperturaFact),
           "GetComparativoIGTF"
       )
    End Function
    ''' <summary>
    ''' Reads payment conditions; no parameters, tagged Lectura.
    ''' </summary>
    Public Function GetCondicionesDePago() As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetCondicionesDePago(),
           Function() WsSTDA.GetCondicionesDePago(),
           "GetCondicionesDePago"
       )
    End Function
    ''' <summary>
    ''' Reads credit conditions; no parameters, tagged Lectura.
    ''' </summary>
    Public Function GetCondicionesDeCredito() As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetCondicionesDeCredito(),
           Function() WsSTDA.GetCondicionesDeCredito(),
           "GetCondicionesDeCredito"
       )
    End Function
    ''' <summary>
    ''' Reads refund methods for a till, parallel to GetFormaPagoPorCaja; tagged Lectura.
    ''' </summary>
    Public Function GetFormaReintegroPorCaja(ByVal CodCaja As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetFormaReintegroPorCaja(CodCaja),
           Function() WsSTDA.GetFormaReintegroPorCaja(CodCaja),
           "GetFormaReintegroPorCaja"
       )
    End Function
    ''' <summary>
    ''' Reads all banks; no parameters, tagged Lectura.
    ''' </summary>
    Public Function GetBancoAll() As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetBancoAll(),
           Function() WsSTDA.GetBancoAll(),
           "GetBancoAll"
       )
    End Function
    ''' <summary>
    ''' Reads the denomination tables of one payment by its number; tagged Lectura.
    ''' </summary>
    Public Function GetTablasCobrosDenominacionUsByCodigo(ByVal NCobro As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetTablasCobrosDenominacionUsByCodigo(NCobro),
           Function() WsSTDA.GetTablasCobrosDenominacionUsByCodigo(NCobro),
           "GetTablasCobrosDenominacionUsByCodigo"
       )
    End Function
    ''' <summary>
    ''' Reads denominations by currency code; tagged Lectura.
    ''' </summary>
    Public Function GetDenominaciosByCodMoneda(ByVal CodMoneda As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetDenominaciosByCodMoneda(CodMoneda),
           Function() WsSTDA.GetDenominaciosByCodMoneda(CodMoneda),
           "GetDenominaciosByCodMoneda"
       )
    End Function
    ''' <summary>
    ''' Returns a Boolean check of a manual mobile payment by Rif, transaction number and bank code,
    ''' all forwarded as strings; tagged Lectura.
    ''' </summary>
    Public Function GetValidacionPagoMovilManual(ByVal RifTrasnferencia As String, ByVal NTransaccion As String, ByVal CodigoBanco As String) As Boolean
        Return EjecutarConFallback(Of Boolean)(
           TipoOperacion.Lectura,
           Function() Ws.GetValidacionPagoMovilManual(RifTrasnferencia, NTransaccion, CodigoBanco),
           Function() WsSTDA.GetValidacionPagoMovilManual(RifTrasnferencia, NTransaccion, CodigoBanco),
           "GetValidacionPagoMovilManual"
       )
    End Function
    ''' <summary>
    ''' Reads payment tables by document number only; tagged Lectura.
    ''' </summary>
    Public Function GetTablaCobrosByCodigo(ByVal NDocumento As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetTablaCobrosByCodigo(NDocumento),
           Function() WsSTDA.GetTablaCobrosByCodigo(NDocumento),
           "GetTablaCobrosByCodigo"
       )
    End Function
    ''' <summary>
    ''' Obtains the next payment number for a till as a string; it is tagged Lectura, so
    ''' EjecutarConFallback receives it in the read category, not Escritura.
    ''' </summary>
    Public Function GetNextNumCobro(ByVal CodCaja As String) As String
        Return EjecutarConFallback(Of String)(
           TipoOperacion.Lectura,
           Function() Ws.GetNextNumCobro(CodCaja),
           Function() WsSTDA.GetNextNumCobro(CodCaja),
           "GetNextNumCobro"
       )
    End Function
    ''' <summary>
    ''' Marks a credit note as applied, keyed by number, till and opening; tagged Escritura.
    ''' </summary>
    Public Function UpdateNCreditoAplicado(ByVal NumNota As String, ByVal CodCaja As String, ByVal CodApertura As String) As String
        Return EjecutarConFallback(Of String)(
           TipoOperacion.Escritura,
           Function() Ws.UpdateNCreditoAplicado(NumNota, CodCaja, CodApertura),
           Function() WsSTDA.UpdateNCreditoAplicado(NumNota, CodCaja, CodApertura),
           "UpdateNCreditoAplicado"
       )
    End Function
    ''' <summary>
    ''' Obtains the next receipt correlative for a till as a string; tagged Lectura like
    ''' GetNextNumCobro.
    ''' </summary>
    Public Function GetNextCorrelativoReciboCobro(ByVal CodCaja As String) As String
        Return EjecutarConFallback(Of String)(
           TipoOperacion.Lectura,
           Function() Ws.GetNextCorrelativoReciboCobro(CodCaja),
           Function() WsSTDA.GetNextCorrelativoReciboCobro(CodCaja),
           "GetNextCorrelativoReciboCobro"
       )
    End Function
    ''' <summary>
    ''' Reads receipt tables by document number and till, without an opening code; tagged Lectura.
    ''' </summary>
    Public Function GetTablasReciboCobroByCodigo(ByVal NDocumento As String, ByVal CodCaja As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetTablasReciboCobroByCodigo(NDocumento, CodCaja),
           Function() WsSTDA.GetTablasReciboCobroByCodigo(NDocumento, CodCaja),
           "GetTablasReciboCobroByCodigo"
       )
    End Function
    ''' <summary>
    ''' Lists a client's receipts for reprinting; tagged LecturaMasiva.
    ''' </summary>
    Public Function GetReciboCobroReimpresion(ByVal CodCliente As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.LecturaMasiva,
           Function() Ws.GetReciboCobroReimpresion(CodCliente),
           Function() WsSTDA.GetReciboCobroReimpresion(CodCliente),
           "GetReciboCobroReimpresion"
       )
    End Function
    ''' <summary>
    ''' Reads a receipt's detail for reprinting by number, till and opening; tagged Lectura.
    ''' </summary>
    Public Function GetReciboCobroDetalleReimpresion(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetReciboCobroDetalleReimpresion(NDocumento, CodCaja, CodApertura),
           Function() WsSTDA.GetReciboCobroDetalleReimpresion(NDocumento, CodCaja, CodApertura),
           "GetReciboCobroDetalleReimpresion"
       )
    End Function
    ''' <summary>
    ''' Reads receipt tables for reprinting; it takes the opening code that
    ''' GetTablasReciboCobroByCodigo does not.
    ''' </summary>
    Public Function GetTablasReciboCobroByCodigoReimpresion(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetTablasReciboCobroByCodigoReimpresion(NDocumento, CodCaja, CodApertura),
           Function() WsSTDA.GetTablasReciboCobroByCodigoReimpresion(NDocumento, CodCaja, CodApertura),
           "GetTablasReciboCobroByCodigoReimpresion"
       )
    End Function

    ''' <summary>
    ''' Reads the change rows of a document by number, till and opening; tagged Lectura.
    ''' </summary>
    Public Function GetTablaVueltosSelectRow(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
           TipoOperacion.Lectura,
           Function() Ws.GetTablaVueltosSelectRow(NDocumento, CodCaja, CodApertura),
           Function() WsSTDA.GetTablaVueltosSelectRow(NDocumento, CodCaja, CodApertura),
           "GetTablaVueltosSelectRow"
       )
    End Function
    ''' <summary>
    ''' Obtains the next refund number for a till; tagged Lectura, as are GetNextNumCobro and
    ''' GetNextCorrelativoReciboCobro.
    ''' </summary>
    Public Function GetNextNumReintegro(ByVal CodCaja As String) As String
        Return EjecutarConFallback(Of String)(
           TipoOperacion.Lectura,
           Function() Ws.GetNextNumReintegro(CodCaja),
           Function() WsSTDA.GetNextNumReintegro(CodCaja),
           "GetNextNumReintegro"
       )
    End Function

#End Region

End Class
