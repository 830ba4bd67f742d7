' Holds point-of-sale settings as private auto-implemented properties: Boolean switches for
' authorizations, printing, dispatch, serialized and weighed items, lots and cash-register
' handling; strings for ERP type, culture info, report logo, currency code and a consolidation
' URL; and numeric limits for discounts, quantities and stock.
Imports Newtonsoft.Json

Partial Public Class ConfiguracionPOS
    ''' <summary>
    ''' Being Private, these are reachable only from inside ConfiguracionPOS; until assigned,
    ''' strings hold Nothing, Booleans False and numbers 0.
    ''' </summary>
    Private Property _Version As String
    Private Property _VHK As Boolean
    Private Property _TipoERP As String
    Private Property _SubTipoERP As String
    Private Property _InfoCulturalSistema As String
    Private Property _LogoReportes As String
    Private Property _CodMonedaSap As String
    Private Property _UrlConsolidado As String
    Private Property _ImprimePrecuenta As Boolean
    Private Property _FacturarNegativo As Boolean
    Private Property _AutFacturarNegativo As Boolean
    Private Property _AutVentasSuperiores As Boolean
    ''' <summary>
    ''' Integer, so this limit holds whole counts only.
    ''' </summary>
    Private Property _CantLimiteSinAut As Integer
    Private Property _AutBusquedaArticulos As Boolean
    Private Property _AutConsultaPrecios As Boolean
    Private Property _AperturaCajaFront As Boolean
    Private Property _EmiteOrdenDespacho As Boolean
    Private Property _TipoOrdenDespacho As String
    Private Property _VentArticSerializado As Boolean
    Private Property _VentArticIMEI As Boolean
    Private Property _ManejaDespacho As Boolean
    Private Property _ModeloSerializacion As String
    Private Property _AgruparArtSerializados As Boolean
    ''' <summary>
    ''' Decimal keeps a percentage such as 12.5 exact, with no binary rounding.
    ''' </summary>
    Private Property _MaxPorcentajeDesc As Decimal
    Private Property _TipoEnvioAutorizacion As String
    ''' <summary>
    ''' Typed String, unlike the Boolean Maneja flags, so checks on it compare text.
    ''' </summary>
    Private Property _ManejaDocNoFiscal As String
    Private Property _ManejaLotes As Boolean
    ''' <summary>
    ''' Decimal allows fractional minimum quantities, for example 0.5.
    ''' </summary>
    Private Property _CantidadMinimaExhibicion As Decimal
    Private Property _DescuntoIVAFactura As Boolean
    Private Property _CantidadMinimaStock As Decimal
    Private Property _AgruparArtPesables As Boolean
    Private Property _VentaPorUndMed As Boolean
    Private Property _VincularListaPreciaUndMed As Boolean
    Private Property _ReservarMercancia As Boolean
    Private Property _VerificarCierreDiario As Boolean
    Private Property _ImprimirDocAuto As Boolean
    Private Property _CierreCajaBackoffice As Boolean
    Private Property _BusquedaEspecificaReimpresion As Boolean
    Private Property _AutoImprimirCopiaDocFiscal As Boolean
    Private Property _ManejaVendedorCobro As Boolean
    Private Property _CondicionPagoCashea As Boolean

End Class
