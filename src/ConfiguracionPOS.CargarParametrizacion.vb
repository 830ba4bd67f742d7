' Reads the point-of-sale settings from the DataSets returned by Ws.GetParametrizacionSelectAll
' and Ws.GetInfoAppPOS, and copies them into shared settings objects and fields of the partial
' class. The settings are grouped by area: messaging, modules, price lists, exchange rates,
' screens, taxes, warehouses, branch, extra fields and RFID. Scalar settings come from the first
' row of the Principal table. The Almacen, Sucursal, ConfigCamposAdicionales and ConfigRFID
' tables, when present, fill lists and sub-settings. Most values fall back to a fixed default when
' the column holds DBNull, and some are assigned only when their column exists. The fiscal printer
' setup runs whether or not the load succeeded, and only after it is a load failure rethrown to
' the caller.
Imports System.Xml.Serialization
Imports System.Xml
Imports EVSAZA.ConexionToSap

Partial Public Class ConfiguracionPOS

    ''' <summary>
    ''' Carga toda la configuracion del POS en variables publicas, desde base de datos.
    ''' </summary>
    Public Sub CargarParametrizacion()
        ' Any exception below ends the load at that step and is thrown to the caller once the
        ' fiscal printer has been configured. Settings
        ' assigned before that step hold the new values. Later ones keep whatever they held before
        ' the call.
        Dim ErrorCarga As Exception = Nothing
        ' Conversions here are late-bound. Each If(IsDBNull(...), default, value) yields an
        ' Object, which is converted to the target's type on assignment. A stored value that
        ' cannot be converted throws InvalidCastException and counts as a load failure.
        Try
            ''Cargar informacion
            Dim Ds As New DataSet
            ' If the call returns Nothing, reading Tables on the next line throws
            ' NullReferenceException, which the Catch records.
            Ds = Ws.GetParametrizacionSelectAll

            ' The count check only proves that some table exists. Principal must also be present
            ' by name: DataTableCollection returns Nothing for an unknown name, and reading its
            ' Rows then throws. With no tables, or zero rows in Principal, this whole block is
            ' skipped: nothing in it changes and the warehouse and extra-field lists are not
            ' cleared, but the fiscal printer setup below still runs.
            If Ds.Tables.Count > 0 AndAlso Ds.Tables("Principal").Rows.Count > 0 Then

                Dim DsInfo As New DataSet
                ' The argument "01" is passed as given. Only the first row of the first table is
                ' read. With no table or no row, the email, messaging and VHK settings keep their
                ' values from before the call.
                DsInfo = Ws.GetInfoAppPOS("01")

                If DsInfo.Tables.Count > 0 Then
                    If DsInfo.Tables(0).Rows.Count > 0 Then
                        ' Pattern used throughout: IsDBNull picks a fixed default for a null
                        ' column, otherwise the stored value is used. A column missing from the
                        ' table is not covered by this check, and the row indexer throws
                        ' ArgumentException for it.
                        Email.EnvioCorreo = If(IsDBNull(DsInfo.Tables(0).Rows(0).Item("EnvioCorreo")), False, DsInfo.Tables(0).Rows(0).Item("EnvioCorreo"))
                        Email.PasswordEmailNotificacion = If(IsDBNull(DsInfo.Tables(0).Rows(0).Item("TokenCorreo")), "", DsInfo.Tables(0).Rows(0).Item("TokenCorreo"))
                        ' Email settings come from two sources. These come from the info DataSet,
                        ' while the SMTP host and port come from Principal further down. When
                        ' GetInfoAppPOS yields no row, only the host and port change.
                        Email.EmailNotificacion = If(IsDBNull(DsInfo.Tables(0).Rows(0).Item("CorreoNotificacion")), "", DsInfo.Tables(0).Rows(0).Item("CorreoNotificacion"))
                        Whatsapp.EnvioWhatsApp = If(IsDBNull(DsInfo.Tables(0).Rows(0).Item("EnvioWhatsApp")), False, DsInfo.Tables(0).Rows(0).Item("EnvioWhatsApp"))
                        Whatsapp.PassWAAPI = If(IsDBNull(DsInfo.Tables(0).Rows(0).Item("PassWAAPI")), "", DsInfo.Tables(0).Rows(0).Item("PassWAAPI"))
                        Whatsapp.UrlWhatsAppAPI = If(IsDBNull(DsInfo.Tables(0).Rows(0).Item("UrlWhatsAppAPI")), "", DsInfo.Tables(0).Rows(0).Item("UrlWhatsAppAPI"))
                        Whatsapp.IdTelefonoWsApi = If(IsDBNull(DsInfo.Tables(0).Rows(0).Item("IdTelefonoWsApi")), "", DsInfo.Tables(0).Rows(0).Item("IdTelefonoWsApi"))
                        ' SMS settings are also split: EnvioSMS comes from the info DataSet, while
                        ' ActivarSms, the user and the token are read from Principal later.
                        SMS.EnvioSMS = If(IsDBNull(DsInfo.Tables(0).Rows(0).Item("EnvioSMS")), False, DsInfo.Tables(0).Rows(0).Item("EnvioSMS"))
                        ' VHK is the one setting in this group whose null default is True, not
                        ' False or an empty string.
                        VHK = If(IsDBNull(DsInfo.Tables(0).Rows(0).Item("VHK")), True, DsInfo.Tables(0).Rows(0).Item("VHK"))
                    End If
                End If

                'Version actual enviada en el XML
                Version = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("VersionSW")), "Error", Ds.Tables("Principal").Rows(0).Item("VersionSW"))
                'Se define con cual ERP se está trabajando
                TipoERP = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("TipoERP")), "SAP", Ds.Tables("Principal").Rows(0).Item("TipoERP"))
                'Se define el sub tipo de ERP con el que se está trabajando 
                SubTipoERP = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("SubTipoERP")), "B1", Ds.Tables("Principal").Rows(0).Item("SubTipoERP"))
                'Se define la configuración de idioma del sistema POS
                InfoCulturalSistema = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("CultureInfo")), "es-VE", Ds.Tables("Principal").Rows(0).Item("CultureInfo"))
                ' Se define el archivo de imagen para que salga en los reportes
                LogoReportes = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("LogoReportes")), "Logo.Png", Ds.Tables("Principal").Rows(0).Item("LogoReportes"))
                'Se define el número de moneda que se utiliza en el ERP
                CodMonedaSap = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("CodMoneda")), "01", Ds.Tables("Principal").Rows(0).Item("CodMoneda"))
                'Se define el IP de consolidado
                UrlConsolidado = If(IsDBNull(Ds.Tables(0).Rows(0).Item("UrlConsolidado")), Ws.Url, Ds.Tables(0).Rows(0).Item("UrlConsolidado"))

                ' The column ImprimeRecibos feeds ImprimePrecuenta. Column and setting names
                ' differ here and in several later lines, so searching by the setting name alone
                ' will not find its source column.
                ImprimePrecuenta = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ImprimeRecibos")), False, Ds.Tables("Principal").Rows(0).Item("ImprimeRecibos"))
                'Facturar Negativo
                FacturarNegativo = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("FacturarNegativo")), True, Ds.Tables("Principal").Rows(0).Item("FacturarNegativo"))
                ' Text flag rather than a bit column. The value is upper-cased and compared with
                ' "SI", so "si" or "Si" gives True. A null (default "NO"), "S", "YES" or any other
                ' text gives False.
                AutFacturarNegativo = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("AutFacturarNegativo")), "NO", Ds.Tables("Principal").Rows(0).Item("AutFacturarNegativo")).ToString.ToUpper = "SI"
                AutVentasSuperiores = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("AutVentasSuperiores")), False, Ds.Tables("Principal").Rows(0).Item("AutVentasSuperiores"))
                ' A null limit falls back to 99999, the large value, rather than 0.
                CantLimiteSinAut = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("CantLimiteSinAut")), 99999, Ds.Tables("Principal").Rows(0).Item("CantLimiteSinAut"))
                ' Same "SI" text comparison as AutFacturarNegativo. Only "SI" in any letter case
                ' turns this flag on, and the next line works the same way.
                AutBusquedaArticulos = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("AutBusquedaArticulos")), "NO", Ds.Tables("Principal").Rows(0).Item("AutBusquedaArticulos")).ToString.ToUpper = "SI"
                AutConsultaPrecios = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("AutConsultaPrecios")), "NO", Ds.Tables("Principal").Rows(0).Item("AutConsultaPrecios")).ToString.ToUpper = "SI"
                ' Guarded by Columns.Contains. When the column is absent from Principal, the
                ' assignment is skipped and RedondearPreciosExactos keeps its previous value; the
                ' True default applies only to a column that is present but null. The same holds
                ' for the other single-line Columns.Contains guards below.
                If Ds.Tables("Principal").Columns.Contains("RedondearPreciosExactos") Then RedondearPreciosExactos = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("RedondearPreciosExactos")), True, Ds.Tables("Principal").Rows(0).Item("RedondearPreciosExactos"))
                If Ds.Tables("Principal").Columns.Contains("OrdenAlfabeticoImpDoc") Then OrdenAlfabeticoImpDoc = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("OrdenAlfabeticoImpDoc")), False, Ds.Tables("Principal").Rows(0).Item("OrdenAlfabeticoImpDoc"))
                If Ds.Tables("Principal").Columns.Contains("ManejaRepartidor") Then ManejaRepartidor = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ManejaRepartidor")), False, Ds.Tables("Principal").Rows(0).Item("ManejaRepartidor"))
                ' This line has no column check, unlike its neighbours.
                ' ImpresionTicketDespachoEstacionPedido must exist as a column, or the row indexer
                ' throws and the load stops here.
                ImpresionTicketDespachoEstacionPedido = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ImpresionTicketDespachoEstacionPedido")), False, Ds.Tables("Principal").Rows(0).Item("ImpresionTicketDespachoEstacionPedido"))

                If Ds.Tables("Principal").Columns.Contains("ActListaPrecioEnCambioCliente") Then ActListaPrecioEnCambioCliente = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ActListaPrecioEnCambioCliente")), False, Ds.Tables("Principal").Rows(0).Item("ActListaPrecioEnCambioCliente"))
                If Ds.Tables("Principal").Columns.Contains("ForzarCierreSplash") Then ForzarCierreSplash = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ForzarCierreSplash")), False, Ds.Tables("Principal").Rows(0).Item("ForzarCierreSplash"))
                If Ds.Tables("Principal").Columns.Contains("RestarVueltosArqueo") Then RestarVueltosArqueo = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("RestarVueltosArqueo")), False, Ds.Tables("Principal").Rows(0).Item("RestarVueltosArqueo"))

                ' A null maximum falls back to 99.9999. The D suffix keeps that fallback a Decimal
                ' rather than a Double.
                MaxPorcentajeDesc = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("MaxPorcentajeDescNoAutorizado")), 99.9999D, Ds.Tables("Principal").Rows(0).Item("MaxPorcentajeDescNoAutorizado"))
                ' A null column gives the text "EMAIL". Other stored text is copied as is, with no
                ' case folding.
                TipoEnvioAutorizacion = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("TipoNotificacionClaveEspecial")), "EMAIL", Ds.Tables("Principal").Rows(0).Item("TipoNotificacionClaveEspecial"))

                ' The column CantidadMinimaExibicion feeds CantidadMinimaExhibicion. Both quantity
                ' minimums fall back to 0 when null.
                CantidadMinimaExhibicion = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("CantidadMinimaExibicion")), 0, Ds.Tables("Principal").Rows(0).Item("CantidadMinimaExibicion"))
                CantidadMinimaStock = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("CantidadMinimaStock")), 0, Ds.Tables("Principal").Rows(0).Item("CantidadMinimaStock"))

                ReservarMercancia = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ReservarMercancia")), False, Ds.Tables("Principal").Rows(0).Item("ReservarMercancia"))
                ' The column CantidadMaxFormaLibre feeds CantidadArticulosFormaLibre, with a null
                ' default of 15.
                CantidadArticulosFormaLibre = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("CantidadMaxFormaLibre")), 15, Ds.Tables("Principal").Rows(0).Item("CantidadMaxFormaLibre"))
                SumaRetencionEnPago = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("SumaRetencionEnPago")), False, Ds.Tables("Principal").Rows(0).Item("SumaRetencionEnPago"))
                ' IIf is a function, so both arguments are evaluated before the choice. The second
                ' argument here is a plain column read, so the result matches the If form: False
                ' for a null column, otherwise the stored value.
                RefIVA = IIf(IsDBNull(Ds.Tables("Principal").Rows(0).Item("RefIVA")), False, Ds.Tables("Principal").Rows(0).Item("RefIVA"))


                ' Same IIf form as RefIVA. A null column yields False.
                FuncionConectorERP = IIf(IsDBNull(Ds.Tables("Principal").Rows(0).Item("FuncionConectorERP")), False, Ds.Tables("Principal").Rows(0).Item("FuncionConectorERP"))

                ' VerificarCierreDiario, and ImprimirDocAuto below, are among the few flags whose
                ' null default is True.
                VerificarCierreDiario = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("VerificarCierreDiario")), True, Ds.Tables("Principal").Rows(0).Item("VerificarCierreDiario"))
                CierreCajaBackoffice = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("CierreCajaBackoffice")), False, Ds.Tables("Principal").Rows(0).Item("CierreCajaBackoffice"))
                RFID = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("RFID")), False, Ds.Tables("Principal").Rows(0).Item("RFID"))
                DescuntoIVAFactura = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("DescuntoIVAFactura")), False, Ds.Tables("Principal").Rows(0).Item("DescuntoIVAFactura"))
                ImprimirDocAuto = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ImprimirDocAuto")), True, Ds.Tables("Principal").Rows(0).Item("ImprimirDocAuto"))
                AutoImprimirCopiaDocFiscal = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("AutoImprimirCopiaDocFiscal")), False, Ds.Tables("Principal").Rows(0).Item("AutoImprimirCopiaDocFiscal"))
                BusquedaEspecificaReimpresion = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("BusquedaEspecificaReimpresion")), False, Ds.Tables("Principal").Rows(0).Item("BusquedaEspecificaReimpresion"))
                GuardarTxtCorteZ = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("GuardarTxtCorteZ")), False, Ds.Tables("Principal").Rows(0).Item("GuardarTxtCorteZ"))
                ManejaVendedorCobro = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ManejaVendedorCobro")), False, Ds.Tables("Principal").Rows(0).Item("ManejaVendedorCobro"))
                CondicionPagoCashea = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("CondicionPagoCashea")), False, Ds.Tables("Principal").Rows(0).Item("CondicionPagoCashea"))
                ' Text defaults: MetodoGestionInv falls back to "FIFO", and below, TipoCotizacion
                ' to "R", TipoOrdenDespacho to "T" and ModeloSerializacion to "MIXTO". Stored
                ' values are copied without being checked against these codes.
                MetodoGestionInv = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("MetodoGestionInv")), "FIFO", Ds.Tables("Principal").Rows(0).Item("MetodoGestionInv"))
                ReporteSerialLoteFactura = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ReporteSerialLoteFactura")), False, Ds.Tables("Principal").Rows(0).Item("ReporteSerialLoteFactura"))
                EmailObligatorio = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("EmailObligatorio")), False, Ds.Tables("Principal").Rows(0).Item("EmailObligatorio"))
                ManejaDocNoFiscal = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ManejaDocNoFiscal")), False, Ds.Tables("Principal").Rows(0).Item("ManejaDocNoFiscal"))
                TipoCotizacion = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("TipoCotizacion")), "R", Ds.Tables("Principal").Rows(0).Item("TipoCotizacion"))
                ' The column ImprimeOrdenDespacho feeds EmiteOrdenDespacho.
                EmiteOrdenDespacho = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ImprimeOrdenDespacho")), False, Ds.Tables("Principal").Rows(0).Item("ImprimeOrdenDespacho"))
                TipoOrdenDespacho = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("TipoOrdenDespacho")), "T", Ds.Tables("Principal").Rows(0).Item("TipoOrdenDespacho"))
                AgruparArtSerializados = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("AgruparArtSerializados")), False, Ds.Tables("Principal").Rows(0).Item("AgruparArtSerializados"))
                AgruparArtPesables = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("AgruparArtPesables")), False, Ds.Tables("Principal").Rows(0).Item("AgruparArtPesables"))
                ManejaDocFinanciero = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ManejaDocFinanciero")), False, Ds.Tables("Principal").Rows(0).Item("ManejaDocFinanciero"))
                ManejaDespacho = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ManejaDespacho")), False, Ds.Tables("Principal").Rows(0).Item("ManejaDespacho"))
                ModeloSerializacion = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ModeloSerializacion")), "MIXTO", Ds.Tables("Principal").Rows(0).Item("ModeloSerializacion"))
                ' The columns VentArtc_Serializado and VentArtc_IMEI feed VentArticSerializado and
                ' VentArticIMEI.
                VentArticSerializado = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("VentArtc_Serializado")), False, Ds.Tables("Principal").Rows(0).Item("VentArtc_Serializado"))
                VentArticIMEI = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("VentArtc_IMEI")), False, Ds.Tables("Principal").Rows(0).Item("VentArtc_IMEI"))
                ManejaLotes = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ManejaLotes")), False, Ds.Tables("Principal").Rows(0).Item("ManejaLotes"))
                ManejaUbicaciones = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ManejaUbicaciones")), False, Ds.Tables("Principal").Rows(0).Item("ManejaUbicaciones"))
                VentaPorUndMed = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("VentaPorUndMed")), False, Ds.Tables("Principal").Rows(0).Item("VentaPorUndMed"))
                VincularListaPreciaUndMed = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("VincularListaPreciaUndMed")), False, Ds.Tables("Principal").Rows(0).Item("VincularListaPreciaUndMed"))
                If Ds.Tables("Principal").Columns.Contains("PreguntarUndMedAgregar") Then PreguntarUndMedAgregar = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("PreguntarUndMedAgregar")), False, Ds.Tables("Principal").Rows(0).Item("PreguntarUndMedAgregar"))
                If Ds.Tables("Principal").Columns.Contains("BuscarTicketBalanza") Then BuscarTicketBalanza = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("BuscarTicketBalanza")), False, Ds.Tables("Principal").Rows(0).Item("BuscarTicketBalanza"))
                ' CodInicioBalanza is read without a column check, unlike BuscarTicketBalanza
                ' above it, so the column must exist. A null gives an empty string.
                CodInicioTicketBalanza = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("CodInicioBalanza")), "", Ds.Tables("Principal").Rows(0).Item("CodInicioBalanza"))
                If Ds.Tables("Principal").Columns.Contains("ValidarLongNroTranf") Then ValidarLongNroTranf = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ValidarLongNroTranf")), False, Ds.Tables("Principal").Rows(0).Item("ValidarLongNroTranf"))
                ' LongNroTranf is read only if its column exists, and a null value gives 6. A
                ' table lacking both this column and ValidarLongNroTranf leaves both settings
                ' unchanged.
                If Ds.Tables("Principal").Columns.Contains("LongNroTranf") Then LongNroTranf = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("LongNroTranf")), 6, Ds.Tables("Principal").Rows(0).Item("LongNroTranf"))
                If Ds.Tables("Principal").Columns.Contains("NoRequerirBancoTarjeta") Then NoRequerirBancoTarjeta = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("NoRequerirBancoTarjeta")), False, Ds.Tables("Principal").Rows(0).Item("NoRequerirBancoTarjeta"))
                If Ds.Tables("Principal").Columns.Contains("NoRequerirDatosTransTarjeta") Then NoRequerirDatosTransTarjeta = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("NoRequerirDatosTransTarjeta")), False, Ds.Tables("Principal").Rows(0).Item("NoRequerirDatosTransTarjeta"))

                ' The null default here is the text "0", not a number.
                If Ds.Tables("Principal").Columns.Contains("TipoDocSincFrontPROFIT") Then TipoDocSincFrontPROFIT = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("TipoDocSincFrontPROFIT")), "0", Ds.Tables("Principal").Rows(0).Item("TipoDocSincFrontPROFIT"))

                ' The column FactDeTercero feeds DocATerceros.
                If Ds.Tables("Principal").Columns.Contains("FactDeTercero") Then DocATerceros = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("FactDeTercero")), False, Ds.Tables("Principal").Rows(0).Item("FactDeTercero"))
                If Ds.Tables("Principal").Columns.Contains("ClienteCreditoEnCaja") Then ClienteCreditoEnCaja = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ClienteCreditoEnCaja")), False, Ds.Tables("Principal").Rows(0).Item("ClienteCreditoEnCaja"))
                If Ds.Tables("Principal").Columns.Contains("ReferenciaCliente") Then ReferenciaCliente = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ReferenciaCliente")), False, Ds.Tables("Principal").Rows(0).Item("ReferenciaCliente"))
                If Ds.Tables("Principal").Columns.Contains("ManejaCanalesDeVenta") Then ManejaCanalesDeVenta = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ManejaCanalesDeVenta")), False, Ds.Tables("Principal").Rows(0).Item("ManejaCanalesDeVenta"))
                If Ds.Tables("Principal").Columns.Contains("ManejaMetodosEnvio") Then ManejaMetodosEnvio = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ManejaMetodosEnvio")), False, Ds.Tables("Principal").Rows(0).Item("ManejaMetodosEnvio"))
                If Ds.Tables("Principal").Columns.Contains("ManejaSucursalFactElect") Then ManejaSucursalFactElect = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ManejaSucursalFactElect")), False, Ds.Tables("Principal").Rows(0).Item("ManejaSucursalFactElect"))
                If Ds.Tables("Principal").Columns.Contains("ManejaMotivosDescuentos") Then ManejaMotivosDescuentos = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ManejaMotivosDescuentos")), False, Ds.Tables("Principal").Rows(0).Item("ManejaMotivosDescuentos"))
                If Ds.Tables("Principal").Columns.Contains("ManejaMotivosCambioPrecio") Then ManejaMotivosCambioPrecio = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ManejaMotivosCambioPrecio")), False, Ds.Tables("Principal").Rows(0).Item("ManejaMotivosCambioPrecio"))
                ' The column and the setting share the name GuardarMenesajePasarelaPago, spelled
                ' as it stands.
                If Ds.Tables("Principal").Columns.Contains("GuardarMenesajePasarelaPago") Then GuardarMenesajePasarelaPago = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("GuardarMenesajePasarelaPago")), False, Ds.Tables("Principal").Rows(0).Item("GuardarMenesajePasarelaPago"))

                'Si en la Compania maneja Facturación a Crédito
                Modulos.ManejaFacturacionACredito = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ManejaFacturacionACredito")), False, Ds.Tables("Principal").Rows(0).Item("ManejaFacturacionACredito"))

                'Si en la Compania maneja Cotizaciones
                '-----------------------------------------------------------
                Modulos.ManejaCotizacion = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ManejaCotizacion")), False, Ds.Tables("Principal").Rows(0).Item("ManejaCotizacion"))
                '-----------------------------------------------------------

                'Se carga la informacion de si la compañia permite imprimir una factura ya facturada
                '-----------------------------------------------------------
                Modulos.ReimprimeFactura = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ReimprimeFactura")), False, Ds.Tables("Principal").Rows(0).Item("ReimprimeFactura"))
                '-----------------------------------------------------------

                'Se carga la informacion de si la Compania maneja NC para usar saldo a favor
                '-----------------------------------------------------------
                Modulos.ManejaSaldoAfavor = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ManejaSaldoAfavor")), False, Ds.Tables("Principal").Rows(0).Item("ManejaSaldoAfavor"))
                '-----------------------------------------------------------

                '-----------------------------------------------------------
                'Si en la Compania maneja Notas de Débito
                '-----------------------------------------------------------
                Modulos.ManejaNDebito = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ManejaNotaDebito")), False, Ds.Tables("Principal").Rows(0).Item("ManejaNotaDebito"))
                '-----------------------------------------------------------

                '-----------------------------------------------------------
                'Si la compañia maneja orden de entrega
                '-----------------------------------------------------------
                Modulos.ManejaOrdenDeEntrega = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ManejaOrdenDeEntrega")), False, Ds.Tables("Principal").Rows(0).Item("ManejaOrdenDeEntrega"))
                '-----------------------------------------------------------

                '-----------------------------------------------------------
                'Si la Compania maneja Motivos Notas de Credito
                '-----------------------------------------------------------
                Modulos.NotaCredito.ManejaMotivoNC = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ManejaMotivosNC")), False, Ds.Tables("Principal").Rows(0).Item("ManejaMotivosNC"))
                '-----------------------------------------------------------

                '-----------------------------------------------------------
                'Si la Compania Maneja la vigencia de las notas de Credito, si la nc vence pasado su tiempo, no la dejará usar
                '-----------------------------------------------------------
                Modulos.NotaCredito.DiasVigenciaNotaCredito = CType(Ds.Tables("Principal").Rows(0).Item("DiasvigenciaNotaCredito"), Boolean)
                ' This line and the one above convert with CType and no DBNull check. A null
                ' DiasvigenciaNotaCredito or CantdiasvigenciaNC throws InvalidCastException, and
                ' the load stops before the remaining credit-note, price-list, rate and later
                ' settings are read.
                Modulos.NotaCredito.CantDiasVigenciaNC = CType(Ds.Tables("Principal").Rows(0).Item("CantdiasvigenciaNC"), Integer)
                '-----------------------------------------------------------

                '-----------------------------------------------------------
                'Si la Compania devolucion por almacen de Garantia
                '-----------------------------------------------------------
                Modulos.NotaCredito.DevolucionAlmacenGarantia = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("DevolucionAlmacenGarantia")), False, Ds.Tables("Principal").Rows(0).Item("DevolucionAlmacenGarantia"))
                ' A null warehouse code gives an empty string, whatever DevolucionAlmacenGarantia
                ' holds. The code can therefore be empty while that flag is True.
                Modulos.NotaCredito.CodAlmacenDevolucionGarantia = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("CodAlmacenDevolucionGarantia")), "", Ds.Tables("Principal").Rows(0).Item("CodAlmacenDevolucionGarantia"))
                '-----------------------------------------------------------

                '-----------------------------------------------------------
                'Permite verificar si la notas de Credito solo es permitida si el documento se encuentra totalmente despachado
                '-----------------------------------------------------------
                Modulos.NotaCredito.VerificarDespachoCompletoParaNC = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("VerificarDespachoCompletoParaNC")), False, Ds.Tables("Principal").Rows(0).Item("VerificarDespachoCompletoParaNC"))

                '-----------------------------------------------------------
                'Cargar Listas de Precios
                '-----------------------------------------------------------
                ListaPrecio.CodListaPrecioSap = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("CodListaPrecio")), "1", Ds.Tables("Principal").Rows(0).Item("CodListaPrecio")) '1 = Lista de precio 1 = Lista Detal
                ' A null name falls back to "Lista de precios 1", in step with the "1" code
                ' fallback on the line above.
                ListaPrecio.NomListaPrecioSap = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ListaPrecio")), "Lista de precios 1", Ds.Tables("Principal").Rows(0).Item("ListaPrecio")) 'Lista de precios 
                ListaPrecio.ManejaListasdePrecios = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ManejaListasPrecio")), False, Ds.Tables("Principal").Rows(0).Item("ManejaListasPrecio"))

                ListaPrecio.ManejaListaPrecioAgentesRetencion = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ManejaListaPrecioAgentesRetencion")), False, Ds.Tables("Principal").Rows(0).Item("ManejaListaPrecioAgentesRetencion"))
                ' Falls back to ListaPrecio.CodListaPrecioSap, so the line loading that code must
                ' run first. For example, CodListaPrecio = "3" with CodListaPreciosRetencion null
                ' gives "3" here.
                ListaPrecio.CodListaPreciosRetencion = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("CodListaPreciosRetencion")), ListaPrecio.CodListaPrecioSap, Ds.Tables("Principal").Rows(0).Item("CodListaPreciosRetencion")) 'Codigo lista de precio segun su maneja el agente de retencion 1 = Lista de precio 1 = Lista Detal

                ' When price lists are not managed, CodListaPrecioMayor copies the main list code:
                ' CodListaPrecio = "2" gives CodListaPrecioMayor = "2".
                ' BloquearFormaPagoListaPrecioMayor is not assigned on this path, so it keeps its
                ' previous value.
                If ListaPrecio.ManejaListasdePrecios = False Then
                    ListaPrecio.CodListaPrecioMayor = ListaPrecio.CodListaPrecioSap
                Else
                    ' Only this branch reads CodListaPrecioMayor (null gives "1") and the lock
                    ' flag from the row. Those two columns are therefore needed only when price
                    ' lists are managed.
                    ListaPrecio.CodListaPrecioMayor = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("CodListaPrecioMayor")), "1", Ds.Tables("Principal").Rows(0).Item("CodListaPrecioMayor")) 'Codigo lista precio mayor en SAP
                    ListaPrecio.BloquearFormaPagoListaPrecioMayor = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("BloquearFormaPagoListaPrecioMayor")), False, Ds.Tables("Principal").Rows(0).Item("BloquearFormaPagoListaPrecioMayor"))
                End If

                ' A null CodListaBs becomes the text "-1".
                ListaPrecio.CodListaDePrecioBs = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("CodListaBs")), "-1", Ds.Tables("Principal").Rows(0).Item("CodListaBs"))
                ListaPrecio.LPDfltRecuperarPedido = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("LPDfltRecuperarPedido")), False, Ds.Tables("Principal").Rows(0).Item("LPDfltRecuperarPedido"))

                'Cargar la parametrizacion de las Tasas de cambio
                '-----------------------------------------------------------
                TasaCambio.TasaUsd = CType(If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("TasaDolar")), 1D, Ds.Tables("Principal").Rows(0).Item("TasaDolar")), Decimal)
                ' The Resp copy is taken right after the rate is loaded, so TasaUsdResp equals
                ' TasaUsd once the load ends. The euro and peso rates are paired the same way,
                ' while TasaUsd_Alt gets no copy. Each rate falls back to 1 when null: the inner
                ' If yields an Object, which CType converts to Decimal.
                TasaCambio.TasaUsdResp = TasaCambio.TasaUsd
                TasaCambio.TasaUsd_Alt = CType(If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("TasaAlterna")), 1D, Ds.Tables("Principal").Rows(0).Item("TasaAlterna")), Decimal)
                TasaCambio.TasaEuro = CType(If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("TasaEuro")), 1D, Ds.Tables("Principal").Rows(0).Item("TasaEuro")), Decimal)
                TasaCambio.TasaEuroResp = TasaCambio.TasaEuro
                TasaCambio.TasaPesos = CType(If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("TasaCOP")), 1D, Ds.Tables("Principal").Rows(0).Item("TasaCOP")), Decimal)
                TasaCambio.TasaPesosResp = TasaCambio.TasaPesos
                TasaCambio.ManejaTasaAlterna = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("ManejaTasaAlterna")), False, Ds.Tables("Principal").Rows(0).Item("ManejaTasaAlterna"))

                'Cargar la parametrización de las opciones para las Interfaces
                '-----------------------------------------------------------
                Interfaces.InterfacePOS = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("Interface")), "1", Ds.Tables("Principal").Rows(0).Item("Interface"))
                Interfaces.PreVisualizarAlCargarPorBuscador = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("PreVisualizarAlCargarPorBuscador")), False, Ds.Tables("Principal").Rows(0).Item("PreVisualizarAlCargarPorBuscador"))
                Interfaces.BuscarArtPorSerial = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("BuscarArtPorSerial")), False, Ds.Tables("Principal").Rows(0).Item("BuscarArtPorSerial"))
                Interfaces.CambiarMonedaVisual = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("CambiarMonedaVisulizacionFront")), False, Ds.Tables("Principal").Rows(0).Item("CambiarMonedaVisulizacionFront"))
                ' CambiarMonedaVisulizacionFront above and MonedaVisualizaion here are column
                ' names spelled as they stand. A null display currency gives "USD".
                Interfaces.MonedaVisualizaion = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("MonedaVisualizaion")), "USD", Ds.Tables("Principal").Rows(0).Item("MonedaVisualizaion"))
                Interfaces.TeoricoVisible = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("TeoricoVisible")), False, Ds.Tables("Principal").Rows(0).Item("TeoricoVisible"))
                ' The columns COPVisible and TasaVisible feed VisibleCOP and VisibleTasaCambio.
                Interfaces.VisibleCOP = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("COPVisible")), False, Ds.Tables("Principal").Rows(0).Item("COPVisible"))
                Interfaces.VisibleTasaCambio = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("TasaVisible")), False, Ds.Tables("Principal").Rows(0).Item("TasaVisible"))
                ' A null column gives 2.
                Interfaces.NumDecimalesCantidad = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("NumDecimalesCantidad")), 2, Ds.Tables("Principal").Rows(0).Item("NumDecimalesCantidad"))
                ' VistaPreviaArticulos and DirectorioVistaPrevia, on the next line, use CType with
                ' no DBNull check. A null in either column throws InvalidCastException and stops
                ' the load here.
                Interfaces.VistaPreviaArticulos = CType(Ds.Tables("Principal").Rows(0).Item("VistaPreviaArticulos"), Boolean)
                Interfaces.DirectorioVistaPrevia = CType(Ds.Tables("Principal").Rows(0).Item("DirectorioVistaPrevia"), String)
                ' A null column gives 1.
                Interfaces.TipoExistenciaDefaultBuscador = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("TipoExistenciaDefaultBuscador")), 1, Ds.Tables("Principal").Rows(0).Item("TipoExistenciaDefaultBuscador"))

                Interfaces.CalculadorDenomEfectivo = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("CalculadorDenomEfectivo")), False, Ds.Tables("Principal").Rows(0).Item("CalculadorDenomEfectivo"))
                Interfaces.BusquedaDinamicaPrincipal = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("BusquedaDinamicaPrincipal")), False, Ds.Tables("Principal").Rows(0).Item("BusquedaDinamicaPrincipal"))

                ' The check tests only UrlRepositorioImagenes, yet the block also reads
                ' VistaImagenArticulosPantallaPincipal, so that column must exist whenever the URL
                ' column does. If the URL column is absent, both settings keep their previous
                ' values.
                If Ds.Tables("Principal").Columns.Contains("UrlRepositorioImagenes") Then
                    Interfaces.VistaImagenArticulosPantallaPincipal = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("VistaImagenArticulosPantallaPincipal")), False, Ds.Tables("Principal").Rows(0).Item("VistaImagenArticulosPantallaPincipal"))
                    Interfaces.UrlRepositorioImagenes = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("UrlRepositorioImagenes")), "", Ds.Tables("Principal").Rows(0).Item("UrlRepositorioImagenes"))
                End If

                ' AtajosFrontVisibles on the next line defaults to True when null. The other
                ' guarded interface flags here default to False.
                If Ds.Tables("Principal").Columns.Contains("UmVentaVisibleFront") Then Interfaces.UmVentaVisibleFront = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("UmVentaVisibleFront")), False, Ds.Tables("Principal").Rows(0).Item("UmVentaVisibleFront"))
                ' Atajos visibles en la interfaz
                If Ds.Tables("Principal").Columns.Contains("AtajosFrontVisibles") Then Interfaces.AtajosVisibles = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("AtajosFrontVisibles")), True, Ds.Tables("Principal").Rows(0).Item("AtajosFrontVisibles"))
                ' Mostrar en arqueo de caja, el desglose de los montos de transferencias por bancos? 
                If Ds.Tables("Principal").Columns.Contains("DesglosarArqueoTransBancaria") Then Interfaces.DesglosarArqueoTransBancaria = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("DesglosarArqueoTransBancaria")), False, Ds.Tables("Principal").Rows(0).Item("DesglosarArqueoTransBancaria"))

                ' These three lines read Tables(0) instead of Tables("Principal"), as
                ' UrlConsolidado does above. Their values come from Principal only when it is the
                ' first table of the DataSet. The null defaults are "Local", the value of Ws.Url,
                ' and 0.
                ERP.TipoConexion = If(IsDBNull(Ds.Tables(0).Rows(0).Item("TipoConexion")), "Local", Ds.Tables(0).Rows(0).Item("TipoConexion"))
                ERP.UrlERP = If(IsDBNull(Ds.Tables(0).Rows(0).Item("UrlERP")), Ws.Url, Ds.Tables(0).Rows(0).Item("UrlERP"))
                ERP.IntervaloFechaSinc = If(IsDBNull(Ds.Tables(0).Rows(0).Item("IntervaloFechaSinc")), 0, Ds.Tables(0).Rows(0).Item("IntervaloFechaSinc"))

                ' A null host or port falls back to fixed text. The port is kept as the text
                ' "587", not a number.
                Email.SMTP = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("SMTP")), "SMTP.GMAIL.COM", Ds.Tables("Principal").Rows(0).Item("SMTP"))
                Email.Puerto = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("Puerto")), "587", Ds.Tables("Principal").Rows(0).Item("Puerto"))

                'Cargar la informacion del envio de SMS
                '-----------------------------------------------------------
                SMS.ActivarSms = CType(Ds.Tables("Principal").Rows(0).Item("ActivarSms"), Boolean)
                ' ActivarSms on the line above and this flag use CType with no DBNull check. A
                ' null in either column throws, and the user and token that follow are not read.
                SMS.ActivarSmsMaxPorcDesc = CType(Ds.Tables("Principal").Rows(0).Item("ActivarSmsMaxPorcDesc"), Boolean)
                SMS.UsuarioSMS = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("UserSMS")), "", Ds.Tables("Principal").Rows(0).Item("UserSMS"))
                ' A null user or token gives an empty string.
                SMS.PasswordSMS = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("TokenSMS")), "", Ds.Tables("Principal").Rows(0).Item("TokenSMS"))

                'Si la compañia debe cobrar o no IGTF
                '-----------------------------------------------------------
                IGTF.CobrarIGTF = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("CobrarIGTF")), "S", Ds.Tables("Principal").Rows(0).Item("CobrarIGTF"))
                ' CobrarIGTF on the line above falls back to the text "S", not to a Boolean.
                ' PorcIGTF falls back to 0 when null.
                IGTF.PorcIGTF = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("PorcIGTF")), 0, Ds.Tables("Principal").Rows(0).Item("PorcIGTF"))
                IGTF.DesglosaIGTFPagoNC = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("DesglosaIGTFPagoNC")), False, Ds.Tables("Principal").Rows(0).Item("DesglosaIGTFPagoNC"))
                IGTF.CobrarIGTFEnTransfOM = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("CobrarIGTFEnTransfOM")), False, Ds.Tables("Principal").Rows(0).Item("CobrarIGTFEnTransfOM"))

                'Verifica  si el logo de reportes existe o se cargó la imagen del cliente.
                VerificaLogoReporte()

                'Se asinga url de megasot
                If IsDBNull(Ds.Tables("Principal").Rows(0).Item("UrlMegasoft")) Then
                    ' A null URL column leaves an empty string here rather than Nothing.
                    ms.ms_url = ""
                Else
                    ms.ms_url = CType(Ds.Tables("Principal").Rows(0).Item("UrlMegasoft"), String)
                End If

                'MEGASOFT USD
                '---------------------------------------------------------------------------------
                ms.TrasfMerchantUsd = If(IsDBNull(Ds.Tables("Principal").Rows(0).Item("TrasfMerchantEnUsd")), False, Ds.Tables("Principal").Rows(0).Item("TrasfMerchantEnUsd"))
                '---------------------------------------------------------------------------------

                ConfigAlmacenes.Clear()

                ' ConfigAlmacenes is cleared just above, before this check. A missing or empty
                ' Almacen table therefore leaves the list empty instead of holding the previous
                ' entries.
                If Ds.Tables.Contains("Almacen") Then
                    If Ds.Tables("Almacen").Rows.Count > 0 Then
                        For Each DrAlmacen As DataRow In Ds.Tables("Almacen").Rows
                            ' One entry is added per row, in table order, and rows with the same
                            ' code are all added. A null NombreAlmacen becomes an empty string.
                            ConfigAlmacenes.Add(New Almacen(DrAlmacen("CodigoAlmacen"), If(Not IsDBNull(DrAlmacen("NombreAlmacen")), DrAlmacen("NombreAlmacen"), "")))
                        Next
                    End If
                End If

                ' Only the first Sucursal row is used. If the table is absent or empty,
                ' CodSucursal, NombreSucursal and BPLId keep their previous values, unlike the
                ' warehouse list, which is emptied.
                If Ds.Tables.Contains("Sucursal") Then
                    If Ds.Tables("Sucursal").Rows.Count > 0 Then
                        ' These three CType conversions to String have no DBNull check. A null in
                        ' any of the three columns throws and stops the load before the extra
                        ' fields, the mapping call and RFID.
                        Sucursal.CodSucursal = CType(Ds.Tables("Sucursal").Rows(0).Item("CodigoSucursal"), String)
                        Sucursal.NombreSucursal = CType(Ds.Tables("Sucursal").Rows(0).Item("NombreSucursal"), String)
                        Sucursal.BPLId = CType(Ds.Tables("Sucursal").Rows(0).Item("BPLId"), String)
                    End If
                End If

                ' Cleared before the table check, like ConfigAlmacenes, so the list stays empty
                ' when ConfigCamposAdicionales is missing or has no rows.
                CamposAdicionales.Clear()

                If Ds.Tables.Contains("ConfigCamposAdicionales") Then
                    If Ds.Tables("ConfigCamposAdicionales").Rows.Count > 0 Then
                        For Each DrConfCampAdic As DataRow In Ds.Tables("ConfigCamposAdicionales").Rows
                            ' One entry per row, in table order. Only NombrePersonalizado has a
                            ' null fallback (""); the code and the two flags are passed as read.
                            CamposAdicionales.Add(
                                New ConfigCamposAdicionales(
                                    DrConfCampAdic("CodigoCampo"),
                                    DrConfCampAdic("Activo"),
                                    DrConfCampAdic("VisibleFront"),
                                    If(Not IsDBNull(DrConfCampAdic("NombrePersonalizado")), DrConfCampAdic("NombrePersonalizado"), "")
                                )
                            )
                        Next
                    End If
                End If

                ' Runs after both lists are rebuilt and still inside the Try. An exception from it
                ' stops the load before FormatoDigital and the RFID settings are set.
                Call CargarMapeosFacturaElectronica()

                ' Set to the constant "1" on each pass that reaches this point, whatever the data
                ' holds.
                FormatoDigital = "1"

                ' Only the first ConfigRFID row is read. With no such table or no row, all RFID
                ' settings, the password list included, keep their previous values.
                If Ds.Tables.Contains("ConfigRFID") Then
                    If Ds.Tables("ConfigRFID").Rows.Count > 0 Then

                        ConfiguracionRFID.TipoConexion = If(IsDBNull(Ds.Tables("ConfigRFID").Rows(0).Item("TipoConexionRFID")), "0", Ds.Tables("ConfigRFID").Rows(0).Item("TipoConexionRFID"))
                        ' Null fallbacks: connection type "0", baud rate 115200, an empty IP
                        ' address, port "COM14", and False for InactivarEtiqAlFact.
                        ConfiguracionRFID.BaudRate = If(IsDBNull(Ds.Tables("ConfigRFID").Rows(0).Item("BaudRateRFID")), 115200, Ds.Tables("ConfigRFID").Rows(0).Item("BaudRateRFID"))
                        ConfiguracionRFID.DireccionIP = If(IsDBNull(Ds.Tables("ConfigRFID").Rows(0).Item("DireccionIP_RFID")), "", Ds.Tables("ConfigRFID").Rows(0).Item("DireccionIP_RFID"))
                        ConfiguracionRFID.Puerto = If(IsDBNull(Ds.Tables("ConfigRFID").Rows(0).Item("PuertoRFID")), "COM14", Ds.Tables("ConfigRFID").Rows(0).Item("PuertoRFID"))
                        ConfiguracionRFID.InactivarEtiqAlFact = If(IsDBNull(Ds.Tables("ConfigRFID").Rows(0).Item("InactivarEtiqAlFact")), False, Ds.Tables("ConfigRFID").Rows(0).Item("InactivarEtiqAlFact"))

                        ' Emptied before refilling, so entries from an earlier load do not pile
                        ' up.
                        ConfiguracionRFID.ListaPasswords.Clear()
                        ' The column holds values separated by semicolons. Split keeps empty
                        ' parts, so "A;B;;C" adds four entries, the third an empty string, and a
                        ' value with no semicolon adds one entry. A null column gives an empty
                        ' array, leaving the list empty.
                        For Each pass As String In If(IsDBNull(Ds.Tables("ConfigRFID").Rows(0).Item("ListaPasswords")), New String() {}, CType(Ds.Tables("ConfigRFID").Rows(0).Item("ListaPasswords"), String).Split(";"c))
                            ConfiguracionRFID.ListaPasswords.Add(pass)
                        Next

                    End If
                End If

            End If

        Catch ex As Exception
            Dim Mensaje As String
            Mensaje = ex.Message
            ' The exception is stored rather than rethrown here, so the fiscal printer setup below
            ' runs first.
            ErrorCarga = ex
        End Try

        Try
            ' Runs on every path: after a successful load, a skipped one and a failed one. Its own
            ' exceptions are caught and dropped, so they never reach the caller and never replace
            ' a stored load error.
            ImpresoraFiscal.SetDatosImpresoraFiscal()
        Catch ex As Exception

        End Try

        If ErrorCarga IsNot Nothing Then
            ' The original exception is kept as InnerException and its message is reused. Callers
            ' see InvalidOperationException and must look at InnerException for the original type,
            ' such as InvalidCastException from a conversion.
            Throw New InvalidOperationException(ErrorCarga.Message, ErrorCarga)
        End If

    End Sub

End Class
