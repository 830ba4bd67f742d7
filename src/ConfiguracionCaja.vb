''' <summary>
''' Holds the settings of one point-of-sale till and loads them from the first row of the first
''' table that GetCajaSelect returns for a till code. A new instance keeps every property at its
''' declared initializer; CargarConfig then overwrites most of them, substituting a fallback
''' whenever a nullable column holds DBNull. Properties with a private setter change only through
''' CargarConfig, while the public ones keep their defaults until other code assigns them. Loading
''' also writes into the shared ConfigPOS settings and, when a payment gateway is enabled, sets up
''' the gateway selected by TipoPasarelaPago, so it must run before code that depends on those.
''' </summary>
Public Class ConfiguracionCaja
    ''' <summary>
    ''' Groups the RFID reader connection values; they start empty or zero, and CargarConfig fills
    ''' them from columns or from its own fallbacks.
    ''' </summary>
    Public Class RFID_Settings
        ''' <summary>
        ''' The backing values are themselves private auto-properties, and the public properties
        ''' below read and write them without any validation.
        ''' </summary>
        Private Property _TipoConexionRFID As String = ""
        Private Property _PuertoRFID As String = ""
        Private Property _BaudRateRFID As Integer
        Private Property _DireccionIP_RFID As String = ""

        Public Property TipoConexionRFID As String
            Get
                Return _TipoConexionRFID
            End Get
            Set(value As String)
                _TipoConexionRFID = value
            End Set
        End Property
        Public Property PuertoRFID As String
            Get
                Return _PuertoRFID
            End Get
            Set(value As String)
                _PuertoRFID = value
            End Set
        End Property
        Public Property BaudRateRFID As Integer
            Get
                Return _BaudRateRFID
            End Get
            Set(value As Integer)
                _BaudRateRFID = value
            End Set
        End Property
        Public Property DireccionIP_RFID As String
            Get
                Return _DireccionIP_RFID
            End Get
            Set(value As String)
                _DireccionIP_RFID = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Backing value for TipoDocNoFiscal; "R" is also CargarConfig's fallback for a DBNull
    ''' TipoNotaEntrega, so changing the default means changing both places.
    ''' </summary>
    Private Property _TipoDocNoFiscal As String = "R"
    ''' <summary>
    ''' Read-only only in that the RFID_Settings instance cannot be replaced; its members can still
    ''' be assigned, as CargarConfig does.
    ''' </summary>
    Public ReadOnly Property RFID As New RFID_Settings
    Private _CodCaja As String = ""
    ''' <summary>
    ''' Taken from the CodigoCaja argument of CargarConfig, not from the database row.
    ''' </summary>
    Public Property CodCaja As String
        Get
            Return _CodCaja
        End Get
        Private Set(value As String)
            _CodCaja = value
        End Set
    End Property
    Private _NomCaja As String = ""
    Public Property NomCaja As String
        Get
            Return _NomCaja
        End Get
        Private Set(value As String)
            _NomCaja = value
        End Set
    End Property
    Private _TipoProceso As String = "Caja"
    Public Property TipoProceso As String
        Get
            Return _TipoProceso
        End Get
        Private Set(value As String)
            _TipoProceso = value
        End Set
    End Property
    Public Property SerieSAP As String = ""
    Public Property CodSeriePOS As String = ""
    Public Property SolicitarVendedor As Boolean = False
    Public Property FacturaCredito As String = "NO"
    Public Property ValidarFechaN As String = "NO"
    Public Property TicketFiscal As String = ""
    Public Property ModeloImpresora As String = ""
    Public Property SudModeloImpresora As String = ""
    Public Property SerialImpresora As String = ""
    Public Property PuertoImpresora As String = ""
    Public Property PuertoImpresoraPrincipal As String = ""
    ''' <summary>
    ''' The empty constructor never assigns it and it has no setter, so its value is always COM8.
    ''' </summary>
    Public ReadOnly Property PuertoImpresoraSecundaria As String = "COM8"
    Public Property IpImpresora As String = ""
    Public Property ImpresoraPorRed As Boolean = False
    ''' <summary>
    ''' This counter and the other invoice, credit note and debit note numbers below are not touched
    ''' by CargarConfig and stay empty until other code sets them.
    ''' </summary>
    Public Property NumActualFactura As String = ""
    Public Property NumNCActual As String = ""
    Public Property NumNotaDebitoActual As String = ""
    Public Property NumActualFacturaImpresora As String = ""
    Public Property NumNCActualImpresora As String = ""
    Public Property NumNotaDebitoActualImpresora As String = ""
    Public Property NumActualFacturaNF As String = ""
    Public Property NumActualNotaCreditoNF As String = ""
    Private _IGTFCaja As Boolean = False
    Public Property IGTFCaja As Boolean
        Get
            Return _IGTFCaja
        End Get
        Private Set(value As Boolean)
            _IGTFCaja = value
        End Set
    End Property
    Public Property ImpresoraReportesCRT As String = ""
    Public Property RutaTickera As String = ""
    Private _BalanzaConetada As Boolean = False
    Public Property BalanzaConetada As Boolean
        Get
            Return _BalanzaConetada
        End Get
        Private Set(value As Boolean)
            _BalanzaConetada = value
        End Set
    End Property
    ''' <summary>
    ''' "1" matches the fallback CargarConfig uses for a DBNull CodModeloBalanza.
    ''' </summary>
    Private _CodModeloBalanza As String = "1"
    Public Property CodModeloBalanza As String
        Get
            Return _CodModeloBalanza
        End Get
        Private Set(value As String)
            _CodModeloBalanza = value
        End Set
    End Property
    ''' <summary>
    ''' "COM13" matches the fallback CargarConfig uses for a DBNull PuertoBalanza.
    ''' </summary>
    Private _PuertoBal As String = "COM13"
    Public Property PuertoBal As String
        Get
            Return _PuertoBal
        End Get
        Private Set(value As String)
            _PuertoBal = value
        End Set
    End Property
    Private _RFID_Conectado As Boolean = False
    Public Property RFID_Conectado As Boolean
        Get
            Return _RFID_Conectado
        End Get
        Private Set(value As Boolean)
            _RFID_Conectado = value
        End Set
    End Property
    Private _PasarelaPago As Boolean = False
    Public Property PasarelaPago As Boolean
        Get
            Return _PasarelaPago
        End Get
        Private Set(value As Boolean)
            _PasarelaPago = value
        End Set
    End Property
    Private _TipoPasarelaPago As String = ""
    Public Property TipoPasarelaPago As String
        Get
            Return _TipoPasarelaPago
        End Get
        Private Set(value As String)
            _TipoPasarelaPago = value
        End Set
    End Property
    Private _TipoImpresoraVoucher As String = ""
    Public Property TipoImpresoraVoucher As String
        Get
            Return _TipoImpresoraVoucher
        End Get
        Private Set(value As String)
            _TipoImpresoraVoucher = value
        End Set
    End Property
    Public Property RecibeEcommerce As Boolean
    Public Property SuprimirTecladoVirtual As Boolean = False
    Public Property TipoDocNoFiscal As String
        Get
            Return _TipoDocNoFiscal
        End Get
        Set(value As String)
            _TipoDocNoFiscal = value
        End Set
    End Property
    Public Property NumSerieFactElect As String = ""


    ''' <summary>
    ''' Leaves every member at its initializer; CargarConfig must be called before the instance
    ''' reflects a real till.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Reads only Rows(0) of Tables(0); if the lookup returns no table or no row, the indexing for
    ''' NomCaja throws, leaving CodCaja already changed and every other property untouched.
    ''' </summary>
    Public Sub CargarConfig(CodigoCaja As String)
        Dim DS As New DataSet
        DS = Ws.GetCajaSelect(CodigoCaja)

        Me.CodCaja = CodigoCaja
        ' NomCaja, CodSeriePOS, SerieSAP, IGTF, ImpresoraReportes and RutaTickera have no DBNull
        ' check, so a null in any of them makes the conversion throw InvalidCastException and
        ' stops loading partway.
        Me.NomCaja = DS.Tables(0).Rows(0)("NomCaja")
        Me.CodSeriePOS = DS.Tables(0).Rows(0)("CodSeriePOS")
        Me.TipoProceso = If(IsDBNull(DS.Tables(0).Rows(0)("TipoProceso")), "Caja", DS.Tables(0).Rows(0)("TipoProceso"))
        Me.SerieSAP = DS.Tables(0).Rows(0)("SerieSAP")
        ' A null becomes "NO"; the value is upper-cased and compared with "SI", so "si" or "Si"
        ' gives True while "S", "YES" or anything else gives False.
        Me.SolicitarVendedor = If(IsDBNull(DS.Tables(0).Rows(0)("SolicitarVendedor")), "NO", DS.Tables(0).Rows(0)("SolicitarVendedor")).ToString.ToUpper = "SI"
        Me.IGTFCaja = DS.Tables(0).Rows(0)("IGTF")
        Me.ImpresoraReportesCRT = DS.Tables(0).Rows(0)("ImpresoraReportes")
        Me.RutaTickera = DS.Tables(0).Rows(0)("RutaTickera")
        Me.BalanzaConetada = If(IsDBNull(DS.Tables(0).Rows(0)("BalanzaConectada")), False, DS.Tables(0).Rows(0)("BalanzaConectada"))
        Me.CodModeloBalanza = If(IsDBNull(DS.Tables(0).Rows(0)("CodModeloBalanza")), "1", DS.Tables(0).Rows(0)("CodModeloBalanza"))
        Me.PuertoBal = If(IsDBNull(DS.Tables(0).Rows(0)("PuertoBalanza")), "COM13", DS.Tables(0).Rows(0)("PuertoBalanza"))
        Me.RFID_Conectado = If(IsDBNull(DS.Tables(0).Rows(0)("RFID")), False, DS.Tables(0).Rows(0)("RFID"))
        Me.PasarelaPago = If(IsDBNull(DS.Tables(0).Rows(0)("PasarelaPago")), False, DS.Tables(0).Rows(0)("PasarelaPago"))
        Me.TipoPasarelaPago = If(IsDBNull(DS.Tables(0).Rows(0)("TipoPasarelaPago")), "", DS.Tables(0).Rows(0)("TipoPasarelaPago"))
        Me.TipoImpresoraVoucher = If(IsDBNull(DS.Tables(0).Rows(0)("ImpresoraVoucher")), "", DS.Tables(0).Rows(0)("ImpresoraVoucher"))
        Me.TipoDocNoFiscal = If(IsDBNull(DS.Tables(0).Rows(0)("TipoNotaEntrega")), "R", DS.Tables(0).Rows(0)("TipoNotaEntrega"))
        ' Writes to the shared ConfigPOS settings rather than to this instance, so loading a till
        ' also changes that flag for all its readers.
        ConfigPOS.Interfaces.VisorClienteActivo = If(IsDBNull(DS.Tables(0).Rows(0)("VisorSecundario")), False, DS.Tables(0).Rows(0)("VisorSecundario"))
        Me.SuprimirTecladoVirtual = If(IsDBNull(DS.Tables(0).Rows(0)("SuprimirTecladoVirtual")), False, DS.Tables(0).Rows(0)("SuprimirTecladoVirtual"))
        Me.NumSerieFactElect = If(IsDBNull(DS.Tables(0).Rows(0)("NumSerieFactElect")), "", DS.Tables(0).Rows(0)("NumSerieFactElect"))
        Me.RecibeEcommerce = If(IsDBNull(DS.Tables(0).Rows(0)("RecibeEcommerce")), False, DS.Tables(0).Rows(0)("RecibeEcommerce"))
        ' RFID fallbacks are connection type "0", port COM14, 115200 baud and an empty IP address.
        Me.RFID.TipoConexionRFID = If(IsDBNull(DS.Tables(0).Rows(0)("TipoConexionRFID")), "0", DS.Tables(0).Rows(0)("TipoConexionRFID"))
        Me.RFID.PuertoRFID = If(IsDBNull(DS.Tables(0).Rows(0)("PuertoRFID")), "COM14", DS.Tables(0).Rows(0)("PuertoRFID"))
        Me.RFID.BaudRateRFID = If(IsDBNull(DS.Tables(0).Rows(0)("BaudRateRFID")), 115200, DS.Tables(0).Rows(0)("BaudRateRFID"))
        Me.RFID.DireccionIP_RFID = If(IsDBNull(DS.Tables(0).Rows(0)("DireccionIP_RFID")), "", DS.Tables(0).Rows(0)("DireccionIP_RFID"))
        ' DocNFDefault is treated as optional: when the result lacks that column,
        ' ConfigPOS.DocNFDefault is forced to False rather than keeping whatever value it held
        ' before.
        If DS.Tables(0).Columns.Contains("DocNFDefault") Then
            ConfigPOS.DocNFDefault = If(IsDBNull(DS.Tables(0).Rows(0)("DocNFDefault")), False, DS.Tables(0).Rows(0)("DocNFDefault"))
        Else
            ConfigPOS.DocNFDefault = False
        End If
        ' Depends on PasarelaPago and TipoPasarelaPago being assigned above, so it must stay after
        ' them; the type is matched after upper-casing, and any type other than M, S or I,
        ' including the empty fallback, configures nothing.
        If PasarelaPago Then
            Select Case TipoPasarelaPago.ToUpper
                Case "M"
                    ' Merchant is converted with CBool and has no DBNull check, unlike
                    ' CasheaMegasoft, so a null here throws InvalidCastException whenever the
                    ' gateway type is M.
                    ms.MerchantConectado = CBool(DS.Tables(0).Rows(0)("Merchant"))
                    ms.CasheaMegasoft = If(IsDBNull(DS.Tables(0).Rows(0)("CasheaMegasoft")), False, DS.Tables(0).Rows(0)("CasheaMegasoft"))

                Case "S"
                    stf.CargarConfiguracion()
                Case "I"
                    InstPgo.CargarConfiguracion()
            End Select
        End If
    End Sub
End Class
