' Reloads the POS parametrization from the web service held in Globales.Ws and copies it into
' shared settings objects such as Email, Whatsapp, SMS, Modulos, ListaPrecio, TasaCambio,
' Interfaces, ERP, IGTF, Globales.ms and ConfiguracionRFID, and into fields of this class. Scalar
' settings come from the first row of the "Principal" table and from a second call for app info.
' Warehouse, extra-field and RFID settings come from further named tables, and the warehouse and
' extra-field lists are emptied and refilled on each call. Null columns fall back to fixed
' defaults, while columns guarded by Columns.Contains keep their previous value when the column is
' absent. Any exception silently ends the loading block, so values assigned before it stay updated
' and later ones keep their prior values; the fiscal printer data is then set in its own protected
' step.
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports EVSAZA.ConfiguracionRFID
Imports System.Management
Imports Newtonsoft.Json

Partial Public Class ConfiguracionPOS

#Region "Recarga de Parametrización"

    ''' <summary>
    ''' Can be called repeatedly to refresh settings. It returns nothing and reports no errors, so
    ''' callers cannot tell whether the reload succeeded or stopped partway.
    ''' </summary>
    Public Sub RecargarParametrizacion()
        ' Every failure inside this block is caught and discarded by the empty Catch below,
        ' including a missing table, a missing column or a value that cannot convert to the target
        ' type.
        Try
            Dim dts As New DataSet
            ' The empty DataSet created above is replaced by the service result. If the service
            ' returns Nothing, the next line throws and the whole reload is skipped.
            dts = Globales.Ws.GetParametrizacionSelectAll()

            ' This check only confirms that some table exists. Looking up "Principal" by name
            ' returns Nothing when no table has that name, which then throws on .Rows and ends in
            ' the Catch.
            If dts.Tables.Count > 0 Then
                'AQUI SI VAN TODOS LOS DATASET

                If dts.Tables("Principal").Rows.Count > 0 Then
                    Dim dtsinfo As New DataSet
                    ' The app info request uses the fixed argument "01", and its first row
                    ' supplies the notification flags and credentials for email, WhatsApp and SMS.
                    ' When that dataset has no tables or no rows, these values keep whatever they
                    ' held before the call.
                    dtsinfo = Globales.Ws.GetInfoAppPOS("01")
                    If dtsinfo.Tables.Count > 0 Then
                        If dtsinfo.Tables(0).Rows.Count > 0 Then
                            ' Each If(IsDBNull(x), default, x) returns an Object that is converted
                            ' implicitly to the target's type. A null column yields the default,
                            ' and a non-null value of an incompatible type throws and stops the
                            ' remaining assignments.
                            Email.EnvioCorreo = If(IsDBNull(dtsinfo.Tables(0).Rows(0).Item("EnvioCorreo")), False, dtsinfo.Tables(0).Rows(0).Item("EnvioCorreo"))
                            Email.PasswordEmailNotificacion = If(IsDBNull(dtsinfo.Tables(0).Rows(0).Item("TokenCorreo")), "", dtsinfo.Tables(0).Rows(0).Item("TokenCorreo"))
                            Email.EmailNotificacion = If(IsDBNull(dtsinfo.Tables(0).Rows(0).Item("CorreoNotificacion")), "", dtsinfo.Tables(0).Rows(0).Item("CorreoNotificacion"))
                            Whatsapp.EnvioWhatsApp = If(IsDBNull(dtsinfo.Tables(0).Rows(0).Item("EnvioWhatsApp")), False, dtsinfo.Tables(0).Rows(0).Item("EnvioWhatsApp"))
                            Whatsapp.PassWAAPI = If(IsDBNull(dtsinfo.Tables(0).Rows(0).Item("PassWAAPI")), "", dtsinfo.Tables(0).Rows(0).Item("PassWAAPI"))
                            Whatsapp.UrlWhatsAppAPI = If(IsDBNull(dtsinfo.Tables(0).Rows(0).Item("UrlWhatsAppAPI")), "", dtsinfo.Tables(0).Rows(0).Item("UrlWhatsAppAPI"))
                            Whatsapp.IdTelefonoWsApi = If(IsDBNull(dtsinfo.Tables(0).Rows(0).Item("IdTelefonoWsApi")), "", dtsinfo.Tables(0).Rows(0).Item("IdTelefonoWsApi"))
                            SMS.EnvioSMS = If(IsDBNull(dtsinfo.Tables(0).Rows(0).Item("EnvioSMS")), False, dtsinfo.Tables(0).Rows(0).Item("EnvioSMS"))
                        End If
                    End If
                    LogoReportes = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("LogoReportes")), "Logo.Png", dts.Tables("Principal").Rows(0).Item("LogoReportes"))
                    CodMonedaSap = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("CodMoneda")), "01", dts.Tables("Principal").Rows(0).Item("CodMoneda"))
                    ' This read, like the ERP values further down, uses Tables(0) by position
                    ' instead of the "Principal" name. It therefore reads the same row only while
                    ' the service returns "Principal" as the first table. A null value falls back
                    ' to the URL of the service currently in use.
                    UrlConsolidado = If(IsDBNull(dts.Tables(0).Rows(0).Item("UrlConsolidado")), Globales.Ws.Url, dts.Tables(0).Rows(0).Item("UrlConsolidado")) ''web service consolidado

                    ImprimePrecuenta = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("ImprimeRecibos")), False, dts.Tables("Principal").Rows(0).Item("ImprimeRecibos"))
                    FacturarNegativo = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("FacturarNegativo")), True, dts.Tables("Principal").Rows(0).Item("FacturarNegativo"))
                    ' The text flag is compared after ToUpper, so "SI" or "si" gives True.
                    ' Anything else, including the "NO" used for null, gives False.
                    AutFacturarNegativo = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("AutFacturarNegativo")), "NO", dts.Tables("Principal").Rows(0).Item("AutFacturarNegativo")).ToString.ToUpper = "SI"
                    AutVentasSuperiores = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("AutVentasSuperiores")), False, dts.Tables("Principal").Rows(0).Item("AutVentasSuperiores"))
                    ' With no configured limit, the threshold defaults to 99999.
                    CantLimiteSinAut = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("CantLimiteSinAut")), 99999, dts.Tables("Principal").Rows(0).Item("CantLimiteSinAut"))
                    AutBusquedaArticulos = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("AutBusquedaArticulos")), "NO", dts.Tables("Principal").Rows(0).Item("AutBusquedaArticulos")).ToString.ToUpper = "SI"
                    AutConsultaPrecios = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("AutConsultaPrecios")), "NO", dts.Tables("Principal").Rows(0).Item("AutConsultaPrecios")).ToString.ToUpper = "SI"
                    ' Guarded columns are read only when present in "Principal". If the service
                    ' omits the column, the setting is not touched and keeps its earlier value; a
                    ' present but null column takes the default shown, which is True here.
                    If dts.Tables("Principal").Columns.Contains("RedondearPreciosExactos") Then
                        RedondearPreciosExactos = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("RedondearPreciosExactos")), True, dts.Tables("Principal").Rows(0).Item("RedondearPreciosExactos"))
                    End If
                    If dts.Tables("Principal").Columns.Contains("OrdenAlfabeticoImpDoc") Then
                        OrdenAlfabeticoImpDoc = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("OrdenAlfabeticoImpDoc")), False, dts.Tables("Principal").Rows(0).Item("OrdenAlfabeticoImpDoc"))
                    End If
                    If dts.Tables("Principal").Columns.Contains("ManejaRepartidor") Then
                        ManejaRepartidor = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("ManejaRepartidor")), False, dts.Tables("Principal").Rows(0).Item("ManejaRepartidor"))
                    End If
                    ' A null maximum unauthorized discount falls back to 99.9999, just under 100.
                    MaxPorcentajeDesc = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("MaxPorcentajeDescNoAutorizado")), 99.9999D, dts.Tables("Principal").Rows(0).Item("MaxPorcentajeDescNoAutorizado"))
                    TipoEnvioAutorizacion = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("TipoNotificacionClaveEspecial")), "EMAIL", dts.Tables("Principal").Rows(0).Item("TipoNotificacionClaveEspecial"))
                    ' The source column is spelled "CantidadMinimaExibicion". The lookup must
                    ' match the column name returned by the service, not the variable name.
                    CantidadMinimaExhibicion = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("CantidadMinimaExibicion")), 0, dts.Tables("Principal").Rows(0).Item("CantidadMinimaExibicion"))
                    CantidadMinimaStock = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("CantidadMinimaStock")), 0, dts.Tables("Principal").Rows(0).Item("CantidadMinimaStock"))
                    ReservarMercancia = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("ReservarMercancia")), False, dts.Tables("Principal").Rows(0).Item("ReservarMercancia"))
                    ' Defaults to 15 when null.
                    CantidadArticulosFormaLibre = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("CantidadMaxFormaLibre")), 15, dts.Tables("Principal").Rows(0).Item("CantidadMaxFormaLibre"))
                    If dts.Tables("Principal").Columns.Contains("ActListaPrecioEnCambioCliente") Then
                        ActListaPrecioEnCambioCliente = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("ActListaPrecioEnCambioCliente")), False, dts.Tables("Principal").Rows(0).Item("ActListaPrecioEnCambioCliente"))
                    End If
                    If dts.Tables("Principal").Columns.Contains("ForzarCierreSplash") Then
                        ForzarCierreSplash = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("ForzarCierreSplash")), False, dts.Tables("Principal").Rows(0).Item("ForzarCierreSplash"))
                    End If
                    ImprimirDocAuto = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("ImprimirDocAuto")), True, dts.Tables("Principal").Rows(0).Item("ImprimirDocAuto"))
                    AutoImprimirCopiaDocFiscal = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("AutoImprimirCopiaDocFiscal")), False, dts.Tables("Principal").Rows(0).Item("AutoImprimirCopiaDocFiscal"))
                    BusquedaEspecificaReimpresion = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("BusquedaEspecificaReimpresion")), False, dts.Tables("Principal").Rows(0).Item("BusquedaEspecificaReimpresion"))
                    GuardarTxtCorteZ = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("GuardarTxtCorteZ")), False, dts.Tables("Principal").Rows(0).Item("GuardarTxtCorteZ"))
                    ManejaVendedorCobro = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("ManejaVendedorCobro")), False, dts.Tables("Principal").Rows(0).Item("ManejaVendedorCobro"))
                    CondicionPagoCashea = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("CondicionPagoCashea")), False, dts.Tables("Principal").Rows(0).Item("CondicionPagoCashea"))
                    ' A null inventory method falls back to the string "FIFO".
                    MetodoGestionInv = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("MetodoGestionInv")), "FIFO", dts.Tables("Principal").Rows(0).Item("MetodoGestionInv"))
                    ReporteSerialLoteFactura = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("ReporteSerialLoteFactura")), False, dts.Tables("Principal").Rows(0).Item("ReporteSerialLoteFactura"))
                    EmailObligatorio = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("EmailObligatorio")), False, dts.Tables("Principal").Rows(0).Item("EmailObligatorio"))
                    ManejaDocNoFiscal = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("ManejaDocNoFiscal")), False, dts.Tables("Principal").Rows(0).Item("ManejaDocNoFiscal"))
                    TipoCotizacion = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("TipoCotizacion")), "R", dts.Tables("Principal").Rows(0).Item("TipoCotizacion"))
                    EmiteOrdenDespacho = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("ImprimeOrdenDespacho")), False, dts.Tables("Principal").Rows(0).Item("ImprimeOrdenDespacho"))
                    TipoOrdenDespacho = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("TipoOrdenDespacho")), "T", dts.Tables("Principal").Rows(0).Item("TipoOrdenDespacho"))
                    ManejaDocFinanciero = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("ManejaDocFinanciero")), False, dts.Tables("Principal").Rows(0).Item("ManejaDocFinanciero"))
                    If dts.Tables("Principal").Columns.Contains("BuscarTicketBalanza") Then
                        BuscarTicketBalanza = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("BuscarTicketBalanza")), False, dts.Tables("Principal").Rows(0).Item("BuscarTicketBalanza"))
                    End If
                    ' Unlike BuscarTicketBalanza above, this column is read without a
                    ' Columns.Contains guard. It has to exist in "Principal" for the assignments
                    ' after it to run, and a null value gives an empty code.
                    CodInicioTicketBalanza = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("CodInicioBalanza")), "", dts.Tables("Principal").Rows(0).Item("CodInicioBalanza"))
                    If dts.Tables("Principal").Columns.Contains("ValidarLongNroTranf") Then
                        ValidarLongNroTranf = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("ValidarLongNroTranf")), False, dts.Tables("Principal").Rows(0).Item("ValidarLongNroTranf"))
                    End If
                    If dts.Tables("Principal").Columns.Contains("LongNroTranf") Then
                        ' The length defaults to 6 when the column exists but is null.
                        LongNroTranf = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("LongNroTranf")), 6, dts.Tables("Principal").Rows(0).Item("LongNroTranf"))
                    End If
                    If dts.Tables("Principal").Columns.Contains("NoRequerirBancoTarjeta") Then
                        NoRequerirBancoTarjeta = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("NoRequerirBancoTarjeta")), False, dts.Tables("Principal").Rows(0).Item("NoRequerirBancoTarjeta"))
                    End If
                    If dts.Tables("Principal").Columns.Contains("NoRequerirDatosTransTarjeta") Then
                        NoRequerirDatosTransTarjeta = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("NoRequerirDatosTransTarjeta")), False, dts.Tables("Principal").Rows(0).Item("NoRequerirDatosTransTarjeta"))
                    End If
                    If dts.Tables("Principal").Columns.Contains("TipoDocSincFrontPROFIT") Then
                        TipoDocSincFrontPROFIT = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("TipoDocSincFrontPROFIT")), "0", dts.Tables("Principal").Rows(0).Item("TipoDocSincFrontPROFIT"))
                    End If
                    If dts.Tables("Principal").Columns.Contains("FactDeTercero") Then
                        ' The FactDeTercero column feeds the DocATerceros setting, so the two
                        ' names differ.
                        DocATerceros = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("FactDeTercero")), False, dts.Tables("Principal").Rows(0).Item("FactDeTercero"))
                    End If
                    If dts.Tables("Principal").Columns.Contains("ClienteCreditoEnCaja") Then
                        ClienteCreditoEnCaja = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("ClienteCreditoEnCaja")), False, dts.Tables("Principal").Rows(0).Item("ClienteCreditoEnCaja"))
                    End If
                    If dts.Tables("Principal").Columns.Contains("ReferenciaCliente") Then
                        ReferenciaCliente = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("ReferenciaCliente")), False, dts.Tables("Principal").Rows(0).Item("ReferenciaCliente"))
                    End If
                    If dts.Tables("Principal").Columns.Contains("ManejaCanalesDeVenta") Then
                        ManejaCanalesDeVenta = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("ManejaCanalesDeVenta")), False, dts.Tables("Principal").Rows(0).Item("ManejaCanalesDeVenta"))
                    End If
                    If dts.Tables("Principal").Columns.Contains("ManejaMetodosEnvio") Then
                        ManejaMetodosEnvio = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("ManejaMetodosEnvio")), False, dts.Tables("Principal").Rows(0).Item("ManejaMetodosEnvio"))
                    End If
                    If dts.Tables("Principal").Columns.Contains("ManejaSucursalFactElect") Then
                        ManejaSucursalFactElect = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("ManejaSucursalFactElect")), False, dts.Tables("Principal").Rows(0).Item("ManejaSucursalFactElect"))
                    End If
                    If dts.Tables("Principal").Columns.Contains("ManejaMotivosDescuentos") Then
                        ManejaMotivosDescuentos = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("ManejaMotivosDescuentos")), False, dts.Tables("Principal").Rows(0).Item("ManejaMotivosDescuentos"))
                    End If
                    If dts.Tables("Principal").Columns.Contains("ManejaMotivosCambioPrecio") Then
                        ManejaMotivosCambioPrecio = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("ManejaMotivosCambioPrecio")), False, dts.Tables("Principal").Rows(0).Item("ManejaMotivosCambioPrecio"))
                    End If
                    ' From here on, the Modulos flags are read without Contains guards. Each of
                    ' these columns must be present, or the Catch ends the reload.
                    Modulos.ManejaFacturacionACredito = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("ManejaFacturacionACredito")), False, dts.Tables("Principal").Rows(0).Item("ManejaFacturacionACredito"))
                    Modulos.ManejaCotizacion = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("ManejaCotizacion")), False, dts.Tables("Principal").Rows(0).Item("ManejaCotizacion"))
                    Modulos.ReimprimeFactura = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("ReimprimeFactura")), False, dts.Tables("Principal").Rows(0).Item("ReimprimeFactura"))
                    Modulos.ManejaNDebito = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("ManejaNotaDebito")), False, dts.Tables("Principal").Rows(0).Item("ManejaNotaDebito"))
                    Modulos.ManejaOrdenDeEntrega = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("ManejaOrdenDeEntrega")), False, dts.Tables("Principal").Rows(0).Item("ManejaOrdenDeEntrega"))
                    Modulos.NotaCredito.ManejaMotivoNC = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("ManejaMotivosNC")), False, dts.Tables("Principal").Rows(0).Item("ManejaMotivosNC"))
                    ' These two values have no IsDBNull check. A null in either column cannot
                    ' convert to the target type and throws, which skips every assignment below,
                    ' including price lists, exchange rates, warehouses and RFID.
                    Modulos.NotaCredito.DiasVigenciaNotaCredito = dts.Tables("Principal").Rows(0).Item("DiasvigenciaNotaCredito")
                    Modulos.NotaCredito.CantDiasVigenciaNC = dts.Tables("Principal").Rows(0).Item("CantdiasvigenciaNC")
                    Modulos.NotaCredito.DevolucionAlmacenGarantia = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("DevolucionAlmacenGarantia")), False, dts.Tables("Principal").Rows(0).Item("DevolucionAlmacenGarantia"))
                    Modulos.NotaCredito.CodAlmacenDevolucionGarantia = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("CodAlmacenDevolucionGarantia")), "", dts.Tables("Principal").Rows(0).Item("CodAlmacenDevolucionGarantia"))
                    Modulos.NotaCredito.VerificarDespachoCompletoParaNC = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("VerificarDespachoCompletoParaNC")), False, dts.Tables("Principal").Rows(0).Item("VerificarDespachoCompletoParaNC"))
                    ' The main price list code must be assigned before the retention list below,
                    ' because that list uses it as its fallback when its own column is null.
                    ListaPrecio.CodListaPrecioSap = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("CodListaPrecio")), "1", dts.Tables("Principal").Rows(0).Item("CodListaPrecio"))
                    ListaPrecio.NomListaPrecioSap = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("ListaPrecio")), "Lista de precios 1", dts.Tables("Principal").Rows(0).Item("ListaPrecio"))
                    ListaPrecio.ManejaListaPrecioAgentesRetencion = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("ManejaListaPrecioAgentesRetencion")), False, dts.Tables("Principal").Rows(0).Item("ManejaListaPrecioAgentesRetencion"))
                    ListaPrecio.CodListaPreciosRetencion = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("CodListaPreciosRetencion")), ListaPrecio.CodListaPrecioSap, dts.Tables("Principal").Rows(0).Item("CodListaPreciosRetencion"))
                    ' ManejaListasdePrecios is not set in this method, so this branch depends on
                    ' its value from earlier state. When it is False, the wholesale list is simply
                    ' the main list and BloquearFormaPagoListaPrecioMayor is left as it was. When
                    ' it is True, both come from the row, with "1" as the fallback list code.
                    If ListaPrecio.ManejaListasdePrecios = False Then
                        ListaPrecio.CodListaPrecioMayor = ListaPrecio.CodListaPrecioSap
                    Else
                        ListaPrecio.CodListaPrecioMayor = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("CodListaPrecioMayor")), "1", dts.Tables("Principal").Rows(0).Item("CodListaPrecioMayor"))
                        ListaPrecio.BloquearFormaPagoListaPrecioMayor = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("BloquearFormaPagoListaPrecioMayor")), False, dts.Tables("Principal").Rows(0).Item("BloquearFormaPagoListaPrecioMayor"))
                    End If
                    ' A null CodListaBs becomes the string "-1".
                    ListaPrecio.CodListaDePrecioBs = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("CodListaBs")), "-1", dts.Tables("Principal").Rows(0).Item("CodListaBs"))
                    ListaPrecio.LPDfltRecuperarPedido = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("LPDfltRecuperarPedido")), False, dts.Tables("Principal").Rows(0).Item("LPDfltRecuperarPedido"))
                    ' Null exchange rates default to 1, so a conversion with that rate leaves
                    ' amounts unchanged; for example, 25 times 1 stays 25.
                    TasaCambio.TasaUsd = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("TasaDolar")), 1D, dts.Tables("Principal").Rows(0).Item("TasaDolar"))
                    ' Each Resp field copies the rate just loaded, immediately after its
                    ' assignment, so it matches the fresh value. The alternate rate gets no such
                    ' copy here.
                    TasaCambio.TasaUsdResp = TasaCambio.TasaUsd
                    TasaCambio.TasaUsd_Alt = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("TasaAlterna")), 1D, dts.Tables("Principal").Rows(0).Item("TasaAlterna"))
                    TasaCambio.TasaEuro = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("TasaEuro")), 1D, dts.Tables("Principal").Rows(0).Item("TasaEuro"))
                    TasaCambio.TasaEuroResp = TasaCambio.TasaEuro
                    TasaCambio.TasaPesos = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("TasaCOP")), 1D, dts.Tables("Principal").Rows(0).Item("TasaCOP"))
                    TasaCambio.TasaPesosResp = TasaCambio.TasaPesos
                    TasaCambio.ManejaTasaAlterna = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("ManejaTasaAlterna")), False, dts.Tables("Principal").Rows(0).Item("ManejaTasaAlterna"))
                    Interfaces.PreVisualizarAlCargarPorBuscador = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("PreVisualizarAlCargarPorBuscador")), False, dts.Tables("Principal").Rows(0).Item("PreVisualizarAlCargarPorBuscador"))
                    Interfaces.MonedaVisualizaion = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("MonedaVisualizaion")), "USD", dts.Tables("Principal").Rows(0).Item("MonedaVisualizaion"))
                    Interfaces.TeoricoVisible = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("TeoricoVisible")), False, dts.Tables("Principal").Rows(0).Item("TeoricoVisible"))
                    Interfaces.NumDecimalesCantidad = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("NumDecimalesCantidad")), 2, dts.Tables("Principal").Rows(0).Item("NumDecimalesCantidad"))
                    ' Like the credit note days above, these two preview settings and the SMS
                    ' activation flags further down have no null fallback, so a null value throws.
                    Interfaces.VistaPreviaArticulos = dts.Tables("Principal").Rows(0).Item("VistaPreviaArticulos")
                    Interfaces.DirectorioVistaPrevia = dts.Tables("Principal").Rows(0).Item("DirectorioVistaPrevia")
                    Interfaces.TipoExistenciaDefaultBuscador = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("TipoExistenciaDefaultBuscador")), 1, dts.Tables("Principal").Rows(0).Item("TipoExistenciaDefaultBuscador"))
                    Interfaces.CalculadorDenomEfectivo = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("CalculadorDenomEfectivo")), False, dts.Tables("Principal").Rows(0).Item("CalculadorDenomEfectivo"))
                    ' The guard tests only UrlRepositorioImagenes, yet the block also reads
                    ' VistaImagenArticulosPantallaPincipal. That column has to exist whenever the
                    ' URL column does.
                    If dts.Tables("Principal").Columns.Contains("UrlRepositorioImagenes") Then
                        Interfaces.VistaImagenArticulosPantallaPincipal = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("VistaImagenArticulosPantallaPincipal")), False, dts.Tables("Principal").Rows(0).Item("VistaImagenArticulosPantallaPincipal"))
                        Interfaces.UrlRepositorioImagenes = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("UrlRepositorioImagenes")), "", dts.Tables("Principal").Rows(0).Item("UrlRepositorioImagenes"))
                    End If
                    If dts.Tables("Principal").Columns.Contains("UmVentaVisibleFront") Then
                        Interfaces.UmVentaVisibleFront = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("UmVentaVisibleFront")), False, dts.Tables("Principal").Rows(0).Item("UmVentaVisibleFront"))
                    End If
                    If dts.Tables("Principal").Columns.Contains("AtajosFrontVisibles") Then
                        ' Shortcuts default to visible (True) when the column exists but is null.
                        Interfaces.AtajosVisibles = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("AtajosFrontVisibles")), True, dts.Tables("Principal").Rows(0).Item("AtajosFrontVisibles"))
                    End If
                    If dts.Tables("Principal").Columns.Contains("DesglosarArqueoTransBancaria") Then
                        Interfaces.DesglosarArqueoTransBancaria = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("DesglosarArqueoTransBancaria")), False, dts.Tables("Principal").Rows(0).Item("DesglosarArqueoTransBancaria"))
                    End If
                    If dts.Tables("Principal").Columns.Contains("RestarVueltosArqueo") Then
                        RestarVueltosArqueo = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("RestarVueltosArqueo")), False, dts.Tables("Principal").Rows(0).Item("RestarVueltosArqueo"))
                    End If

                    ' For the ERP connection data, TipoConexion falls back to "Local", UrlERP to
                    ' the current service URL and IntervaloFechaSinc to 0.
                    ERP.TipoConexion = If(IsDBNull(dts.Tables(0).Rows(0).Item("TipoConexion")), "Local", dts.Tables(0).Rows(0).Item("TipoConexion"))
                    ERP.UrlERP = If(IsDBNull(dts.Tables(0).Rows(0).Item("UrlERP")), Globales.Ws.Url, dts.Tables(0).Rows(0).Item("UrlERP"))
                    ERP.IntervaloFechaSinc = If(IsDBNull(dts.Tables(0).Rows(0).Item("IntervaloFechaSinc")), 0, dts.Tables(0).Rows(0).Item("IntervaloFechaSinc"))

                    ' A null mail server falls back to "SMTP.GMAIL.COM" and a null port to "587",
                    ' with the port kept as text.
                    Email.SMTP = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("SMTP")), "SMTP.GMAIL.COM", dts.Tables("Principal").Rows(0).Item("SMTP"))
                    Email.Puerto = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("Puerto")), "587", dts.Tables("Principal").Rows(0).Item("Puerto"))
                    SMS.ActivarSms = dts.Tables("Principal").Rows(0).Item("ActivarSms")
                    SMS.ActivarSmsMaxPorcDesc = dts.Tables("Principal").Rows(0).Item("ActivarSmsMaxPorcDesc")
                    SMS.UsuarioSMS = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("UserSMS")), "", dts.Tables("Principal").Rows(0).Item("UserSMS"))
                    SMS.PasswordSMS = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("TokenSMS")), "", dts.Tables("Principal").Rows(0).Item("TokenSMS"))
                    ' For the IGTF settings, the collection flag falls back to "S" and the
                    ' percentage to 0 when null.
                    IGTF.CobrarIGTF = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("CobrarIGTF")), "S", dts.Tables("Principal").Rows(0).Item("CobrarIGTF"))
                    IGTF.PorcIGTF = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("PorcIGTF")), 0, dts.Tables("Principal").Rows(0).Item("PorcIGTF"))
                    IGTF.DesglosaIGTFPagoNC = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("DesglosaIGTFPagoNC")), False, dts.Tables("Principal").Rows(0).Item("DesglosaIGTFPagoNC"))
                    IGTF.CobrarIGTFEnTransfOM = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("CobrarIGTFEnTransfOM")), False, dts.Tables("Principal").Rows(0).Item("CobrarIGTFEnTransfOM"))

                    ' This uses the same null handling as the other lines, written as an explicit
                    ' If block: a null URL leaves ms_url as an empty string.
                    If IsDBNull(dts.Tables("Principal").Rows(0).Item("UrlMegasoft")) Then
                        Globales.ms.ms_url = ""
                    Else
                        Globales.ms.ms_url = dts.Tables("Principal").Rows(0).Item("UrlMegasoft")
                    End If
                    Globales.ms.TrasfMerchantUsd = If(IsDBNull(dts.Tables("Principal").Rows(0).Item("TrasfMerchantEnUsd")), False, dts.Tables("Principal").Rows(0).Item("TrasfMerchantEnUsd"))

                    '############################################
                    ConfigAlmacenes.Clear()
                    ' ConfigAlmacenes was cleared just before this check, so a missing or empty
                    ' "Almacen" table leaves the list empty rather than keeping its earlier
                    ' entries. Each row adds one Almacen; CodigoAlmacen has no null guard, while a
                    ' null NombreAlmacen becomes "".
                    If dts.Tables.Contains("Almacen") AndAlso dts.Tables("Almacen").Rows.Count > 0 Then
                        For Each con As DataRow In dts.Tables("Almacen").Rows
                            ConfigAlmacenes.Add(New Almacen(con("CodigoAlmacen"), If(IsDBNull(con("NombreAlmacen")), "", con("NombreAlmacen"))))
                        Next
                    End If
                    ' Only the first row of "Sucursal" is used, and nothing is cleared beforehand.
                    ' Without that table, the branch data from an earlier call remains. None of
                    ' the three columns has a null fallback.
                    If dts.Tables.Contains("Sucursal") AndAlso dts.Tables("Sucursal").Rows.Count > 0 Then
                        Sucursal.CodSucursal = dts.Tables("Sucursal").Rows(0).Item("CodigoSucursal")
                        Sucursal.NombreSucursal = dts.Tables("Sucursal").Rows(0).Item("NombreSucursal")
                        Sucursal.BPLId = dts.Tables("Sucursal").Rows(0).Item("BPLId")
                    End If
                    ' Like the warehouse list, this list is rebuilt from scratch on each call. An
                    ' absent or empty "ConfigCamposAdicionales" table leaves it empty.
                    CamposAdicionales.Clear()
                    If dts.Tables.Contains("ConfigCamposAdicionales") AndAlso dts.Tables("ConfigCamposAdicionales").Rows.Count > 0 Then
                        For Each con As DataRow In dts.Tables("ConfigCamposAdicionales").Rows
                            ' Only NombrePersonalizado is guarded against null. CodigoCampo,
                            ' Activo and VisibleFront must hold values that convert to the
                            ' constructor's parameter types.
                            CamposAdicionales.Add(New ConfigCamposAdicionales(con("CodigoCampo"), con("Activo"), con("VisibleFront"), If(IsDBNull(con("NombrePersonalizado")), "", con("NombrePersonalizado"))))
                        Next
                    End If
                    '############################################
                    If dts.Tables.Contains("ConfigRFID") AndAlso dts.Tables("ConfigRFID").Rows.Count > 0 Then
                        ' RFID settings change only when a "ConfigRFID" table with rows arrives;
                        ' otherwise every RFID value, including the password list, keeps its prior
                        ' contents. The null fallbacks are "0" for the connection type, 115200
                        ' baud, an empty IP and port "COM14".
                        ConfiguracionRFID.TipoConexion = If(IsDBNull(dts.Tables("ConfigRFID").Rows(0).Item("TipoConexionRFID")), "0", dts.Tables("ConfigRFID").Rows(0).Item("TipoConexionRFID"))
                        ConfiguracionRFID.BaudRate = If(IsDBNull(dts.Tables("ConfigRFID").Rows(0).Item("BaudRateRFID")), 115200, dts.Tables("ConfigRFID").Rows(0).Item("BaudRateRFID"))
                        ConfiguracionRFID.DireccionIP = If(IsDBNull(dts.Tables("ConfigRFID").Rows(0).Item("DireccionIP_RFID")), "", dts.Tables("ConfigRFID").Rows(0).Item("DireccionIP_RFID"))
                        ConfiguracionRFID.Puerto = If(IsDBNull(dts.Tables("ConfigRFID").Rows(0).Item("PuertoRFID")), "COM14", dts.Tables("ConfigRFID").Rows(0).Item("PuertoRFID"))
                        ConfiguracionRFID.InactivarEtiqAlFact = If(IsDBNull(dts.Tables("ConfigRFID").Rows(0).Item("InactivarEtiqAlFact")), False, dts.Tables("ConfigRFID").Rows(0).Item("InactivarEtiqAlFact"))
                        ' The password list is emptied, then refilled from the semicolon-separated
                        ' column. String.Split keeps empty entries, so "A;B;;C" adds four items,
                        ' the third one empty. A null column leaves the list empty.
                        ConfiguracionRFID.ListaPasswords.Clear()
                        For Each intPass As String In If(IsDBNull(dts.Tables("ConfigRFID").Rows(0).Item("ListaPasswords")), New String() {}, CStr(dts.Tables("ConfigRFID").Rows(0).Item("ListaPasswords")).Split(";"c))
                            ConfiguracionRFID.ListaPasswords.Add(intPass)
                        Next
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
        'IMPORTANTE SE COLOCA EN OTRO TRY PORQUE SI DA ERROR, NO ESTORBE CON LAS DEMÁS CONFIGURACIONES

        Try
            ' This runs after the block above whether that block finished, failed partway or was
            ' skipped, so it works with whatever settings were loaded by then. Its own exceptions
            ' are also discarded.
            ImpresoraFiscal.SetDatosImpresoraFiscal()
        Catch ex As Exception
        End Try

    End Sub

#End Region

End Class
