' Holds groups of POS configuration as classes nested in ConfiguracionPOS: fiscal printer
' parameters, IGTF charge settings, extra field definitions, RFID reader connection data and ERP
' connection data. Most groups are plain property bags whose defaults come from initializers, so a
' new instance can be used before anything is loaded. Only the fiscal printer group loads itself.
' SetDatosImpresoraFiscal reads one row from the Globales.Ws service into its properties, or
' writes a fixed set of defaults if anything in that step throws. Nothing else here fills the
' printer values, so callers should run it before reading them.
Imports System.Globalization.CultureInfo
Imports KLK_ComponentesVisuales
Imports EVSAZA.ConfiguracionPOS.SoftResSettings.CampoPago

Partial Public Class ConfiguracionPOS

    Partial Public Class ImpresoraFiscalSettings

#Region "Variables"
        ''' <summary>
        ''' These fields are reached through a second, private property layer (_ImpDescArt and the
        ''' others), not directly by the public properties. Each value passes through both layers
        ''' unchanged.
        ''' </summary>
        Private __ImpDescArt As Boolean
        Private __ImpSerialArt As Boolean
        Private __ContenidoCodigoBarra As String
        Private __AbrirGavetaImpresionReptX As Boolean
#End Region

#Region "Propiedades"
        ''' <summary>
        ''' First of the four tax slots E, G, R and A. Each slot pairs a code string with a Decimal
        ''' percentage, and SetDatosImpresoraFiscal fills both from columns with the same names.
        ''' </summary>
        Public Property CodImp_E As String
            Get
                Return _CodImp_E
            End Get
            Set(value As String)
                _CodImp_E = value
            End Set
        End Property
        ''' <summary>
        ''' No range check is made on any of the four percentages, so the loaded value is stored
        ''' exactly as the service returns it.
        ''' </summary>
        Public Property PorcImp_E As Decimal
            Get
                Return _PorcImp_E
            End Get
            Set(value As Decimal)
                _PorcImp_E = value
            End Set
        End Property
        Public Property CodImp_G As String
            Get
                Return _CodImp_G
            End Get
            Set(value As String)
                _CodImp_G = value
            End Set
        End Property
        Public Property PorcImp_G As Decimal
            Get
                Return _PorcImp_G
            End Get
            Set(value As Decimal)
                _PorcImp_G = value
            End Set
        End Property
        Public Property CodImp_R As String
            Get
                Return _CodImp_R
            End Get
            Set(value As String)
                _CodImp_R = value
            End Set
        End Property
        Public Property PorcImp_R As Decimal
            Get
                Return _PorcImp_R
            End Get
            Set(value As Decimal)
                _PorcImp_R = value
            End Set
        End Property
        Public Property CodImp_A As String
            Get
                Return _CodImp_A
            End Get
            Set(value As String)
                _CodImp_A = value
            End Set
        End Property
        Public Property PorcImp_A As Decimal
            Get
                Return _PorcImp_A
            End Get
            Set(value As Decimal)
                _PorcImp_A = value
            End Set
        End Property
        ''' <summary>
        ''' Eight header and eight footer comment lines. They are loaded from columns with the same
        ''' names and, on the fallback path, reset to empty strings rather than Nothing.
        ''' </summary>
        Public Property ComentarioCabecera1 As String
            Get
                Return _ComentarioCabecera1
            End Get
            Set(value As String)
                _ComentarioCabecera1 = value
            End Set
        End Property
        Public Property ComentarioCabecera2 As String
            Get
                Return _ComentarioCabecera2
            End Get
            Set(value As String)
                _ComentarioCabecera2 = value
            End Set
        End Property
        Public Property ComentarioCabecera3 As String
            Get
                Return _ComentarioCabecera3
            End Get
            Set(value As String)
                _ComentarioCabecera3 = value
            End Set
        End Property
        Public Property ComentarioCabecera4 As String
            Get
                Return _ComentarioCabecera4
            End Get
            Set(value As String)
                _ComentarioCabecera4 = value
            End Set
        End Property
        Public Property ComentarioCabecera5 As String
            Get
                Return _ComentarioCabecera5
            End Get
            Set(value As String)
                _ComentarioCabecera5 = value
            End Set
        End Property
        Public Property ComentarioCabecera6 As String
            Get
                Return _ComentarioCabecera6
            End Get
            Set(value As String)
                _ComentarioCabecera6 = value
            End Set
        End Property
        Public Property ComentarioCabecera7 As String
            Get
                Return _ComentarioCabecera7
            End Get
            Set(value As String)
                _ComentarioCabecera7 = value
            End Set
        End Property
        Public Property ComentarioCabecera8 As String
            Get
                Return _ComentarioCabecera8
            End Get
            Set(value As String)
                _ComentarioCabecera8 = value
            End Set
        End Property
        ''' <summary>
        ''' The footer lines follow the same rules as the header lines above, including the
        ''' empty-string reset on failure.
        ''' </summary>
        Public Property ComentarioPie1 As String
            Get
                Return _ComentarioPie1
            End Get
            Set(value As String)
                _ComentarioPie1 = value
            End Set
        End Property
        Public Property ComentarioPie2 As String
            Get
                Return _ComentarioPie2
            End Get
            Set(value As String)
                _ComentarioPie2 = value
            End Set
        End Property
        Public Property ComentarioPie3 As String
            Get
                Return _ComentarioPie3
            End Get
            Set(value As String)
                _ComentarioPie3 = value
            End Set
        End Property
        Public Property ComentarioPie4 As String
            Get
                Return _ComentarioPie4
            End Get
            Set(value As String)
                _ComentarioPie4 = value
            End Set
        End Property
        Public Property ComentarioPie5 As String
            Get
                Return _ComentarioPie5
            End Get
            Set(value As String)
                _ComentarioPie5 = value
            End Set
        End Property
        Public Property ComentarioPie6 As String
            Get
                Return _ComentarioPie6
            End Get
            Set(value As String)
                _ComentarioPie6 = value
            End Set
        End Property
        Public Property ComentarioPie7 As String
            Get
                Return _ComentarioPie7
            End Get
            Set(value As String)
                _ComentarioPie7 = value
            End Set
        End Property
        Public Property ComentarioPie8 As String
            Get
                Return _ComentarioPie8
            End Get
            Set(value As String)
                _ComentarioPie8 = value
            End Set
        End Property
        ''' <summary>
        ''' Barcode options. FormatoCodBarra and ContenidoCodigoBarra are kept as opaque strings
        ''' here; they take the fixed values "BC" and "{6}" only on the fallback path.
        ''' </summary>
        Public Property PrintCodBarra As Boolean
            Get
                Return _PrintCodBarra
            End Get
            Set(value As Boolean)
                _PrintCodBarra = value
            End Set
        End Property
        Public Property FormatoCodBarra As String
            Get
                Return _FormatoCodBarra
            End Get
            Set(value As String)
                _FormatoCodBarra = value
            End Set
        End Property
        ''' <summary>
        ''' ImpCodArt, ImpCodBarArt, ImpDescArt and ImpSerialArt are per-item print switches. The
        ''' fallback turns the first three on and ImpSerialArt off.
        ''' </summary>
        Public Property ImpCodArt As Boolean
            Get
                Return _ImpCodArt
            End Get
            Set(value As Boolean)
                _ImpCodArt = value
            End Set
        End Property
        Public Property ImpCodBarArt As Boolean
            Get
                Return _ImpCodBarArt
            End Get
            Set(value As Boolean)
                _ImpCodBarArt = value
            End Set
        End Property
        ''' <summary>
        ''' Private pass-through property that the public ImpDescArt reads and writes through, so
        ''' the storage can change by editing only this getter and setter.
        ''' </summary>
        Private Property _ImpDescArt As Boolean
            Get
                Return __ImpDescArt
            End Get
            Set(value As Boolean)
                __ImpDescArt = value
            End Set
        End Property
        Public Property ImpDescArt As Boolean
            Get
                Return _ImpDescArt
            End Get
            Set(value As Boolean)
                _ImpDescArt = value
            End Set
        End Property
        Private Property _ImpSerialArt As Boolean
            Get
                Return __ImpSerialArt
            End Get
            Set(value As Boolean)
                __ImpSerialArt = value
            End Set
        End Property
        Public Property ImpSerialArt As Boolean
            Get
                Return _ImpSerialArt
            End Get
            Set(value As Boolean)
                _ImpSerialArt = value
            End Set
        End Property

        ''' <summary>
        ''' Same two-layer pattern as the flags above; the string is stored without any check of its
        ''' content, so Nothing or an empty string passes through.
        ''' </summary>
        Private Property _ContenidoCodigoBarra As String
            Get
                Return __ContenidoCodigoBarra
            End Get
            Set(value As String)
                __ContenidoCodigoBarra = value
            End Set
        End Property
        Public Property ContenidoCodigoBarra As String
            Get
                Return _ContenidoCodigoBarra
            End Get
            Set(value As String)
                _ContenidoCodigoBarra = value
            End Set
        End Property

        Private Property _AbrirGavetaImpresionReptX As Boolean
            Get
                Return __AbrirGavetaImpresionReptX
            End Get
            Set(value As Boolean)
                __AbrirGavetaImpresionReptX = value
            End Set
        End Property
        ''' <summary>
        ''' Before any load this is the Boolean default False, and the fallback also sets it to
        ''' False.
        ''' </summary>
        Public Property AbrirGavetaImpresionReptX As Boolean
            Get
                Return _AbrirGavetaImpresionReptX
            End Get
            Set(value As Boolean)
                _AbrirGavetaImpresionReptX = value
            End Set
        End Property

        ''' <summary>
        ''' Fills every printer property from the first row returned by
        ''' Get_ParametrizacionImpresoraFiscal, and any further rows are ignored. With zero rows
        ''' nothing is assigned: the properties keep what they held before, which on a fresh
        ''' instance is Nothing, zero or False. The fallback defaults are not applied in that case.
        ''' </summary>
        Public Sub SetDatosImpresoraFiscal()


            ' Any exception in this block goes to the Catch. That includes a failed service call,
            ' a missing column, or a cell whose Object value can't convert to the property's type,
            ' such as a DBNull in a String or Decimal column.
            Try
                Dim dtbImpFiscal As New DataTable
                dtbImpFiscal = Globales.Ws.Get_ParametrizacionImpresoraFiscal()
                If dtbImpFiscal.Rows.Count > 0 Then
                    ' Each cell is an Object converted to the property's type at run time. The
                    ' assignments run in order, so a failure partway through leaves the earlier
                    ' properties already written. The Catch then overwrites all 32 of them, so the
                    ' object never ends up half loaded.
                    CodImp_E = dtbImpFiscal.Rows(0)("CodImp_E")
                    PorcImp_E = dtbImpFiscal.Rows(0)("PorcImp_E")
                    CodImp_G = dtbImpFiscal.Rows(0)("CodImp_G")
                    PorcImp_G = dtbImpFiscal.Rows(0)("PorcImp_G")
                    CodImp_R = dtbImpFiscal.Rows(0)("CodImp_R")
                    PorcImp_R = dtbImpFiscal.Rows(0)("PorcImp_R")
                    CodImp_A = dtbImpFiscal.Rows(0)("CodImp_A")
                    PorcImp_A = dtbImpFiscal.Rows(0)("PorcImp_A")
                    ComentarioCabecera1 = dtbImpFiscal.Rows(0)("ComentarioCabecera1")
                    ComentarioCabecera2 = dtbImpFiscal.Rows(0)("ComentarioCabecera2")
                    ComentarioCabecera3 = dtbImpFiscal.Rows(0)("ComentarioCabecera3")
                    ComentarioCabecera4 = dtbImpFiscal.Rows(0)("ComentarioCabecera4")
                    ComentarioCabecera5 = dtbImpFiscal.Rows(0)("ComentarioCabecera5")
                    ComentarioCabecera6 = dtbImpFiscal.Rows(0)("ComentarioCabecera6")
                    ComentarioCabecera7 = dtbImpFiscal.Rows(0)("ComentarioCabecera7")
                    ComentarioCabecera8 = dtbImpFiscal.Rows(0)("ComentarioCabecera8")
                    ComentarioPie1 = dtbImpFiscal.Rows(0)("ComentarioPie1")
                    ComentarioPie2 = dtbImpFiscal.Rows(0)("ComentarioPie2")
                    ComentarioPie3 = dtbImpFiscal.Rows(0)("ComentarioPie3")
                    ComentarioPie4 = dtbImpFiscal.Rows(0)("ComentarioPie4")
                    ComentarioPie5 = dtbImpFiscal.Rows(0)("ComentarioPie5")
                    ComentarioPie6 = dtbImpFiscal.Rows(0)("ComentarioPie6")
                    ComentarioPie7 = dtbImpFiscal.Rows(0)("ComentarioPie7")
                    ComentarioPie8 = dtbImpFiscal.Rows(0)("ComentarioPie8")
                    PrintCodBarra = dtbImpFiscal.Rows(0)("PrintCodBarra")
                    FormatoCodBarra = dtbImpFiscal.Rows(0)("FormatoCodBarra")
                    ImpCodArt = dtbImpFiscal.Rows(0)("ImpCodArt")
                    ImpCodBarArt = dtbImpFiscal.Rows(0)("ImpCodBarArt")
                    ImpDescArt = dtbImpFiscal.Rows(0)("ImpDescArt")
                    ImpSerialArt = dtbImpFiscal.Rows(0)("ImpSerialArt")
                    ContenidoCodigoBarra = dtbImpFiscal.Rows(0)("ContenidoCodigoBarra")
                    AbrirGavetaImpresionReptX = dtbImpFiscal.Rows(0)("AbrirGavetaImpresionReptX")
                End If

            Catch ex As Exception
                ' On failure each tax slot keeps its letter as its code, with percentages 0, 16, 8
                ' and 31 for E, G, R and A. The exception is discarded, so a caller can't tell a
                ' failed load from a loaded row that holds these same values.
                CodImp_E = "E"
                PorcImp_E = 0
                CodImp_G = "G"
                PorcImp_G = 16
                CodImp_R = "R"
                PorcImp_R = 8
                CodImp_A = "A"
                PorcImp_A = 31
                ComentarioCabecera1 = ""
                ComentarioCabecera2 = ""
                ComentarioCabecera3 = ""
                ComentarioCabecera4 = ""
                ComentarioCabecera5 = ""
                ComentarioCabecera6 = ""
                ComentarioCabecera7 = ""
                ComentarioCabecera8 = ""
                ComentarioPie1 = ""
                ComentarioPie2 = ""
                ComentarioPie3 = ""
                ComentarioPie4 = ""
                ComentarioPie5 = ""
                ComentarioPie6 = ""
                ComentarioPie7 = ""
                ComentarioPie8 = ""
                PrintCodBarra = False
                ' Together with the ContenidoCodigoBarra value further down, this restores the
                ' barcode strings used when no row could be read. PrintCodBarra is False on this
                ' path, so no barcode is requested by default.
                FormatoCodBarra = "BC"
                ImpCodArt = True
                ImpCodBarArt = True
                ImpDescArt = True
                ImpSerialArt = False
                ContenidoCodigoBarra = "{6}"
                AbrirGavetaImpresionReptX = False
            End Try

        End Sub
#End Region

    End Class


    Public Class IGTF_Settings
#Region "Variables"
        ''' <summary>
        ''' Private auto-properties act as the backing stores and carry the starting values. A fresh
        ''' instance has CobrarIGTF "S", PorcIGTF 0 and both flags False.
        ''' </summary>
        Private Property _CobrarIGTF As String = "S"
        Private Property _PorcIGTF As Decimal = 0
        Private Property _CobrarIGTFEnTransfOM As Boolean = False
        Private Property _DesglosaIGTFPagoNC As Boolean = False
#End Region

#Region "Propiedades"
        ''' <summary>
        ''' CobrarIGTF is a String rather than a Boolean, so callers compare text. Any string,
        ''' including Nothing, is accepted.
        ''' </summary>
        Public Property CobrarIGTF As String
            Get
                Return _CobrarIGTF
            End Get
            Set(value As String)
                _CobrarIGTF = value
            End Set
        End Property
        ''' <summary>
        ''' PorcIGTF is stored as given, with no range check, so negative values or values above 100
        ''' pass through unchanged.
        ''' </summary>
        Public Property PorcIGTF As Decimal
            Get
                Return _PorcIGTF
            End Get
            Set(value As Decimal)
                _PorcIGTF = value
            End Set
        End Property

        Public Property CobrarIGTFEnTransfOM As Boolean
            Get
                Return _CobrarIGTFEnTransfOM
            End Get
            Set(value As Boolean)
                _CobrarIGTFEnTransfOM = value
            End Set
        End Property

        Public Property DesglosaIGTFPagoNC As Boolean
            Get
                Return _DesglosaIGTFPagoNC
            End Get
            Set(value As Boolean)
                _DesglosaIGTFPagoNC = value
            End Set
        End Property
#End Region

    End Class
    Public Class ConfigCamposAdicionales

#Region "Variables"
        ''' <summary>
        ''' CodigoCampo has no initializer, so it is Nothing after the parameterless constructor.
        ''' The other three start as False, False and "".
        ''' </summary>
        Public Property CodigoCampo As String
        Public Property Activo As Boolean = False
        Public Property VisibleFront As Boolean = False
        Public Property NombrePersonalizado As String = ""

        ''' <summary>
        ''' This constructor is needed because declaring the four-argument constructor removes the
        ''' implicit parameterless one. Without it, New ConfigCamposAdicionales() would not compile.
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Assigns the four arguments to CodigoCampo, Activo, VisibleFront and NombrePersonalizado,
        ''' replacing every initializer value. A Nothing nombre is stored as Nothing, not as "".
        ''' </summary>
        Public Sub New(codigo As String, activo As Boolean, visible As Boolean, nombre As String)
            Me.CodigoCampo = codigo
            Me.Activo = activo
            Me.VisibleFront = visible
            Me.NombrePersonalizado = nombre
        End Sub

#End Region

    End Class

    Public Class ConfigRFID

#Region "Variables"
        ''' <summary>
        ''' Connection values start empty and BaudRate starts at 115200. Puerto is kept as a String,
        ''' so no numeric check happens here.
        ''' </summary>
        Public Property TipoConexion As String = ""
        Public Property BaudRate As Integer = 115200
        Public Property DireccionIP As String = ""
        Public Property Puerto As String = ""
        Public Property InactivarEtiqAlFact As Boolean = False
        ''' <summary>
        ''' The initializer gives each instance its own empty list, so callers can Add without a
        ''' null check and two instances do not share a list unless the property is reassigned.
        ''' </summary>
        Public Property ListaPasswords As New List(Of String)
#End Region

    End Class

    Public Class ERPSettings

#Region "Variables"
        ''' <summary>
        ''' A fresh instance has TipoConexion "Local", an empty UrlERP and IntervaloFechaSinc 0. The
        ''' public properties below read and write these values unchanged.
        ''' </summary>
        Private Property _TipoConexion As String = "Local"
        Private Property _UrlERP As String = ""
        Private Property _IntervaloFechaSinc As Integer = 0
#End Region

#Region "Propiedades"
        Public Property TipoConexion As String
            Get
                Return _TipoConexion
            End Get
            Set(value As String)
                _TipoConexion = value
            End Set
        End Property
        ''' <summary>
        ''' UrlERP is kept as plain text, with no format check, whatever TipoConexion says.
        ''' </summary>
        Public Property UrlERP As String
            Get
                Return _UrlERP
            End Get
            Set(value As String)
                _UrlERP = value
            End Set
        End Property
        ''' <summary>
        ''' IntervaloFechaSinc is a plain Integer with no range check; zero is only its starting
        ''' value.
        ''' </summary>
        Public Property IntervaloFechaSinc As Integer
            Get
                Return _IntervaloFechaSinc
            End Get
            Set(value As Integer)
                _IntervaloFechaSinc = value
            End Set
        End Property
#End Region

    End Class

End Class
