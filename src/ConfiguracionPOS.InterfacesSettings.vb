' Holds point-of-sale configuration values as nested settings classes inside ConfiguracionPOS,
' each keeping its values in private auto-properties that already carry their defaults, so a new
' instance is usable before anything is assigned. Callers read and write these values through
' public properties that mostly pass the value straight through with no checks.
' TipoExistenciaDefaultBuscador is the only setter that validates, forcing out-of-range input back
' into a fixed range. The ImpresoraFiscalSettings part here declares only private backing values
' and their defaults, with no public accessors in this file.
Partial Public Class ConfiguracionPOS

    ''' <summary>
    ''' Four settings, each a plain get/set over its own backing value; a fresh instance starts with
    ''' EnvioWhatsApp False and the three strings empty, not Nothing.
    ''' </summary>
    Public Class WhatsappSettings
        ''' <summary>
        ''' Backing members are private auto-properties rather than fields, so each public property
        ''' wraps a hidden compiler-generated field through a second property; the initializers run
        ''' when the object is constructed.
        ''' </summary>
        Private Property _EnvioWhatsApp As Boolean = False
        Private Property _PassWAAPI As String = ""
        Private Property _UrlWhatsAppAPI As String = ""
        Private Property _IdTelefonoWsApi As String = ""

        Public Property EnvioWhatsApp As Boolean
            Get
                Return _EnvioWhatsApp
            End Get
            Set(value As Boolean)
                _EnvioWhatsApp = value
            End Set
        End Property

        ''' <summary>
        ''' No validation or trimming happens on set, so Nothing or whitespace is stored exactly as
        ''' given and returned unchanged by the getter.
        ''' </summary>
        Public Property PassWAAPI As String
            Get
                Return _PassWAAPI
            End Get
            Set(value As String)
                _PassWAAPI = value
            End Set
        End Property

        Public Property UrlWhatsAppAPI As String
            Get
                Return _UrlWhatsAppAPI
            End Get
            Set(value As String)
                _UrlWhatsAppAPI = value
            End Set
        End Property

        Public Property IdTelefonoWsApi As String
            Get
                Return _IdTelefonoWsApi
            End Get
            Set(value As String)
                _IdTelefonoWsApi = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Display and search options for the POS screens; every setter stores its input unchanged
    ''' except TipoExistenciaDefaultBuscador, which clamps invalid input.
    ''' </summary>
    Public Class InterfacesSettings
        ''' <summary>
        ''' Stored as a String with default "1" rather than a number, so callers comparing it must
        ''' compare text; the public name InterfacePOS maps to this differently named backing value.
        ''' </summary>
        Private Property _Interface As String = "1"
        Private Property _VisibleCOP As Boolean = False
        Private Property _VisibleTasaCambio As Boolean = True
        Private Property _TeoricoVisible As Boolean = True
        Private Property _CambiarMonedaVisual As Boolean = False
        Private Property _PreVisualizarAlCargarPorBuscador As Boolean = False
        ''' <summary>
        ''' Defaults to the text "USD"; the setter accepts any string, so nothing here ties it to
        ''' VisibleCOP or CambiarMonedaVisual.
        ''' </summary>
        Private Property _MonedaVisualizaion As String = "USD"
        Private Property _BuscarArtPorSerial As Boolean = False
        ''' <summary>
        ''' Defaults to 2 and the setter accepts any Integer, including zero or negative values,
        ''' with no range check.
        ''' </summary>
        Private Property _NumDecimalesCantidad As Integer = 2
        Private Property _VisorClienteActivo As Boolean = False
        Private Property _VistaPreviaArticulos As Boolean = False
        ''' <summary>
        ''' Starts as an empty string rather than Nothing, so reading it before assignment never
        ''' yields a null reference.
        ''' </summary>
        Private Property _DirectorioVistaPrevia As String = ""
        ''' <summary>
        ''' Default 2 lies inside the 0 to 3 range that the setter enforces, but note the setter's
        ''' fallback for invalid input is 1, not this default.
        ''' </summary>
        Private Property _TipoExistenciaDefaultBuscador As Integer = 2
        Private Property _CalculadorDenomEfectivo As Boolean = False
        Private Property _VistaImagenArticulosPantallaPincipal As Boolean = False
        Private Property _UrlRepositorioImagenes As String = ""
        Private Property _BusquedaDinamicaPrincipal As Boolean = False
        Private Property _UmVentaVisibleFront As Boolean = False
        Private Property _AtajosVisibles As Boolean = False
        Private Property _DesglosarArqueoTransBancaria As Boolean = False

        ''' <summary>
        ''' Exposes _Interface under a different public name; changing one name does not affect the
        ''' other.
        ''' </summary>
        Public Property InterfacePOS As String
            Get
                Return _Interface
            End Get
            Set(value As String)
                _Interface = value
            End Set
        End Property

        Public Property VisibleCOP As Boolean
            Get
                Return _VisibleCOP
            End Get
            Set(value As Boolean)
                _VisibleCOP = value
            End Set
        End Property
        Public Property VisibleTasaCambio As Boolean
            Get
                Return _VisibleTasaCambio
            End Get
            Set(value As Boolean)
                _VisibleTasaCambio = value
            End Set
        End Property
        Public Property TeoricoVisible As Boolean
            Get
                Return _TeoricoVisible
            End Get
            Set(value As Boolean)
                _TeoricoVisible = value
            End Set
        End Property
        Public Property CambiarMonedaVisual As Boolean
            Get
                Return _CambiarMonedaVisual
            End Get
            Set(value As Boolean)
                _CambiarMonedaVisual = value
            End Set
        End Property
        Public Property PreVisualizarAlCargarPorBuscador As Boolean
            Get
                Return _PreVisualizarAlCargarPorBuscador
            End Get
            Set(value As Boolean)
                _PreVisualizarAlCargarPorBuscador = value
            End Set
        End Property
        Public Property MonedaVisualizaion As String
            Get
                Return _MonedaVisualizaion
            End Get
            Set(value As String)
                _MonedaVisualizaion = value
            End Set
        End Property
        Public Property BuscarArtPorSerial As Boolean
            Get
                Return _BuscarArtPorSerial
            End Get
            Set(value As Boolean)
                _BuscarArtPorSerial = value
            End Set
        End Property
        ''' <summary>
        ''' Returns whatever was last assigned, so a negative or very large count set by a caller is
        ''' passed on as is.
        ''' </summary>
        Public Property NumDecimalesCantidad As Integer
            Get
                Return _NumDecimalesCantidad
            End Get
            Set(value As Integer)
                _NumDecimalesCantidad = value
            End Set
        End Property
        Public Property VisorClienteActivo As Boolean
            Get
                Return _VisorClienteActivo
            End Get
            Set(value As Boolean)
                _VisorClienteActivo = value
            End Set
        End Property
        Public Property VistaPreviaArticulos As Boolean
            Get
                Return _VistaPreviaArticulos
            End Get
            Set(value As Boolean)
                _VistaPreviaArticulos = value
            End Set
        End Property
        Public Property DirectorioVistaPrevia As String
            Get
                Return _DirectorioVistaPrevia
            End Get
            Set(value As String)
                _DirectorioVistaPrevia = value
            End Set
        End Property

        Public Property VistaImagenArticulosPantallaPincipal As Boolean
            Get
                Return _VistaImagenArticulosPantallaPincipal
            End Get
            Set(value As Boolean)
                _VistaImagenArticulosPantallaPincipal = value
            End Set
        End Property

        Public Property UrlRepositorioImagenes As String
            Get
                Return _UrlRepositorioImagenes
            End Get
            Set(value As String)
                _UrlRepositorioImagenes = value
            End Set
        End Property

        ''' <summary>
        ''' The only validating setter in this file: values 0, 1, 2 and 3 are kept, anything else
        ''' becomes 1. The getter returns the stored value, so it always reads back within 0 to 3.
        ''' </summary>
        Public Property TipoExistenciaDefaultBuscador As Integer
            Get
                Return _TipoExistenciaDefaultBuscador
            End Get
            Set(value As Integer)
                ' Or evaluates both comparisons, which is harmless here since neither has side
                ' effects. Example: setting 3 stores 3, setting 0 stores 0, while setting 4 or -1
                ' stores 1 instead of raising an error.
                If value < 0 Or value > 3 Then
                    _TipoExistenciaDefaultBuscador = 1
                Else
                    _TipoExistenciaDefaultBuscador = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Plain pass-through flag defaulting to False, like the other Boolean options below it.
        ''' </summary>
        Public Property CalculadorDenomEfectivo As Boolean
            Get
                Return _CalculadorDenomEfectivo
            End Get
            Set(value As Boolean)
                _CalculadorDenomEfectivo = value
            End Set
        End Property

        Public Property BusquedaDinamicaPrincipal As Boolean
            Get
                Return _BusquedaDinamicaPrincipal
            End Get
            Set(value As Boolean)
                _BusquedaDinamicaPrincipal = value
            End Set
        End Property

        Public Property UmVentaVisibleFront As Boolean
            Get
                Return _UmVentaVisibleFront
            End Get
            Set(value As Boolean)
                _UmVentaVisibleFront = value
            End Set
        End Property

        Public Property AtajosVisibles As Boolean
            Get
                Return _AtajosVisibles
            End Get
            Set(value As Boolean)
                _AtajosVisibles = value
            End Set
        End Property

        Public Property DesglosarArqueoTransBancaria As Boolean
            Get
                Return _DesglosarArqueoTransBancaria
            End Get
            Set(value As Boolean)
                _DesglosarArqueoTransBancaria = value
            End Set
        End Property

    End Class

    Partial Public Class ImpresoraFiscalSettings

        ''' <summary>
        ''' Each letter code pairs with a Decimal percentage default: E with 0, G with 16, R with 8
        ''' and A with 31; Decimal keeps these values exact rather than binary floating point.
        ''' </summary>
        Private Property _CodImp_E As String = "E"
        Private Property _PorcImp_E As Decimal = 0
        Private Property _CodImp_G As String = "G"
        Private Property _PorcImp_G As Decimal = 16
        Private Property _CodImp_R As String = "R"
        Private Property _PorcImp_R As Decimal = 8
        Private Property _CodImp_A As String = "A"
        Private Property _PorcImp_A As Decimal = 31

        ''' <summary>
        ''' Eight header comment slots, all empty by default; an empty string marks an unused line.
        ''' </summary>
        Private Property _ComentarioCabecera1 As String = ""
        Private Property _ComentarioCabecera2 As String = ""
        Private Property _ComentarioCabecera3 As String = ""
        Private Property _ComentarioCabecera4 As String = ""
        Private Property _ComentarioCabecera5 As String = ""
        Private Property _ComentarioCabecera6 As String = ""
        Private Property _ComentarioCabecera7 As String = ""
        Private Property _ComentarioCabecera8 As String = ""

        ''' <summary>
        ''' Eight footer comment slots mirroring the header set, also empty until assigned.
        ''' </summary>
        Private Property _ComentarioPie1 As String = ""
        Private Property _ComentarioPie2 As String = ""
        Private Property _ComentarioPie3 As String = ""
        Private Property _ComentarioPie4 As String = ""
        Private Property _ComentarioPie5 As String = ""
        Private Property _ComentarioPie6 As String = ""
        Private Property _ComentarioPie7 As String = ""
        Private Property _ComentarioPie8 As String = ""

        ''Nuevas propiedades
        Private Property _PrintCodBarra As Boolean = False
        ''' <summary>
        ''' Format text defaults to "BC"; it sits beside the Boolean _PrintCodBarra flag, which
        ''' starts False.
        ''' </summary>
        Private Property _FormatoCodBarra As String = "BC"
        ''' <summary>
        ''' Both of these default to True, unlike _PrintCodBarra, so a new instance starts with
        ''' these two flags on while that one is off.
        ''' </summary>
        Private Property _ImpCodArt As Boolean = True
        Private Property _ImpCodBarArt As Boolean = True

    End Class

End Class
