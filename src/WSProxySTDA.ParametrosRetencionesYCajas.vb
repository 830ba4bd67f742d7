' Wraps a set of lookups and record-creating calls, each as a thin method that hands
' EjecutarConFallback an operation kind, two deferred calls and its own name. The first lambda
' calls the same-named member of Ws and the second the same-named member of WsSTDA, both with
' identical arguments captured from the wrapper's parameters. Because they are lambdas, neither
' member is invoked here; whether one or both run, and in what order, is decided inside
' EjecutarConFallback. Reads are tagged Lectura, inserts, updates and deletes Escritura, and the
' article image fetch LecturaMasiva. The wrappers keep no state of their own, and no method here
' depends on another having run first.
Option Strict Off
Option Explicit On

Partial Public Class WSProxySTDA
    Implements IDisposable

#Region "Region mapping métodos SINCRONICOS"

#Region "SITE-PARAMETROS Y MONEDAS"

    ''' <summary>
    ''' Returns a DataTable rather than a DataSet, so the type argument must stay DataTable; with
    ''' Option Strict Off, a mismatch between the service result and T would surface as a runtime
    ''' conversion error, not a compile error.
    ''' </summary>
    Public Function Get_ParametrizacionImpresoraFiscal() As DataTable
        Return EjecutarConFallback(Of DataTable)(
            TipoOperacion.Lectura,
            Function() Ws.Get_ParametrizacionImpresoraFiscal(),
            Function() WsSTDA.Get_ParametrizacionImpresoraFiscal(),
            NameOf(Get_ParametrizacionImpresoraFiscal))
    End Function

    ''' <summary>
    ''' Same wrapper shape as the rest: Lectura kind, Ws lambda first, WsSTDA lambda second, and
    ''' NameOf so the label passed along always matches the method name after a rename.
    ''' </summary>
    Public Function Get_ParametrizacionTickera() As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.Get_ParametrizacionTickera(),
            Function() WsSTDA.Get_ParametrizacionTickera(),
            NameOf(Get_ParametrizacionTickera))
    End Function

    ''' <summary>
    ''' CodMoneda and ValorMoneda are captured by both closures, so whichever lambda
    ''' EjecutarConFallback runs receives the same pair; the Boolean comes back from the invoked
    ''' service unchanged by this wrapper.
    ''' </summary>
    Public Function GetSerialSolicitado(ByVal CodMoneda As String, ByVal ValorMoneda As Decimal) As Boolean
        Return EjecutarConFallback(Of Boolean)(
            TipoOperacion.Lectura,
            Function() Ws.GetSerialSolicitado(CodMoneda, ValorMoneda),
            Function() WsSTDA.GetSerialSolicitado(CodMoneda, ValorMoneda),
            NameOf(GetSerialSolicitado))
    End Function

    ''' <summary>
    ''' Takes no arguments, so both lambdas are plain forwarding calls and the result depends only
    ''' on the invoked service.
    ''' </summary>
    Public Function GetMonedasTiendaAll() As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.GetMonedasTiendaAll(),
            Function() WsSTDA.GetMonedasTiendaAll(),
            NameOf(GetMonedasTiendaAll))
    End Function

    ''' <summary>
    ''' Fecha is a Date value type, captured by value into both lambdas, so a caller cannot alter it
    ''' between the first and second attempt.
    ''' </summary>
    Public Function Get_UltimaTasaCambioByFecha(ByVal Fecha As Date) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.Get_UltimaTasaCambioByFecha(Fecha),
            Function() WsSTDA.Get_UltimaTasaCambioByFecha(Fecha),
            NameOf(Get_UltimaTasaCambioByFecha))
    End Function

    ''' <summary>
    ''' CodModelo is passed through as is, with no trimming or null check here; an empty or Nothing
    ''' code reaches the service unchanged.
    ''' </summary>
    Public Function GetParametrizacionBalanzasSelectByCodigo(ByVal CodModelo As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.GetParametrizacionBalanzasSelectByCodigo(CodModelo),
            Function() WsSTDA.GetParametrizacionBalanzasSelectByCodigo(CodModelo),
            NameOf(GetParametrizacionBalanzasSelectByCodigo))
    End Function

    ''' <summary>
    ''' NumTicket is forwarded verbatim to whichever service runs; any validation of the ticket
    ''' format happens outside this wrapper.
    ''' </summary>
    Public Function GetTicketBalanza(ByVal NumTicket As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.GetTicketBalanza(NumTicket),
            Function() WsSTDA.GetTicketBalanza(NumTicket),
            NameOf(GetTicketBalanza))
    End Function

    ''' <summary>
    ''' The method name is kept exactly as it appears on Ws and WsSTDA, because both lambdas bind to
    ''' members of that same name.
    ''' </summary>
    Public Function GetConfiguracionVisorPresiosSelectAll() As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.GetConfiguracionVisorPresiosSelectAll(),
            Function() WsSTDA.GetConfiguracionVisorPresiosSelectAll(),
            NameOf(GetConfiguracionVisorPresiosSelectAll))
    End Function

#End Region

#Region "CLIENTES"

    ''' <summary>
    ''' Parameterless lookup; like every read in this file it is tagged TipoOperacion.Lectura.
    ''' </summary>
    Public Function GetPaises() As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.GetPaises(),
            Function() WsSTDA.GetPaises(),
            NameOf(GetPaises))
    End Function

    ''' <summary>
    ''' CodPais is forwarded to a member whose name keeps the spelling GetEstadosByCodPias, which
    ''' must match on both Ws and WsSTDA for the late-bound or typed call to resolve.
    ''' </summary>
    Public Function GetEstadosByCodPias(ByVal CodPais As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.GetEstadosByCodPias(CodPais),
            Function() WsSTDA.GetEstadosByCodPias(CodPais),
            NameOf(GetEstadosByCodPias))
    End Function

#End Region

#Region "SITE-TABLA EMPRESA"

    ''' <summary>
    ''' Returns whatever DataSet the invoked service produces; this wrapper neither caches nor
    ''' copies it, so repeated calls go back through EjecutarConFallback each time.
    ''' </summary>
    Public Function CargarEmpresa() As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.CargarEmpresa(),
            Function() WsSTDA.CargarEmpresa(),
            NameOf(CargarEmpresa))
    End Function

#End Region

#Region "TABLA RETENCIONES"

    ''' <summary>
    ''' Parameterless read of all retention rows, wrapped the same way as the other lookups.
    ''' </summary>
    Public Function GetRetencionesAll() As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.GetRetencionesAll(),
            Function() WsSTDA.GetRetencionesAll(),
            NameOf(GetRetencionesAll))
    End Function


#End Region

#Region "RETENCIONES IVA"

    ''' <summary>
    ''' The three GetDocumentosPorComprobanteRet* reads each take only CodCaja and differ solely in
    ''' which service member they bind to.
    ''' </summary>
    Public Function GetDocumentosPorComprobanteRetIVA(ByVal CodCaja As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.GetDocumentosPorComprobanteRetIVA(CodCaja),
            Function() WsSTDA.GetDocumentosPorComprobanteRetIVA(CodCaja),
            NameOf(GetDocumentosPorComprobanteRetIVA))
    End Function

    ''' <summary>
    ''' Write wrapper with ten parameters; all ten are captured in the same order into both lambdas,
    ''' so adding or reordering a parameter means editing both argument lists identically.
    ''' </summary>
    Public Function CreateComprobanteRetencionIVA(ByVal NumDoc As String, ByVal TipoDoc As String, ByVal Comprobante As String,
                                                   ByVal CodCaja As String, ByVal CodApertura As String, ByVal FechaCompRet As Date,
                                                   ByVal MontoRetencionDoc As Decimal, ByVal MontoRetencionADevolver As Decimal,
                                                   ByVal TasaUsd As Decimal, ByVal Usuario As String) As String
        ' Tagged Escritura rather than Lectura, which is the only thing distinguishing how
        ' EjecutarConFallback is told to treat this call versus the lookups above; the String
        ' result is returned as received.
        Return EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Ws.CreateComprobanteRetencionIVA(NumDoc, TipoDoc, Comprobante, CodCaja, CodApertura, FechaCompRet, MontoRetencionDoc, MontoRetencionADevolver, TasaUsd, Usuario),
            Function() WsSTDA.CreateComprobanteRetencionIVA(NumDoc, TipoDoc, Comprobante, CodCaja, CodApertura, FechaCompRet, MontoRetencionDoc, MontoRetencionADevolver, TasaUsd, Usuario),
            NameOf(CreateComprobanteRetencionIVA))
    End Function

#End Region

#Region "RETENCIONES ISLR"

    ''' <summary>
    ''' Mirrors GetDocumentosPorComprobanteRetIVA but binds to the ISLR member on each service.
    ''' </summary>
    Public Function GetDocumentosPorComprobanteRetISLR(ByVal CodCaja As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.GetDocumentosPorComprobanteRetISLR(CodCaja),
            Function() WsSTDA.GetDocumentosPorComprobanteRetISLR(CodCaja),
            NameOf(GetDocumentosPorComprobanteRetISLR))
    End Function

    ''' <summary>
    ''' Identical signature to CreateComprobanteRetencionIVA; only the service member name differs,
    ''' so the argument order must match the ISLR member on both Ws and WsSTDA.
    ''' </summary>
    Public Function CreateComprobanteRetencionISLR(ByVal NumDoc As String, ByVal TipoDoc As String, ByVal Comprobante As String,
                                                   ByVal CodCaja As String, ByVal CodApertura As String, ByVal FechaCompRet As Date,
                                                   ByVal MontoRetencionDoc As Decimal, ByVal MontoRetencionADevolver As Decimal,
                                                   ByVal TasaUsd As Decimal, ByVal Usuario As String) As String
        Return EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Ws.CreateComprobanteRetencionISLR(NumDoc, TipoDoc, Comprobante, CodCaja, CodApertura, FechaCompRet, MontoRetencionDoc, MontoRetencionADevolver, TasaUsd, Usuario),
            Function() WsSTDA.CreateComprobanteRetencionISLR(NumDoc, TipoDoc, Comprobante, CodCaja, CodApertura, FechaCompRet, MontoRetencionDoc, MontoRetencionADevolver, TasaUsd, Usuario),
            NameOf(CreateComprobanteRetencionISLR))
    End Function

#End Region

#Region "RETENCIONES MUNICIPAL"

    ''' <summary>
    ''' Mirrors the IVA and ISLR document lookups, binding to the Municipal member.
    ''' </summary>
    Public Function GetDocumentosPorComprobanteRetMunicipal(ByVal CodCaja As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.GetDocumentosPorComprobanteRetMunicipal(CodCaja),
            Function() WsSTDA.GetDocumentosPorComprobanteRetMunicipal(CodCaja),
            NameOf(GetDocumentosPorComprobanteRetMunicipal))
    End Function

    ''' <summary>
    ''' Third write with the same ten-argument signature; MontoRetencionDoc, MontoRetencionADevolver
    ''' and TasaUsd are Decimal and pass through without rounding here.
    ''' </summary>
    Public Function CreateComprobanteRetencionMunicipal(ByVal NumDoc As String, ByVal TipoDoc As String, ByVal Comprobante As String,
                                                   ByVal CodCaja As String, ByVal CodApertura As String, ByVal FechaCompRet As Date,
                                                   ByVal MontoRetencionDoc As Decimal, ByVal MontoRetencionADevolver As Decimal,
                                                   ByVal TasaUsd As Decimal, ByVal Usuario As String) As String
        Return EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Ws.CreateComprobanteRetencionMunicipal(NumDoc, TipoDoc, Comprobante, CodCaja, CodApertura, FechaCompRet, MontoRetencionDoc, MontoRetencionADevolver, TasaUsd, Usuario),
            Function() WsSTDA.CreateComprobanteRetencionMunicipal(NumDoc, TipoDoc, Comprobante, CodCaja, CodApertura, FechaCompRet, MontoRetencionDoc, MontoRetencionADevolver, TasaUsd, Usuario),
            NameOf(CreateComprobanteRetencionMunicipal))
    End Function

#End Region

#Region "SITE-TABLA TIPO CONTRIBUYENTES"

    ''' <summary>
    ''' Parameterless read; TipoContribuyente values it returns can feed GetRetencionAllByTipoRet,
    ''' but that link is left to the caller.
    ''' </summary>
    Public Function GetTipoContribuyentesAll() As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.GetTipoContribuyentesAll(),
            Function() WsSTDA.GetTipoContribuyentesAll(),
            NameOf(GetTipoContribuyentesAll))
    End Function

#End Region

#Region "TABLA TIPO RETENCIONES"

    ''' <summary>
    ''' Filters by CodRetencion on the service side; the wrapper only forwards the code.
    ''' </summary>
    Public Function GetRetencionAllByCodigo(ByVal CodRetencion As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.GetRetencionAllByCodigo(CodRetencion),
            Function() WsSTDA.GetRetencionAllByCodigo(CodRetencion),
            NameOf(GetRetencionAllByCodigo))
    End Function

    ''' <summary>
    ''' Two filters, TipoRet then TipoContribuyente, forwarded in that order to both services;
    ''' swapping them here would send each value to the other parameter.
    ''' </summary>
    Public Function GetRetencionAllByTipoRet(ByVal TipoRet As String, ByVal TipoContribuyente As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.GetRetencionAllByTipoRet(TipoRet, TipoContribuyente),
            Function() WsSTDA.GetRetencionAllByTipoRet(TipoRet, TipoContribuyente),
            NameOf(GetRetencionAllByTipoRet))
    End Function

    ''' <summary>
    ''' Argument order is CodCliente then TipoRet, the reverse position of TipoRet compared with
    ''' GetRetencionAllByTipoRet, so callers must not assume a shared order.
    ''' </summary>
    Public Function GetRetencionAllByCodCliente(ByVal CodCliente As String, ByVal TipoRet As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.GetRetencionAllByCodCliente(CodCliente, TipoRet),
            Function() WsSTDA.GetRetencionAllByCodCliente(CodCliente, TipoRet),
            NameOf(GetRetencionAllByCodCliente))
    End Function

#End Region

#Region "SITE-TABLA CAJA"

    ''' <summary>
    ''' First of several CodCaja-keyed reads; each returns the service's DataSet for that caja
    ''' unchanged.
    ''' </summary>
    Public Function GetCajaSelectCorrelativos(ByVal CodCaja As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.GetCajaSelectCorrelativos(CodCaja),
            Function() WsSTDA.GetCajaSelectCorrelativos(CodCaja),
            NameOf(GetCajaSelectCorrelativos))
    End Function

    ''' <summary>
    ''' Forwards CodCaja to the member that matches this name on each service.
    ''' </summary>
    Public Function GetCaja_Almacen(ByVal CodCaja As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.GetCaja_Almacen(CodCaja),
            Function() WsSTDA.GetCaja_Almacen(CodCaja),
            NameOf(GetCaja_Almacen))
    End Function

    ''' <summary>
    ''' Takes no caja code and returns a DataTable, unlike its CodCaja-keyed neighbours, which
    ''' return DataSet.
    ''' </summary>
    Public Function GetCaja_SerieId_selectAll() As DataTable
        Return EjecutarConFallback(Of DataTable)(
            TipoOperacion.Lectura,
            Function() Ws.GetCaja_SerieId_selectAll(),
            Function() WsSTDA.GetCaja_SerieId_selectAll(),
            NameOf(GetCaja_SerieId_selectAll))
    End Function

    ''' <summary>
    ''' General caja lookup by CodCaja, same Lectura wrapper pattern.
    ''' </summary>
    Public Function GetCajaSelect(ByVal CodCaja As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.GetCajaSelect(CodCaja),
            Function() WsSTDA.GetCajaSelect(CodCaja),
            NameOf(GetCajaSelect))
    End Function

    ''' <summary>
    ''' Separate member from GetCaja_Almacen; the wrapper does not derive one result from the other.
    ''' </summary>
    Public Function GetCaja_AlmacenPredeterminado(ByVal CodCaja As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.GetCaja_AlmacenPredeterminado(CodCaja),
            Function() WsSTDA.GetCaja_AlmacenPredeterminado(CodCaja),
            NameOf(GetCaja_AlmacenPredeterminado))
    End Function

    ''' <summary>
    ''' Reads per-caja configuration through the GetConfiguracionSitefByCaja member on each service.
    ''' </summary>
    Public Function GetConfiguracionSitefByCaja(ByVal CodCaja As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.GetConfiguracionSitefByCaja(CodCaja),
            Function() WsSTDA.GetConfiguracionSitefByCaja(CodCaja),
            NameOf(GetConfiguracionSitefByCaja))
    End Function

    ''' <summary>
    ''' Same per-caja configuration pattern as GetConfiguracionSitefByCaja, bound to the InstaPago
    ''' member.
    ''' </summary>
    Public Function GetConfiguracionInstaPagoByCaja(ByVal CodCaja As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.GetConfiguracionInstaPagoByCaja(CodCaja),
            Function() WsSTDA.GetConfiguracionInstaPagoByCaja(CodCaja),
            NameOf(GetConfiguracionInstaPagoByCaja))
    End Function

    ''' <summary>
    ''' Returns an Integer and is tagged Lectura; reading the next sequence and storing it through
    ''' UpdateNunSeqTraferenciaIntSitefByCaja are two separate EjecutarConFallback invocations, and
    ''' nothing in this file ties them together.
    ''' </summary>
    Public Function GetNextNunSeqTraferenciaInternacionalSitefByCaja(ByVal CodCaja As String) As Integer
        Return EjecutarConFallback(Of Integer)(
            TipoOperacion.Lectura,
            Function() Ws.GetNextNunSeqTraferenciaInternacionalSitefByCaja(CodCaja),
            Function() WsSTDA.GetNextNunSeqTraferenciaInternacionalSitefByCaja(CodCaja),
            NameOf(GetNextNunSeqTraferenciaInternacionalSitefByCaja))
    End Function

    ''' <summary>
    ''' Escritura call that takes the sequence number explicitly; the value is whatever the caller
    ''' supplies, not recomputed here.
    ''' </summary>
    Public Function UpdateNunSeqTraferenciaIntSitefByCaja(ByVal CodCaja As String, ByVal NunSequencia As Integer) As String
        Return EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Ws.UpdateNunSeqTraferenciaIntSitefByCaja(CodCaja, NunSequencia),
            Function() WsSTDA.UpdateNunSeqTraferenciaIntSitefByCaja(CodCaja, NunSequencia),
            NameOf(UpdateNunSeqTraferenciaIntSitefByCaja))
    End Function

#End Region

#Region "TABLAS DE CORREOS DE NOTIFICACION"

    ''' <summary>
    ''' Caso selects which notification rows the service returns; it is forwarded without checks.
    ''' </summary>
    Public Function GetCorreoNotificacion(ByVal Caso As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.GetCorreoNotificacion(Caso),
            Function() WsSTDA.GetCorreoNotificacion(Caso),
            NameOf(GetCorreoNotificacion))
    End Function

#End Region

#Region "TABLAS DE NUMEROS DE TELEFONOS PARA NOTIFICACIONES POR SMS"


    ''' <summary>
    ''' Same Caso-keyed pattern as GetCorreoNotificacion, bound to the SMS member.
    ''' </summary>
    Public Function GetNumerosNotificacionSMS(ByVal Caso As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.GetNumerosNotificacionSMS(Caso),
            Function() WsSTDA.GetNumerosNotificacionSMS(Caso),
            NameOf(GetNumerosNotificacionSMS))
    End Function

#End Region

#Region "IDENTIFICACION EMPLEADOS (USUARIOS)"

    ''' <summary>
    ''' Pass is the only argument and is forwarded in both lambdas as received; the call is tagged
    ''' Lectura like the other lookups.
    ''' </summary>
    Public Function Login(ByVal Pass As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.Login(Pass),
            Function() WsSTDA.Login(Pass),
            NameOf(Login))
    End Function

    ''' <summary>
    ''' Separate member from Login with the same single argument; this wrapper does not chain the
    ''' two.
    ''' </summary>
    Public Function DataUserLogin(ByVal Pass As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.DataUserLogin(Pass),
            Function() WsSTDA.DataUserLogin(Pass),
            NameOf(DataUserLogin))
    End Function

    ''' <summary>
    ''' Returns the Boolean produced by the invoked service for the UserID and Window pair, passed
    ''' in that order.
    ''' </summary>
    Public Function HasAccessFRONT(ByVal UserID As String, ByVal Window As String) As Boolean
        Return EjecutarConFallback(Of Boolean)(
            TipoOperacion.Lectura,
            Function() Ws.HasAccessFRONT(UserID, Window),
            Function() WsSTDA.HasAccessFRONT(UserID, Window),
            NameOf(HasAccessFRONT))
    End Function

#End Region

#Region "VENDEDOR"

    ''' <summary>
    ''' Parameterless read of all vendors through the GetVendedorSapB1All member.
    ''' </summary>
    Public Function GetVendedorSapB1All() As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.GetVendedorSapB1All(),
            Function() WsSTDA.GetVendedorSapB1All(),
            NameOf(GetVendedorSapB1All))
    End Function

    ''' <summary>
    ''' Looks up one vendor by CodigoVendedor, forwarded unchanged to both lambdas.
    ''' </summary>
    Public Function GetSapVendedoresById(ByVal CodigoVendedor As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.GetSapVendedoresById(CodigoVendedor),
            Function() WsSTDA.GetSapVendedoresById(CodigoVendedor),
            NameOf(GetSapVendedoresById))
    End Function

    ''' <summary>
    ''' Parameterless read; any filtering on active vendors is done by the service member, not here.
    ''' </summary>
    Public Function GetVendedorActivosAll() As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.GetVendedorActivosAll(),
            Function() WsSTDA.GetVendedorActivosAll(),
            NameOf(GetVendedorActivosAll))
    End Function

    ''' <summary>
    ''' Maps a Usuario to vendor data by forwarding it to the same-named member.
    ''' </summary>
    Public Function GetVendedorPorUsuario(ByVal Usuario As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.GetVendedorPorUsuario(Usuario),
            Function() WsSTDA.GetVendedorPorUsuario(Usuario),
            NameOf(GetVendedorPorUsuario))
    End Function

#End Region

#Region "REPARTIDOR"

    ''' <summary>
    ''' Parameterless read of active delivery staff, same wrapper shape as GetVendedorActivosAll.
    ''' </summary>
    Public Function GetRepartidoresActivosAll() As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.GetRepartidoresActivosAll(),
            Function() WsSTDA.GetRepartidoresActivosAll(),
            NameOf(GetRepartidoresActivosAll))
    End Function

#End Region

#Region "Función que retorna la imagen de un producto en base64"

    ''' <summary>
    ''' The only call in this file tagged LecturaMasiva rather than Lectura, so EjecutarConFallback
    ''' receives a different operation kind for it than for GetImagen; the base64 string is returned
    ''' as is.
    ''' </summary>
    Public Function GetImagenArticulo(ByVal Codigo As String, ByVal CodListaPrecio As String) As String
        Return EjecutarConFallback(Of String)(
            TipoOperacion.LecturaMasiva,
            Function() Ws.GetImagenArticulo(Codigo, CodListaPrecio),
            Function() WsSTDA.GetImagenArticulo(Codigo, CodListaPrecio),
            NameOf(GetImagenArticulo))
    End Function

    ''' <summary>
    ''' Tagged plain Lectura; FileName is forwarded unchanged and the returned String comes straight
    ''' from the invoked service.
    ''' </summary>
    Public Function GetImagen(ByVal FileName As String) As String
        Return EjecutarConFallback(Of String)(
            TipoOperacion.Lectura,
            Function() Ws.GetImagen(FileName),
            Function() WsSTDA.GetImagen(FileName),
            NameOf(GetImagen))
    End Function

#End Region

#Region "INFO DE 'APP POS' -> PREGUNTAS FRECUENTES"

    ''' <summary>
    ''' Caso-keyed read returning a DataSet, same pattern as the notification lookups.
    ''' </summary>
    Public Function GetInfoAppPOS(ByVal Caso As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.GetInfoAppPOS(Caso),
            Function() WsSTDA.GetInfoAppPOS(Caso),
            NameOf(GetInfoAppPOS))
    End Function

#End Region

#Region "PLANTILLAS DE MENSAJES DE WHATSAPP"

    ''' <summary>
    ''' Forwards Caso to the GetInfoPlantillaWhsApp member; the spelling must match on both
    ''' services.
    ''' </summary>
    Public Function GetInfoPlantillaWhsApp(ByVal Caso As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() Ws.GetInfoPlantillaWhsApp(Caso),
            Function() WsSTDA.GetInfoPlantillaWhsApp(Caso),
            NameOf(GetInfoPlantillaWhsApp))
    End Function

#End Region

#Region "Función que retorna la fecha de la base de datos SQL"

    ''' <summary>
    ''' Returns the Date produced by whichever service runs, so the value reflects that service's
    ''' clock, not the local machine's.
    ''' </summary>
    Public Function GetFechaServidor() As Date
        Return EjecutarConFallback(Of Date)(
            TipoOperacion.Lectura,
            Function() Ws.GetFechaServidor(),
            Function() WsSTDA.GetFechaServidor(),
            NameOf(GetFechaServidor))
    End Function

#End Region

#Region "VALIDACION DE VENTA DE BLOQUEO DE FACTURAS PENDIENTES SIN DESPACHAR"

    ''' <summary>
    ''' Returns an Integer for the given CodCaja; how callers interpret the number is outside this
    ''' wrapper.
    ''' </summary>
    Public Function GetValidarFacturasSinDespachar(ByVal CodCaja As String) As Integer
        Return EjecutarConFallback(Of Integer)(
            TipoOperacion.Lectura,
            Function() Ws.GetValidarFacturasSinDespachar(CodCaja),
            Function() WsSTDA.GetValidarFacturasSinDespachar(CodCaja),
            NameOf(GetValidarFacturasSinDespachar))
    End Function

#End Region

#Region "Función que retorna la ruta del archivo XML"

    ''' <summary>
    ''' Same shape as GetImagen, bound to the GetImagenXML member, with FileName forwarded
    ''' unchanged.
    ''' </summary>
    Public Function GetImagenXML(ByVal FileName As String) As String
        Return EjecutarConFallback(Of String)(
            TipoOperacion.Lectura,
            Function() Ws.GetImagenXML(FileName),
            Function() WsSTDA.GetImagenXML(FileName),
            NameOf(GetImagenXML))
    End Function

#End Region

#End Region

#Region "Region mapping métodos ASINCRONICOS"

#Region "AUDITORIA SOLICITUD PIN"

    ''' <summary>
    ''' Write tagged Escritura with six arguments, captured in identical order into the Ws and
    ''' WsSTDA lambdas.
    ''' </summary>
    Public Function CreateAuditoria(ByVal IdUsuario As String, ByVal Fecha As Date, ByVal Modulo As String,
                                    ByVal Accion As String, ByVal TipoAccion As String, ByVal AprobadoPor As String) As String
        Return EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Ws.CreateAuditoria(IdUsuario, Fecha, Modulo, Accion, TipoAccion, AprobadoPor),
            Function() WsSTDA.CreateAuditoria(IdUsuario, Fecha, Modulo, Accion, TipoAccion, AprobadoPor),
            NameOf(CreateAuditoria))
    End Function

#End Region

#Region "AUDITORIA VENTAS FUERA DE EXISTENCIA"

    ''' <summary>
    ''' Eleven-parameter write; Cantidad and Existencia are Decimal and CodArticulo comes last,
    ''' after Modulo, so argument position matters when editing either lambda.
    ''' </summary>
    Public Function CreateAuditoriaVentasFueraExistencia(ByVal IdUsuario As String, ByVal Sucursal As String, ByVal NroDocumento As String,
                                                         ByVal CodBarra As String, ByVal Descripcion As String, ByVal Cantidad As Decimal,
                                                         ByVal Existencia As Decimal, ByVal Fecha As Date, ByVal AprobadoPor As String,
                                                         ByVal Modulo As String, ByVal CodArticulo As String) As String
        ' Both argument lists span two lines each and must stay in step; a mismatch would send,
        ' for example, Descripcion where CodBarra is expected on only one service.
        Return EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Ws.CreateAuditoriaVentasFueraExistencia(IdUsuario, Sucursal, NroDocumento, CodBarra,
                                                                Descripcion, Cantidad, Existencia, Fecha, AprobadoPor, Modulo, CodArticulo),
            Function() WsSTDA.CreateAuditoriaVentasFueraExistencia(IdUsuario, Sucursal, NroDocumento, CodBarra,
                                                                Descripcion, Cantidad, Existencia, Fecha, AprobadoPor, Modulo, CodArticulo),
            NameOf(CreateAuditoriaVentasFueraExistencia))
    End Function

    ''' <summary>
    ''' Escritura call keyed by IdUsuario and NroDocumento, forwarded in that order; the returned
    ''' String comes back unchanged.
    ''' </summary>
    Public Function DeleteAuditoriaVentasExis(ByVal IdUsuario As String, ByVal NroDocumento As String) As String
        Return EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Ws.DeleteAuditoriaVentasExis(IdUsuario, NroDocumento),
            Function() WsSTDA.DeleteAuditoriaVentasExis(IdUsuario, NroDocumento),
            NameOf(DeleteAuditoriaVentasExis))
    End Function

#End Region

#Region "AUDITORIA CALIFICACION"

    ''' <summary>
    ''' Six-argument Escritura wrapper; Valor, Cedula and Cliente are Strings forwarded verbatim to
    ''' whichever service runs.
    ''' </summary>
    Public Function CreateAuditoriaCalificacionAutopago(ByVal IdUsuario As String, ByVal Fecha As Date, ByVal Modulo As String,
                                                        ByVal Valor As String, ByVal Cedula As String, ByVal Cliente As String) As String
        Return EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Ws.CreateAuditoriaCalificacionAutopago(IdUsuario, Fecha, Modulo, Valor, Cedula, Cliente),
            Function() WsSTDA.CreateAuditoriaCalificacionAutopago(IdUsuario, Fecha, Modulo, Valor, Cedula, Cliente),
            NameOf(CreateAuditoriaCalificacionAutopago))
    End Function

#End Region

#End Region

End Class
