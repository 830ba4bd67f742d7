' Holds the settings that drive a point-of-sale session: on/off feature flags, numeric limits,
' short text codes, grouped settings objects, collections of related records and two
' integer-to-integer mapping tables. Every public property here is a pass-through: its getter
' returns one store and its setter writes that store, with no checks, conversion or side effects.
' Any code holding the same instance therefore shares one copy of each value, and a write is
' visible on the next read. No call order is required; the values created with the instance stand
' until something assigns a new one.
Imports System.Xml.Serialization
Imports EVSAZA.modGeneral
Imports System.Collections.Concurrent
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.IO.Path
Imports System.Management

Partial Public Class ConfiguracionPOS

    ''' <summary>
    ''' These are private auto-properties rather than plain fields, so Visual Basic creates a hidden
    ''' backing field for each one. They are used as stores for the public wrappers further down.
    ''' Their initial values are set when the instance is created, so a fresh instance starts with
    ''' these defaults.
    ''' </summary>
    Private Property _DocNFDefault As Boolean = False 'Cambio Numero de Factura Default para cuando esta en modo de documentos no Fiscales
    ''' <summary>
    ''' Starts as the text FIFO. The setter further down accepts any string, so other codes can
    ''' replace it.
    ''' </summary>
    Private Property _MetodoGestionInv As String = "FIFO"
    Private Property _ReporteSerialLoteFactura As Boolean = False
    Private Property _EmailObligatorio As Boolean = False
    Private Property _ManejaDocFinanciero As Boolean = False
    Private Property _ManejaUbicaciones As Boolean = False
    Private Property _RFID As Boolean = False
    ''' <summary>
    ''' Starts at 15. This is a plain Integer with no bound, so zero or a negative count would be
    ''' kept as given.
    ''' </summary>
    Private Property _CantidadArticulosFormaLibre As Integer = 15
    Private Property _SumaRetencionEnPago As Boolean = False
    Private Property _RefIVA As Boolean = False
    Private Property _FuncionConectorERP As Boolean = False

    ''' <summary>
    ''' Saving the Z report text and saving the gateway message are separate stores, so each can be
    ''' set without the other.
    ''' </summary>
    Private Property _GuardarTxtCorteZ As Boolean = False 'Indica si se debe guardar el txt del reporte Z
    Private Property _GuardarMenesajePasarelaPago As Boolean = False 'Indica si se guarda el que viene del POS

    ''' <summary>
    ''' Stored as a one-letter code held in a String rather than as an enum, so the setter also
    ''' accepts letters other than R and F.
    ''' </summary>
    Private Property _TipoCotizacion As String = "R" 'R= Rotativa | F= Fija
    ''' <summary>
    ''' This is the only Boolean store in this group that starts as True, so rounding is on until it
    ''' is switched off.
    ''' </summary>
    Private Property _RedondearPreciosExactos As Boolean = True
    Private Property _OrdenAlfabeticoImpDoc As Boolean = False 'Indica si los articulos se imprimen en orden alfabetico en las facturas
    ''' <summary>
    ''' There is no initializer here, so Visual Basic gives this Boolean its default of False, the
    ''' same as its neighbours.
    ''' </summary>
    Private Property _ImpresionTicketDespachoEstacionPedido As Boolean 'Indica si los se imprime ticket de despacho al tomar pedidos a crédito en estaciones de combustible
    Private Property _ManejaRepartidor As Boolean = False
    Private Property _PreguntarUndMedAgregar As Boolean = False 'Indica si se debe de preguntar unidad de medida cuando se agregan varias cantidades de un articulo.
    Private Property _ActListaPrecioEnCambioCliente As Boolean = False 'Para actualizar la lista de precios en el formulario de fact venta al cambiar un cliente.
    Private Property _ForzarCierreSplash As Boolean = False 'Permite forzar el cierre de la pantalla de splash ya que se demora mucho tiempo en iniciar el POS bien sea por un error inicial o por que se cierra mal la aplicacion
    Private Property _RestarVueltosArqueo As Boolean = False 'Añade una facilidad en el proceso de arqueo de caja para que el cajero pueda indicar el uso que le dio a los vueltos para no descuadrar su caja.
    Private Property _BuscarTicketBalanza As Boolean = False 'Permite buscar un articulo pesable en particular en base al codigo leido sin peso.
    ''' <summary>
    ''' Starts as an empty String rather than Nothing. String members such as Length or StartsWith
    ''' can therefore be called on it before anything is assigned, unless the setter later stores
    ''' Nothing.
    ''' </summary>
    Private Property _CodInicioTicketBalanza As String = ""

    Private Property _ValidarLongNroTranf As Boolean = False 'Valida la longitud de la cantidad de digitos que debe tener el numero de transferencia ingresado.
    ''' <summary>
    ''' Starts at 6. It is kept even when the matching validation flag is False, so turning
    ''' validation back on uses whatever length was last stored.
    ''' </summary>
    Private Property _LongNroTranf As Integer = 6 'Longitud del total de digitos que contendra el Nro de Transferencia
    Private Property _NoRequerirBancoTarjeta As Boolean = False 'No se exije ingresar el banco en los formulario de pago si se selecciona tarjeta
    Private Property _NoRequerirDatosTransTarjeta As Boolean = False 'No se exije ingresar el numero de transaccion ni el lote si se selecciona tarjeta

    ''' <summary>
    ''' Held as the text "0" rather than a number. Code that reads it compares strings.
    ''' </summary>
    Private Property _TipoDocSincFrontPROFIT As String = "0" 'Indica de todos los documentos Fiscales/Financieros/NoFiscales/NoFiscales se envían a Profit o sólo uno
    Private Property _DocATerceros As Boolean = False 'Habilita la funcionalidad de Facturar a Terceros 
    Private Property _ClienteCreditoEnCaja As Boolean = False 'Indica si se permite asignar clientes POS a credito desde el POS 
    Private Property _ReferenciaCliente As Boolean = False 'Determina si debe exigir la referencia del cliente en el momento de emitir las facturas 
    Private Property _ManejaCanalesDeVenta As Boolean = False 'Determina si para los clientes se debe manejar o no el canal de venta 
    Private Property _ManejaMetodosEnvio As Boolean = False 'Determina si para los clientes se debe manejar o no el Metodo de envio de documentos 
    Private Property _ManejaSucursalFactElect As Boolean = False 'Determina si para los clientes se debe manejar sucursal de facturacion electronica 
    Private Property _ManejaMotivosDescuentos As Boolean = False 'Determina si para los documentos se debe manejar motivos para los descuentos aplicados 
    Private Property _ManejaMotivosCambioPrecio As Boolean = False 'Determina si para los documentos se debe manejar motivos para cambio de precios
    ''' <summary>
    ''' Held as text. The existing comment lists 1, 2 and 3, but the setter stores any string
    ''' without checking.
    ''' </summary>
    Private Property _FormatoDigital As String = "1" '1 para pdf, 2 para agf2, 3 para ambos Formato Digital del Reporte


    ''' <summary>
    ''' These ReadOnly auto-properties are each created once, with New, when the instance is
    ''' created. Code outside the constructor cannot replace them with another object, so a
    ''' reference taken once keeps pointing at the same settings object for the life of this
    ''' instance.
    ''' </summary>
    Public ReadOnly Property Modulos As New ModulosSettings
    Public ReadOnly Property Interfaces As New InterfacesSettings
    Public ReadOnly Property TasaCambio As New TasaCambioSettings
    Public ReadOnly Property Sucursal As New SucursalSettings
    Public ReadOnly Property ListaPrecio As New ListaPreciosSettings
    Public ReadOnly Property Email As New EmailSettings
    Public ReadOnly Property SMS As New SMS_Settings
    Public ReadOnly Property Whatsapp As New WhatsappSettings
    Public ReadOnly Property ImpresoraFiscal As New ImpresoraFiscalSettings
    Public ReadOnly Property IGTF As New IGTF_Settings


    'Configuraciones secundarias de Tablas
    Public Property ConfigAlmacenes As New List(Of Almacen)
    ''' <summary>
    ''' Unlike the ReadOnly groups above, the lists are settable. Assigning a new list replaces the
    ''' whole collection, and code that kept the old reference goes on reading the old list. A
    ''' caller can also assign Nothing.
    ''' </summary>
    Public Property CamposAdicionales As New List(Of ConfigCamposAdicionales)

    'Configuraciones Separadas
    Public Property ConfiguracionRFID As New ConfigRFID

    ''' <summary>
    ''' The ERP settings object follows the same rule as the groups above: it is created with the
    ''' instance and cannot be reassigned from outside.
    ''' </summary>
    Public ReadOnly Property ERP As New ERPSettings

    ' Configuración del mapeo de campos
    Public Property MapeoCamposCabeceraFE As New Dictionary(Of Integer, Integer)
    ''' <summary>
    ''' Both mapping tables pair one Integer key with one Integer value. A key can appear only once:
    ''' Add throws if the key already exists, while assigning through the indexer overwrites the
    ''' earlier value.
    ''' </summary>
    Public Property MapeoCamposDetalleFE As New Dictionary(Of Integer, Integer)

    ''' <summary>
    ''' This is the first of the public wrappers. Each one returns its store on Get and writes the
    ''' incoming value on Set. None of them validates, trims or raises a change notice, so the
    ''' caller is responsible for the range and format of what it stores.
    ''' </summary>
    Public Property Version As String
        Get
            Return _Version
        End Get
        Set(value As String)
            _Version = value
        End Set
    End Property

    Public Property VHK As Boolean
        Get
            Return _VHK
        End Get
        Set(value As Boolean)
            _VHK = value
        End Set
    End Property

    ''' <summary>
    ''' TipoERP and SubTipoERP are separate strings. Changing one does not reset or check the other.
    ''' </summary>
    Public Property TipoERP As String
        Get
            Return _TipoERP
        End Get
        Set(value As String)
            _TipoERP = value
        End Set
    End Property

    Public Property SubTipoERP As String
        Get
            Return _SubTipoERP
        End Get
        Set(value As String)
            _SubTipoERP = value
        End Set
    End Property

    Public Property InfoCulturalSistema As String
        Get
            Return _InfoCulturalSistema
        End Get
        Set(value As String)
            _InfoCulturalSistema = value
        End Set
    End Property

    ''' <summary>
    ''' This is a plain string passed through unchanged. Nothing here checks that it points to a
    ''' usable image.
    ''' </summary>
    Public Property LogoReportes As String
        Get
            Return _LogoReportes
        End Get
        Set(value As String)
            _LogoReportes = value
        End Set
    End Property

    Public Property CodMonedaSap As String
        Get
            Return _CodMonedaSap
        End Get
        Set(value As String)
            _CodMonedaSap = value
        End Set
    End Property

    ''' <summary>
    ''' The URL is stored as free text. No format check is made on Set.
    ''' </summary>
    Public Property UrlConsolidado As String
        Get
            Return _UrlConsolidado
        End Get
        Set(value As String)
            _UrlConsolidado = value
        End Set
    End Property

    Public Property ImprimePrecuenta As Boolean
        Get
            Return _ImprimePrecuenta
        End Get
        Set(value As Boolean)
            _ImprimePrecuenta = value
        End Set
    End Property

    ''' <summary>
    ''' FacturarNegativo and AutFacturarNegativo are independent flags. Setting one never changes
    ''' the other, so any code that needs both must read both.
    ''' </summary>
    Public Property FacturarNegativo As Boolean
        Get
            Return _FacturarNegativo
        End Get
        Set(value As Boolean)
            _FacturarNegativo = value
        End Set
    End Property

    Public Property AutFacturarNegativo As Boolean
        Get
            Return _AutFacturarNegativo
        End Get
        Set(value As Boolean)
            _AutFacturarNegativo = value
        End Set
    End Property

    Public Property AutVentasSuperiores As Boolean
        Get
            Return _AutVentasSuperiores
        End Get
        Set(value As Boolean)
            _AutVentasSuperiores = value
        End Set
    End Property

    ''' <summary>
    ''' This is an Integer limit with no lower bound in the setter. Zero or a negative value is
    ''' stored exactly as given.
    ''' </summary>
    Public Property CantLimiteSinAut As Integer
        Get
            Return _CantLimiteSinAut
        End Get
        Set(value As Integer)
            _CantLimiteSinAut = value
        End Set
    End Property

    Public Property AutBusquedaArticulos As Boolean
        Get
            Return _AutBusquedaArticulos
        End Get
        Set(value As Boolean)
            _AutBusquedaArticulos = value
        End Set
    End Property

    Public Property AutConsultaPrecios As Boolean
        Get
            Return _AutConsultaPrecios
        End Get
        Set(value As Boolean)
            _AutConsultaPrecios = value
        End Set
    End Property

    Public Property AperturaCajaFront As Boolean
        Get
            Return _AperturaCajaFront
        End Get
        Set(value As Boolean)
            _AperturaCajaFront = value
        End Set
    End Property

    Public Property EmiteOrdenDespacho As Boolean
        Get
            Return _EmiteOrdenDespacho
        End Get
        Set(value As Boolean)
            _EmiteOrdenDespacho = value
        End Set
    End Property

    Public Property TipoOrdenDespacho As String
        Get
            Return _TipoOrdenDespacho
        End Get
        Set(value As String)
            _TipoOrdenDespacho = value
        End Set
    End Property

    Public Property ManejaDespacho As Boolean
        Get
            Return _ManejaDespacho
        End Get
        Set(value As Boolean)
            _ManejaDespacho = value
        End Set
    End Property

    Public Property ModeloSerializacion As String
        Get
            Return _ModeloSerializacion
        End Get
        Set(value As String)
            _ModeloSerializacion = value
        End Set
    End Property

    Public Property AgruparArtSerializados As Boolean
        Get
            Return _AgruparArtSerializados
        End Get
        Set(value As Boolean)
            _AgruparArtSerializados = value
        End Set
    End Property

    ''' <summary>
    ''' This is a Decimal with no clamp. For example, assigning 150 stores 150, and assigning -5
    ''' stores -5.
    ''' </summary>
    Public Property MaxPorcentajeDesc As Decimal
        Get
            Return _MaxPorcentajeDesc
        End Get
        Set(value As Decimal)
            _MaxPorcentajeDesc = value
        End Set
    End Property

    Public Property TipoEnvioAutorizacion As String
        Get
            Return _TipoEnvioAutorizacion
        End Get
        Set(value As String)
            _TipoEnvioAutorizacion = value
        End Set
    End Property

    ''' <summary>
    ''' Although the name reads like a flag, this is a String. The Boolean DocNFDefault below is
    ''' kept in a separate store and is not derived from it.
    ''' </summary>
    Public Property ManejaDocNoFiscal As String
        Get
            Return _ManejaDocNoFiscal
        End Get
        Set(value As String)
            _ManejaDocNoFiscal = value
        End Set
    End Property

    ''' <summary>
    ''' This wrapper reads and writes the private auto-property declared at the top, not a plain
    ''' field, so both paths reach the same hidden backing field.
    ''' </summary>
    Public Property DocNFDefault As Boolean
        Get
            Return _DocNFDefault
        End Get
        Set(value As Boolean)
            _DocNFDefault = value
        End Set
    End Property

    ''' <summary>
    ''' CantidadMinimaExhibicion and CantidadMinimaStock are separate Decimal values. Neither one is
    ''' checked against the other.
    ''' </summary>
    Public Property CantidadMinimaExhibicion As Decimal
        Get
            Return _CantidadMinimaExhibicion
        End Get
        Set(value As Decimal)
            _CantidadMinimaExhibicion = value
        End Set
    End Property

    ''' <summary>
    ''' This passes through to the private store declared near the top, whose default is False.
    ''' </summary>
    Public Property GuardarMenesajePasarelaPago As Boolean
        Get
            Return _GuardarMenesajePasarelaPago
        End Get
        Set(value As Boolean)
            _GuardarMenesajePasarelaPago = value
        End Set
    End Property

    Public Property DescuntoIVAFactura As Boolean
        Get
            Return _DescuntoIVAFactura
        End Get
        Set(value As Boolean)
            _DescuntoIVAFactura = value
        End Set
    End Property

    Public Property CantidadMinimaStock As Decimal
        Get
            Return _CantidadMinimaStock
        End Get
        Set(value As Decimal)
            _CantidadMinimaStock = value
        End Set
    End Property

    Public Property ReservarMercancia As Boolean
        Get
            Return _ReservarMercancia
        End Get
        Set(value As Boolean)
            _ReservarMercancia = value
        End Set
    End Property

    Public Property VerificarCierreDiario As Boolean
        Get
            Return _VerificarCierreDiario
        End Get
        Set(value As Boolean)
            _VerificarCierreDiario = value
        End Set
    End Property

    Public Property ImprimirDocAuto As Boolean
        Get
            Return _ImprimirDocAuto
        End Get
        Set(value As Boolean)
            _ImprimirDocAuto = value
        End Set
    End Property

    Public Property CierreCajaBackoffice As Boolean
        Get
            Return _CierreCajaBackoffice
        End Get
        Set(value As Boolean)
            _CierreCajaBackoffice = value
        End Set
    End Property

    Public Property BusquedaEspecificaReimpresion As Boolean
        Get
            Return _BusquedaEspecificaReimpresion
        End Get
        Set(value As Boolean)
            _BusquedaEspecificaReimpresion = value
        End Set
    End Property

    Public Property AutoImprimirCopiaDocFiscal As Boolean
        Get
            Return _AutoImprimirCopiaDocFiscal
        End Get
        Set(value As Boolean)
            _AutoImprimirCopiaDocFiscal = value
        End Set
    End Property

    Public Property ManejaVendedorCobro As Boolean
        Get
            Return _ManejaVendedorCobro
        End Get
        Set(value As Boolean)
            _ManejaVendedorCobro = value
        End Set
    End Property

    Public Property CondicionPagoCashea As Boolean
        Get
            Return _CondicionPagoCashea
        End Get
        Set(value As Boolean)
            _CondicionPagoCashea = value
        End Set
    End Property

    ''' <summary>
    ''' This returns the private store, which starts as FIFO.
    ''' </summary>
    Public Property MetodoGestionInv As String
        Get
            Return _MetodoGestionInv
        End Get
        Set(value As String)
            _MetodoGestionInv = value
        End Set
    End Property

    Public Property ReporteSerialLoteFactura As Boolean
        Get
            Return _ReporteSerialLoteFactura
        End Get
        Set(value As Boolean)
            _ReporteSerialLoteFactura = value
        End Set
    End Property

    Public Property EmailObligatorio As Boolean
        Get
            Return _EmailObligatorio
        End Get
        Set(value As Boolean)
            _EmailObligatorio = value
        End Set
    End Property

    Public Property ManejaDocFinanciero As Boolean
        Get
            Return _ManejaDocFinanciero
        End Get
        Set(value As Boolean)
            _ManejaDocFinanciero = value
        End Set
    End Property

    ''' <summary>
    ''' Serialized sales, IMEI sales and lots each have their own Boolean. Enabling one does not
    ''' enable the others.
    ''' </summary>
    Public Property VentArticSerializado As Boolean
        Get
            Return _VentArticSerializado
        End Get
        Set(value As Boolean)
            _VentArticSerializado = value
        End Set
    End Property

    Public Property VentArticIMEI As Boolean
        Get
            Return _VentArticIMEI
        End Get
        Set(value As Boolean)
            _VentArticIMEI = value
        End Set
    End Property

    Public Property ManejaLotes As Boolean
        Get
            Return _ManejaLotes
        End Get
        Set(value As Boolean)
            _ManejaLotes = value
        End Set
    End Property

    Public Property ManejaUbicaciones As Boolean
        Get
            Return _ManejaUbicaciones
        End Get
        Set(value As Boolean)
            _ManejaUbicaciones = value
        End Set
    End Property

    Public Property AgruparArtPesables As Boolean
        Get
            Return _AgruparArtPesables
        End Get
        Set(value As Boolean)
            _AgruparArtPesables = value
        End Set
    End Property

    Public Property VentaPorUndMed As Boolean
        Get
            Return _VentaPorUndMed
        End Get
        Set(value As Boolean)
            _VentaPorUndMed = value
        End Set
    End Property

    Public Property VincularListaPreciaUndMed As Boolean
        Get
            Return _VincularListaPreciaUndMed
        End Get
        Set(value As Boolean)
            _VincularListaPreciaUndMed = value
        End Set
    End Property

    ''' <summary>
    ''' This flag is kept apart from the ConfiguracionRFID object. Setting it to False leaves that
    ''' object and its contents unchanged.
    ''' </summary>
    Public Property RFID As Boolean
        Get
            Return _RFID
        End Get
        Set(value As Boolean)
            _RFID = value
        End Set
    End Property

    ''' <summary>
    ''' This passes through the count that starts at 15. For example, assigning 20 makes the next
    ''' read return 20.
    ''' </summary>
    Public Property CantidadArticulosFormaLibre As Integer
        Get
            Return _CantidadArticulosFormaLibre
        End Get
        Set(value As Integer)
            _CantidadArticulosFormaLibre = value
        End Set
    End Property

    Public Property SumaRetencionEnPago As Boolean
        Get
            Return _SumaRetencionEnPago
        End Get
        Set(value As Boolean)
            _SumaRetencionEnPago = value
        End Set
    End Property

    Public Property RefIVA As Boolean
        Get
            Return _RefIVA
        End Get
        Set(value As Boolean)
            _RefIVA = value
        End Set
    End Property

    Public Property FuncionConectorERP As Boolean
        Get
            Return _FuncionConectorERP
        End Get
        Set(value As Boolean)
            _FuncionConectorERP = value
        End Set
    End Property

    Public Property GuardarTxtCorteZ As Boolean
        Get
            Return _GuardarTxtCorteZ
        End Get
        Set(value As Boolean)
            _GuardarTxtCorteZ = value
        End Set
    End Property

    ''' <summary>
    ''' Any string is accepted and returned as stored. For example, "F" replaces the default "R",
    ''' and an unexpected code such as "X" is kept as well.
    ''' </summary>
    Public Property TipoCotizacion As String
        Get
            Return _TipoCotizacion
        End Get
        Set(value As String)
            _TipoCotizacion = value
        End Set
    End Property

    ''' <summary>
    ''' This passes through the store that starts as True, so a new instance reports True here until
    ''' it is set otherwise.
    ''' </summary>
    Public Property RedondearPreciosExactos As Boolean
        Get
            Return _RedondearPreciosExactos
        End Get
        Set(value As Boolean)
            _RedondearPreciosExactos = value
        End Set
    End Property

    Public Property OrdenAlfabeticoImpDoc As Boolean
        Get
            Return _OrdenAlfabeticoImpDoc
        End Get
        Set(value As Boolean)
            _OrdenAlfabeticoImpDoc = value
        End Set
    End Property

    ''' <summary>
    ''' This returns False until it is set, because its store has no initializer.
    ''' </summary>
    Public Property ImpresionTicketDespachoEstacionPedido As Boolean
        Get
            Return _ImpresionTicketDespachoEstacionPedido
        End Get
        Set(value As Boolean)
            _ImpresionTicketDespachoEstacionPedido = value
        End Set
    End Property

    Public Property ManejaRepartidor As Boolean
        Get
            Return _ManejaRepartidor
        End Get
        Set(value As Boolean)
            _ManejaRepartidor = value
        End Set
    End Property

    Public Property PreguntarUndMedAgregar As Boolean
        Get
            Return _PreguntarUndMedAgregar
        End Get
        Set(value As Boolean)
            _PreguntarUndMedAgregar = value
        End Set
    End Property

    Public Property ActListaPrecioEnCambioCliente As Boolean
        Get
            Return _ActListaPrecioEnCambioCliente
        End Get
        Set(value As Boolean)
            _ActListaPrecioEnCambioCliente = value
        End Set
    End Property

    Public Property ForzarCierreSplash As Boolean
        Get
            Return _ForzarCierreSplash
        End Get
        Set(value As Boolean)
            _ForzarCierreSplash = value
        End Set
    End Property

    Public Property RestarVueltosArqueo As Boolean
        Get
            Return _RestarVueltosArqueo
        End Get
        Set(value As Boolean)
            _RestarVueltosArqueo = value
        End Set
    End Property

    Public Property BuscarTicketBalanza As Boolean
        Get
            Return _BuscarTicketBalanza
        End Get
        Set(value As Boolean)
            _BuscarTicketBalanza = value
        End Set
    End Property

    ''' <summary>
    ''' If this setter is given Nothing, it replaces the empty-string default. After that, string
    ''' member calls on the value can throw.
    ''' </summary>
    Public Property CodInicioTicketBalanza As String
        Get
            Return _CodInicioTicketBalanza
        End Get
        Set(value As String)
            _CodInicioTicketBalanza = value
        End Set
    End Property

    ''' <summary>
    ''' The validation switch and the digit count work as a pair, but they are stored independently.
    ''' Callers that enforce the length must check this flag before using LongNroTranf.
    ''' </summary>
    Public Property ValidarLongNroTranf As Boolean
        Get
            Return _ValidarLongNroTranf
        End Get
        Set(value As Boolean)
            _ValidarLongNroTranf = value
        End Set
    End Property

    ''' <summary>
    ''' This passes through the length that starts at 6. For example, assigning 8 makes the next
    ''' read return 8, whether or not validation is turned on.
    ''' </summary>
    Public Property LongNroTranf As Integer
        Get
            Return _LongNroTranf
        End Get
        Set(value As Integer)
            _LongNroTranf = value
        End Set
    End Property

    ''' <summary>
    ''' The bank requirement and the transaction-data requirement for card payments are separate
    ''' switches and can be set in any combination.
    ''' </summary>
    Public Property NoRequerirBancoTarjeta As Boolean
        Get
            Return _NoRequerirBancoTarjeta
        End Get
        Set(value As Boolean)
            _NoRequerirBancoTarjeta = value
        End Set
    End Property

    Public Property NoRequerirDatosTransTarjeta As Boolean
        Get
            Return _NoRequerirDatosTransTarjeta
        End Get
        Set(value As Boolean)
            _NoRequerirDatosTransTarjeta = value
        End Set
    End Property

    ''' <summary>
    ''' This is text that starts as "0". The setter stores any other code without checking it.
    ''' </summary>
    Public Property TipoDocSincFrontPROFIT As String
        Get
            Return _TipoDocSincFrontPROFIT
        End Get
        Set(value As String)
            _TipoDocSincFrontPROFIT = value
        End Set
    End Property

    Public Property DocATerceros As Boolean
        Get
            Return _DocATerceros
        End Get
        Set(value As Boolean)
            _DocATerceros = value
        End Set
    End Property

    Public Property ClienteCreditoEnCaja As Boolean
        Get
            Return _ClienteCreditoEnCaja
        End Get
        Set(value As Boolean)
            _ClienteCreditoEnCaja = value
        End Set
    End Property

    Public Property ReferenciaCliente As Boolean
        Get
            Return _ReferenciaCliente
        End Get
        Set(value As Boolean)
            _ReferenciaCliente = value
        End Set
    End Property

    ''' <summary>
    ''' Sales channels, shipping methods, electronic-invoice branches and the two kinds of reasons
    ''' each have their own flag. Every one of them starts as False.
    ''' </summary>
    Public Property ManejaCanalesDeVenta As Boolean
        Get
            Return _ManejaCanalesDeVenta
        End Get
        Set(value As Boolean)
            _ManejaCanalesDeVenta = value
        End Set
    End Property

    Public Property ManejaMetodosEnvio As Boolean
        Get
            Return _ManejaMetodosEnvio
        End Get
        Set(value As Boolean)
            _ManejaMetodosEnvio = value
        End Set
    End Property

    Public Property ManejaSucursalFactElect As Boolean
        Get
            Return _ManejaSucursalFactElect
        End Get
        Set(value As Boolean)
            _ManejaSucursalFactElect = value
        End Set
    End Property

    Public Property ManejaMotivosDescuentos As Boolean
        Get
            Return _ManejaMotivosDescuentos
        End Get
        Set(value As Boolean)
            _ManejaMotivosDescuentos = value
        End Set
    End Property

    Public Property ManejaMotivosCambioPrecio As Boolean
        Get
            Return _ManejaMotivosCambioPrecio
        End Get
        Set(value As Boolean)
            _ManejaMotivosCambioPrecio = value
        End Set
    End Property

    ''' <summary>
    ''' This is the last wrapper. It returns the text store that starts as "1".
    ''' </summary>
    Public Property FormatoDigital As String
        Get
            Return _FormatoDigital
        End Get
        Set(value As String)
            _FormatoDigital = value
        End Set
    End Property

End Class
