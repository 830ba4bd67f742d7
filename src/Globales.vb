' Holds the point-of-sale front end's shared state and helper routines in one module, so callers
' share the same Friend fields for session, cashier, totals, client, promotion and printer
' settings. The numeric helpers turn a Decimal into text with the current culture and split it at
' a comma, so they depend on a culture whose decimal separator is a comma. Receipt, counter and
' drawer routines pick a branch by ConfigCaja.ModeloImpresora and follow close, open, check
' status, act, close on the shared printer objects; the voucher routines start Show_Progress and
' end with CerrarSplashRobusto. A sale in progress is written to XML by GuardarRespaldoPreventivo,
' restored by CargarRespaldoSiExiste or its async form, and removed by EliminarRespaldoPreventivo,
' with CargaEstructuraDocRecuperado shaping DatosDocRecuperado first.
Imports System.Globalization
Imports System.IO
Imports Newtonsoft.Json
Imports System.Text.RegularExpressions
Imports System.Text
Imports System.Xml
Imports EVSAZA.Servicio
Imports MailKit.Net.Smtp
Imports MimeKit
Imports MailKit.Security

Module Globales

    ''' <summary>
    ''' Flat copy of one client's data whose defaults match the module-level client fields below:
    ''' empty strings, zero amounts, False flags and "NO" for AgenteIVA, so a property that is never
    ''' set still reads as a neutral value rather than Nothing.
    ''' </summary>
    Public Class ClienteRespaldoDTO
        Public Property CodCliente As String = ""
        Public Property RifCliente As String = ""
        Public Property NomCliente As String = ""
        Public Property Telefono As String = ""
        Public Property Correo As String = ""
        Public Property Direccion As String = ""
        Public Property AgenteIVA As String = "NO"
        Public Property PorcIVA As Decimal = 0D
        Public Property CodRetIVA As String = ""
        Public Property NomRetIVA As String = ""
        Public Property VentaCredito As Boolean = False
        Public Property LimiteCredito As Decimal = 0D
        Public Property DiasCredito As Integer = 0
        Public Property AgenteISLR As Boolean = False
        Public Property CodRetISLR As String = ""
        Public Property AgenteRRMM As Boolean = False
        Public Property CodRetRRMM As String = ""
        Public Property PorcDescFidel As Decimal = 0D
        Public Property PorcDescAdicFidel As Decimal = 0D
        Public Property PuntosGastados As Decimal = 0D

        ' Aquí se copiará el DataSet con los datos originales del cliente
        Public Property DatosClienteDS As DataSet = Nothing
    End Class

    Friend fechaHoraloginUnidigital As DateTime
    Friend GNumSerieUnidigital As String
    Friend JWTokenUnidigital As String
    ''' <summary>
    ''' Last reply from Ws.CreateAuditoria; CreateAuditoria leaves it unchanged when the call
    ''' throws, so it can hold the answer from an earlier audit.
    ''' </summary>
    Friend ResultadoAuditoria As String
    ''' <summary>
    ''' Last reply from Ws.CreateAuditoriaVentasFueraExistencia, kept the same way by
    ''' CreateAuditoria_VentasFueraExistencia when the service call fails.
    ''' </summary>
    Friend ResultadoAuditoriaExis As String
    Friend CodigoVendedorSAP As String
    Friend NombreVendedorSAP As String
    Friend NombreVendedorPOS As String

    Friend Usuario_Perfil As String

    Friend Nom_Cajero As String
    Friend Orden As Integer
    Friend NivelCajero As String
    Friend MontoApertura As Decimal
    Friend Arqueo_o_Cierre As String
    ''' <summary>
    ''' EjecutarAbrirGaveta sets this to the current Usuario when that user already holds the drawer
    ''' permission and no authorization prompt is needed.
    ''' </summary>
    Friend NombreAutorizado As String

    Friend precio_ant As Decimal

    Friend ValorPNP As String

    Friend Server As String

    Friend NombreServidor As String

    Friend usd1 As Decimal

    Friend TasaCambioReal As Decimal

    Friend Reporte As String

    Friend Location As String

    Friend aPagar As Decimal

    Friend Restan As Decimal

    Friend Pagado As Decimal

    Friend aPagarUsd As Decimal

    Friend RestanUsd As Decimal

    Friend PagoUsd As Decimal

    Friend MontoVueltoOriginal As Decimal

    Friend VueltoDolar As Decimal

    Friend ValorVueltoDolar As Decimal

    Friend ValorVueltoDolarTotal As Decimal

    Friend VueltoBsT As Decimal

    Friend montousc As Decimal

    Friend montousc1 As Decimal

    Friend MontoEuroT As Decimal

    Friend MontoPesosT As Decimal

    Friend NFacturaCredito As String

    Friend NFacturaCreditoFiscal As String

    ''' <summary>
    ''' Set by xmlRazonSocial to the text of a Boolean, "True" after a lookup completes and "False"
    ''' otherwise, so readers must compare it as a string, not as a Boolean.
    ''' </summary>
    Friend EsRif As String

    Friend CadenaRif As String

    ''' <summary>
    ''' Contributor name read by xmlRazonSocial; it is reset to empty at the start of every lookup,
    ''' so it stays empty when the reply holds no contributor.
    ''' </summary>
    Friend razon As String

    ''' <summary>
    ''' The RIF passed to xmlRazonSocial with every dash removed, exactly as it is sent in the
    ''' query.
    ''' </summary>
    Friend numerorif As String

    ''' <summary>
    ''' Raw text of the withholding-agent element read by xmlRazonSocial; reset to empty before each
    ''' lookup.
    ''' </summary>
    Friend agenteretencioniva As String

    ''' <summary>
    ''' Raw text of the taxpayer element read by xmlRazonSocial; reset to empty before each lookup.
    ''' </summary>
    Friend contribuyenteiva As String

    ''' <summary>
    ''' Rate read by xmlRazonSocial, converted from the reply text to Decimal under the current
    ''' culture; it is zero before and after a failed lookup that did not reach the rate.
    ''' </summary>
    Friend Tasa As Decimal

    Friend GAutorizaTransaccion As String

    Friend NomCliente As String

    Friend RifCliente As String

    Friend TipoForm As String

    Friend CantDiasCredito As Integer

    Friend CodAlmacenDefault As String

    Friend Id_Usuario As String

    Friend DescripcionArt As String

    Friend FactNeg As Boolean

    Friend AutorizaCantMax As Boolean
    'Fin de Variables de formulario de autorizacion

    Friend Autenticado As Boolean

    Friend DeleteExist As Boolean

    Friend desctemp As Integer

    Friend totaldescuentolinea As Decimal

    Friend TipoReporte As String

    Friend GCodigoCombo As String

    Friend GNombreCombo As String

    Friend CodPromocion As String

    Friend GTienePromocion As String

    Friend GModPromocion As String

    Friend GPorcDescPro As Decimal

    Friend GCantidadLlevar As Decimal

    Friend GCantidadPagar As Decimal
    ' ''''''''''''''''''Variables de Formulario de Factura e ItemsFacturaDataGrid'''''''''''''''''''

    Friend GCantidadMaximaExistencia As Decimal

    Friend GArtVerificado As Boolean

    Friend AplicaIGTFNC As Boolean

    Friend LongitudDescripcionHKA As Integer


    ' Permite determinar la longitud de caracteres que tiene la impresora Fiscal HKA de acuerdo a su modelo
    Friend DescripcionAmpliaHKA As Boolean

    ' Permite determinar si el modelo de impresora HKA posee o no descripcion ampliada



    ' Variables del WebService
    Friend Ws As New Servicio.FRONTWS

    Friend WsSTDA As New Servicio.FRONTWS

    Friend AuthorizationToken As New Servicio.AutorizationToken

    ' Variables del WebService Imagenes
    Friend WsImagenes As New ServicioImagenes.IMAGENESWS

    ' Variables del WebService del Proxy
    Friend ProxyWS As New WSProxySTDA(90)


    'HttpClient para Consultar Direcciones Url
    Friend ReadOnly ClientHttp As New System.Net.Http.HttpClient()


    Friend httpClientWhatsApp As New System.Net.Http.HttpClient()

    Friend PassWSToken As String = "" ' Contraseña del Webservice que completa la ruta con el token de acceso.


    Public SD As Integer

    ''' <summary>
    ''' Built by SetCultureInfo and Nothing until that runs. It is a separate CultureInfo object and
    ''' is not installed as the thread culture, so the string conversions in this module keep using
    ''' the current culture.
    ''' </summary>
    Friend VenezuelaFormat As CultureInfo

    ''' <summary>
    ''' en-US culture created by SetCultureInfo; Nothing until then, or if that call fails before
    ''' reaching this assignment.
    ''' </summary>
    Friend USAFormat As CultureInfo

    ' Indica si se inició el teclado para que no se cree otra instancia
    Friend InicializadoTeclado As Boolean = False

    ' Objeto que almacenan la configuración de las Cajas, Empresa y la Conexión A La Base de Datos
    Friend ConfigPOS As New ConfiguracionPOS
    Friend ConfigEmpresa As New Empresa
    Friend ConfigCaja As New ConfiguracionCaja
    Friend ImpresionPNP As New ImpresionPNP

    'Variable Creada para la Comprobación de que la Base de datos es StandAlone
    Friend ComprobacionDBStandAlone As Boolean = False

    Friend cargandoFormulario As Boolean = True


    ' Almacena el ID de la serie para redondeo de bolivares
    Friend strongIdSerie As String = ""

    ''' <summary>
    ''' Backup of the sale in progress, kept beside the executable; its existence alone is what
    ''' CargarRespaldoSiExiste, CargarRespaldoSiExisteAsync and EliminarRespaldoPreventivo test
    ''' before acting.
    ''' </summary>
    Public ReadOnly TempFactura As String = My.Application.Info.DirectoryPath & "\TempFactura.xml"
    ''' <summary>
    ''' Companion backup of DatosDocRecuperado, written and deleted together with TempFactura; only
    ''' CargarRespaldoSiExisteAsync checks whether it exists before reading it.
    ''' </summary>
    Private ReadOnly TempDocRecuperado As String = My.Application.Info.DirectoryPath & "\TempDocRecuperado.xml"

    ''' <summary>
    ''' Written with the current time by CerrarSplashRobusto when ConfigPOS.ForzarCierreSplash is
    ''' off, in place of killing the splash process.
    ''' </summary>
    Private ReadOnly CERRAR_SPLASH_SIGNAL As String = My.Application.Info.DirectoryPath & "\Slash_Finished.sig"

    Enum TipoXZ
        Arqueo
        Cierre
    End Enum


    ''' <summary>
    ''' Win32 user32 entry points bound to their ANSI aliases; handles are passed as IntPtr while
    ''' values and results are 32-bit Integers.
    ''' </summary>
    Public Declare Function GetClassLong Lib "user32" Alias "GetClassLongA" (ByVal Dt As IntPtr, ByVal UI As Integer) As Integer
    Public Declare Function GetDesktopWindow Lib "user32" () As Integer

    Public Declare Function SetClassLong Lib "user32" Alias "SetClassLongA" (ByVal Dt As IntPtr, ByVal IDF As Integer, ByVal IGT As Integer) As Integer
    ' Permite el cambio en el objeto de windows
    Public Declare Function SetWindowLong Lib "user32" Alias "SetWindowLongA" (ByVal Wo As IntPtr, ByVal Ni As Integer, ByVal NK As Integer) As Integer

    ''' <summary>
    ''' Outcome flag for authorization prompts: EjecutarAbrirGaveta clears it before showing
    ''' Frm_Autorizacion, reads it after the dialog closes and clears it again once used, so each
    ''' check starts from False.
    ''' </summary>
    Friend Autorizado As Boolean = False
    Friend G_SysClose As Boolean = False

    ''' <summary>
    ''' Current user id; EjecutarAbrirGaveta checks the drawer permission against it and copies it
    ''' to NombreAutorizado when no prompt is needed.
    ''' </summary>
    Friend Usuario As String = ""

    Friend CodigoVendedorPOS As String = ""
    Friend CodigoVendedorAsignadoUsuario As String = ""
    Friend CodApertura As String = ""


    Friend NroTurno As Integer = 1

    Friend TipoDescuento As String = ""

    Friend DiasCredito As Integer = 0

    Friend ClienteVentaCredito As Boolean = False

    Friend LimiteCredito As Decimal = 0.0

    ' Customer read by DataOne.GetDatosCliente, for restoring a saved invoice.
    Friend Codigo_Telefono_Cliente As String = ""
    Friend Correo_Cliente As String = ""
    Friend Direccion_Cliente As String = ""
    Friend AgenteIVA As String = "NO"
    Friend PorcIVACliente As Decimal = 0
    Friend CodRetIVACliente As String = ""
    Friend NomRetIVA As String = ""
    Friend AgenteISLR As Boolean = False
    Friend CodRetISLRCliente As String = ""
    Friend AgenteRRMM As Boolean = False
    Friend CodRetRRMMCliente As String = ""
    Friend PorcDescFidelizacionCliente As Decimal = 0
    Friend PorcDescAdicionalFidelizacion As Decimal = 0
    Friend PuntosGastados As Decimal = 0

    Friend PorcentajeDescuentoCabecera As Decimal = 0

    Friend UltFPago_Seleccionada As String = ""
    Friend UltLbfp_Seleccionada As String = ""

    Friend GCodListaPrecioActual As String = ""

    Friend GCodListaPrecioCliente As String = ""

    Friend GListaPrecioActual As String = ""

    Friend CodigoCliente As String = ""

    Friend DatosVendedores As DataSet = New DataSet

    Friend FechaVencimiento As Date = Date.Today

    Friend DataUserLogin As DataSet = New DataSet

    Friend GVendedorCobro As DataSet = New DataSet

    Friend ExistenciaPOS As DataSet = New DataSet

    Friend ValidaExistencia As DataSet = New DataSet
    Friend ValidaExistencia1 As DataSet = New DataSet


    Friend Autoriz As Boolean = False

    Friend DatosSuperv As DataSet = New DataSet

    ''' <summary>
    ''' Table describing a document recovered offline: CargaEstructuraDocRecuperado names it and
    ''' gives it columns, GuardarRespaldoPreventivo writes it beside the sale backup, and the
    ''' restore methods read it back.
    ''' </summary>
    Friend DatosDocRecuperado As DataTable = New DataTable


    Friend G_FechaContabilizacion As Date = Date.Today

    ''' <summary>
    ''' Single Process object reused by Show_Progress for splash.exe; CerrarSplashRobusto acts on
    ''' whatever process it last started.
    ''' </summary>
    Friend myprocess As New Process

    'T1 - Venta por Articulo
    'T2 - Venta por Codigo de barra
    Friend CasoVentaArticulo As String = "0"

    Friend ConfigBalanza As New ConfiguracionBalanza


    Friend CodigoProdBalanza As String = ""

    Friend PesoProdBalanza As Decimal = 0.00


    Friend Data_Reporte As New DataSet
    Friend Data_Reporte1 As New DataSet


    Friend Cobros As DataSet = New DataSet
    Friend DatosReIntegro As DataSet = New DataSet
    Friend RespuestaReintegro As Boolean = False


    Friend Vueltos As New DataSet

    Public DenominacionEfectivoVueltosOM As New DataSet
    Public DenominacionEfectivoOM As New DataSet
    Friend MontoUsdOm As Decimal = 0.00
    Friend MontoDom As Decimal = 0.00
    Friend MontoTemporal As Decimal = 0.00

    Public EfectivoReIntegroOM As New DataSet

    'Datset en donde almaceno la lista de promociones, para poder almacenarla en una variable global. Igualmente se almacena la condicion de si se tomaron las promociones
    Friend DatosPromociones As DataSet = New DataSet
    'Datset en donde almaceno el articulo dentro de la promocion
    Friend DatosArticuloPromocion As DataSet = New DataSet

    'Datset en donde almaceno todos los articulos seleccionados para generar el recalculo de las promociones
    Friend DatosArticuloRecalculoPromo As DataSet = New DataSet

    'Seteo la variable para realizar el recalculo de las promociones en el cliente.
    Friend GRecalculoPromo As Boolean = False

    'Codigo de la promocion de formas de pago, para la aplicacion de descuentos basados en las mismas
    Friend G_OrdenTomarPromo As String = "MA"

    Friend CodPromocionFormaPago As String = ""
    Friend G_PorcDescPromocionFormaPago As Decimal = 0
    Friend GListaFormaPagoPromocion As New List(Of String)

    Friend G_MontoBsFormaPagoPromocion As Decimal = 0
    Friend G_MontoUsdFormaPagoPromocion As Decimal = 0
    Friend montoAPagarPromocionUSD As Decimal = 0

    Friend DatosFidelizacion As DataSet = New DataSet


    Friend ConfigTickera As New ConfiguracionTickera

    Friend ms As New MegaSoft

    Friend stf As New Sitef

    'Variable para Establecer el Dominio del API por Donde se realizan las Transacciones
    Friend ValidarPogoPorPasarelaDePago As Boolean = False
    Friend ValidarCasheaPorPasarelaDePago As Boolean = False

    Friend DatosFacturaIGTF As DataSet = New DataSet

    Friend DatosCobroIGTF As DataSet = New DataSet

    Friend DatosComparativoIGTF As DataSet = New DataSet

    ''' <summary>
    ''' Cobros de Bolivares Procesados
    ''' </summary>
    Friend BaseIGTFNC As Decimal = 0

    Friend InstPgo As New InstaPago.InstaPagos

    ' Diccionario que devuelve el nombre de los días desde el formato: DayOfWeek
    Friend diccionarioDias As New Dictionary(Of Integer, String) From {
        {1, "Lunes"},
        {2, "Martes"},
        {3, "Miercoles"},
        {4, "Jueves"},
        {5, "Viernes"},
        {6, "Sabado"},
        {0, "Domingo"}
    }

    'Variable para guardar las imagenes
    Friend FormatoImagen As New List(Of String) From
           {
           ".JPG", ".JPEG", ".JPG", ".PNG", ".GIF", ".ICO", ".BMP", ".SVG",
           ".CUR", ".WMF"
           }

    'Variable para guardar las imagenes
    Friend FormatoImagenCrystal As New List(Of String) From
           {
           ".JPG", ".JPEG", ".PNG", ".BMP", ".WMF"
           }

    Friend DT_ComentariosImpresora As New DataTable


    ''' <summary>
    ''' Keyed by printer model text, with the same sixteen keys as LongitudDescripcionModeloHKA.
    ''' Dictionary keys compare case-sensitively by default and the indexer throws
    ''' KeyNotFoundException for an absent key, so lookups need the model text exactly as written
    ''' here. The three models mapped to False are the three given the shortest lengths in the next
    ''' table, 26 to 37 characters.
    ''' </summary>
    Friend DescripcionAmpliaModeloHKA As New Dictionary(Of String, Boolean) From
        {
        {"SRP-812", True},
        {"HKA-80", True},
        {"DT-230", True},
        {"PP9", True},
        {"PP9 PLUS", True},
        {"P3100DL", True},
        {"SRP-350", False},
        {"HKA-112", True},
        {"HSP7000", True},
        {"TALLY 1125", True},
        {"TALLY 1140", True},
        {"SRP-270", False},
        {"SRP-280", True},
        {"OKI 1120", True},
        {"PP1F3", False},
        {"KUBE", True}
        }

    ''' <summary>
    ''' Maximum description length per printer model, from 26 to 140 characters; its keys must stay
    ''' in step with DescripcionAmpliaModeloHKA when a model is added, since both tables are read by
    ''' the same model text.
    ''' </summary>
    Friend LongitudDescripcionModeloHKA As New Dictionary(Of String, Integer) From
        {
        {"SRP-812", 127},
        {"HKA-80", 127},
        {"DT-230", 127},
        {"PP9", 120},
        {"PP9 PLUS", 120},
        {"P3100DL", 127},
        {"SRP-350", 37},
        {"HKA-112", 116},
        {"HSP7000", 120},
        {"TALLY 1125", 118},
        {"TALLY 1140", 140},
        {"SRP-270", 26},
        {"SRP-280", 120},
        {"OKI 1120", 105},
        {"PP1F3", 33},
        {"KUBE", 120}
        }

    ''' <summary>
    ''' Four model keys: three are the models marked False in DescripcionAmpliaModeloHKA and the
    ''' fourth is the one given 140 characters in LongitudDescripcionModeloHKA.
    ''' </summary>
    Friend ModelosHKAComandoOld As New List(Of String) From {
    "SRP-350",
    "SRP-270",
    "PP1F3",
    "TALLY 1140"
    }


    ' Variable que almacena el valor del día en el que se refresca la Lista de precios, Lista de Articulos, etc. Lo cual se usa para restringir la emisión por nota de entrega de periodos anteriores a x días según la parametrización
    ' Esta Variable se pone en True cuando no cumple con los requisitos o cuando la comprobacion se realiza por eso se revisa la misma para no validar de nuevo
    Friend BloquearEmisionPorNotaEntregaPeriodosAnt As Boolean = False
    ' Esta Variable se pone en False cuando ya la comprobacion se realizo 
    Friend EvaluarBloquearEmisionPorNotaEntregaPeriodosAnt As Boolean = True

    ' Variable que indica si se requiere continuar la emision de Fact por N Control, ante una falla de Conexion con el SENIAT
    Friend ContiuarEmisionNcontrol As Boolean = False


    Friend serialNO As String = ""

    ' Debe generar el archivo de configuración de la licnencia para guardar el serial del lector cuando sea usado en un servidor del cliente
    Friend config_fileHW As String = My.Application.Info.DirectoryPath & "\HW.xml"


    '-----------------Interconectados--------------'
    Friend SuscritedPortal As Boolean = False
    Friend PuertoAbierto As Boolean = False
    Friend RFID_Gr As New GDotnet.Reader.Api.RFID_GReader

    '----------------- Mensajes de ControlesPersonalizados.vb ------------

    Friend msg_app_error As String = "Error de aplicación"
    Friend msg_success As String = "Operación finalizada con éxito"
    Friend msg_user_error As String = "Error de usuario"
    Friend msg_processing As String = "Procesando transacción"
    Friend msg_BPSAP As String = "Registrando cliente en SAP"
    Friend msg_loading As String = "Cargando informe"
    Friend msg_app_save_error As String = "Error guardando datos"
    Friend msg_app_delete_error As String = "Error eliminando datos"
    Friend msg_connecting As String = "Intentando conectar al servidor"
    Friend msg_error_password As String = "Las contraseñas no coinciden"
    Friend msg_wrong_login As String = "Usuario o contraseña incorrectos"
    Friend msg_login_error As String = "Error de inicio de sesión"
    Friend msg_soft As String = "Mensaje del sistema"
    Friend msg_cannot_erase_all As String = "No puede borrar toda la lista de servidores" & vbCrLf & vbCrLf &
            "Debe existir al menos 1 servidor para conectar"
    Friend msg_Lic_vencida As String = "Sercicios Welbevia le informa que Posee la licencia vencida"
    Friend msg_Cert_medico As String = "Sercicios Welbevia le informa que Posee el certificado médico vencido"
    Friend msg_Cert_salud As String = "Sercicios Welbevia le informa que Posee el certificado salud vencido"
    Friend msg_app_null_error As String = "Error anulando datos"
    Friend msg_cargandoRFID As String = "Espere, estan cargando las etiquetas."


    '' Elimina los caracteres no numéricos de un RIF y lo separa en el prefijo alfabético y el número
    Friend Sub ProcesarRIF(rif As String, ByRef prefijo As String, ByRef rifnumerico As String)
        ' Empty or null input yields two empty strings. Otherwise the prefix is simply the first
        ' character, letter or not, and the number keeps every digit in order while dropping
        ' dashes, spaces and letters: "J-12345678-9" gives "J" and "123456789". A leading digit
        ' would therefore appear in both outputs.
        If String.IsNullOrEmpty(rif) Then
            prefijo = ""
            rifnumerico = ""
        Else
            ' El prefijo del RIF generalmente es el primer carácter
            prefijo = rif.Substring(0, 1)

            ' Filtrar solo los números para el valor numérico del RIF
            Dim sb As New System.Text.StringBuilder()
            For Each caracter In rif
                If Char.IsDigit(caracter) Then
                    sb.Append(caracter)
                End If
            Next
            rifnumerico = sb.ToString()
        End If
    End Sub


    ''' <summary>
    ''' Rewraps the members of a JSON object under one rootNode property, because DeserializeXmlNode
    ''' needs a single root, then lets DataSet.ReadXml infer tables from the XML. For
    ''' {"Item":[{"Cod":"1"},{"Cod":"2"}]} the DataSet gets a table Item with column Cod and two
    ''' rows. Input must be a JSON object; null input throws.
    ''' </summary>
    Public Function convertJsonStringToDataSet(jsonString As String) As DataSet
        Dim xd As New XmlDocument()
        ' Trim runs before the brace trimming so leading whitespace cannot stop TrimStart from
        ' reaching the opening brace; TrimStart and TrimEnd remove every repeated brace at the
        ' ends, not just one.
        jsonString = "{ ""rootNode"":   {" & jsonString.Trim().TrimStart("{"c).TrimEnd("}"c) & "} }"
        xd = JsonConvert.DeserializeXmlNode(jsonString)
        Dim ds As New DataSet()
        ds.ReadXml(New XmlNodeReader(xd))
        Return ds
    End Function
    ''' <summary>
    ''' Grants a base of 15 days plus one per completed year of service. An end date before the
    ''' start leaves a negative year count, giving fewer than 15 days.
    ''' </summary>
    Friend Function ContarDiasVacaciones(FechaInicio As Date, FechaFin As Date) As Integer
        Dim DiasVac As Integer
        Dim DiasVacSenioridad As Integer
        Dim Dias As Integer = 15
        Dim TotalVacaciones As Integer = 0

        ' DateDiff with "yyyy" counts calendar-year boundaries, not completed years: from June of
        ' one year to March five years later it returns 5.
        DiasVacSenioridad = CInt(DateDiff("yyyy", FechaInicio, FechaFin))
        ' Subtracts one when the last anniversary falls after FechaFin: in the June-to-March case
        ' adding 5 years overshoots, so the count becomes 4 and the total 15 + 4 = 19.
        If DiasVacSenioridad > 0 AndAlso FechaInicio.AddYears(DiasVacSenioridad) > FechaFin Then DiasVacSenioridad -= 1

        TotalVacaciones = Dias + DiasVacSenioridad

        Return TotalVacaciones
    End Function


    '/ *******************************************************************************
    'SoloNumeros.
    'Acepta solo numeros
    'Parametros:
    ''Keyascii: Caracter del keypress
    '*********************************************************************************/
    Friend Function SoloNumeros(ByVal Keyascii As Short) As Short
        ' Returns the character code unchanged when it is a digit, backspace (8) or Enter (13),
        ' and 0 for anything else, so a caller that assigns the result back to the key blocks
        ' every other character. The Select runs after the digit test and re-admits 8 and 13,
        ' which the InStr check had set to 0.
        Dim sal As Short

        If InStr("1234567890", Chr(Keyascii)) = 0 Then
            SoloNumeros = 0
        Else
            SoloNumeros = Keyascii
        End If

        '/* valores permitidos por fuera del rango de los numeros */
        Select Case Keyascii
            Case 8 'retroceso
                SoloNumeros = Keyascii
            Case 13 'enter
                SoloNumeros = Keyascii
        End Select

    End Function


    '/*******************************************************************************
    'IncDecFunc.
    'Incrementa o decrementa una cadena-numero
    'Parametros:
    ''Number: Cadena a incrementar decrementar
    'Tipo: Determina si se quiere incrementar o decrementar
    '********************************************************************************/
    Friend Function IncDecFunc(ByVal Number As String, ByVal Tipo As String) As String

        ' Splits the text into a prefix and the run of digits at its end, adds one for Tipo "SUMA"
        ' or subtracts one for any other Tipo, and pads the new number with zeros back to the old
        ' digit width. "FAC0099" with SUMA gives prefix "FAC", number 99, 100 padded to "0100", so
        ' "FAC0100"; "0010" with RESTA gives "0009". Padding only lengthens, so "999" plus one
        ' becomes "1000".
        Dim Long1 As Integer

        Dim StrAux As String

        Dim len_numtxt As Integer

        Dim num As Long

        Dim i As Integer

        Dim num_letra As String

        Dim num_num As String

        Dim num_temp As String


        num_letra = ""

        num_num = ""

        num_temp = ""

        len_numtxt = Len(Number)

        '/* chequear si es alfanumerico */
        For i = 1 To len_numtxt

            ' Walks from the last character leftwards; at the first non-digit everything up to it
            ' becomes the prefix and everything after it the numeric part.
            num_temp = Mid(Number, len_numtxt - i + 1, 1)

            If IsNumeric(num_temp) And num_temp <> "-" Then

                ' The digits gathered here come out reversed, but both exits replace num_num: the
                ' non-digit branch cuts it from Number and an all-digit text takes Number whole.
                num_num = num_num & Mid(Number, len_numtxt - i + 1, 1)

            Else

                num_letra = Mid(Number, 1, len_numtxt - i + 1)

                num_num = Mid(Number, (((len_numtxt - i + 1) + 1)), len_numtxt - ((len_numtxt - i + 1)))

                ' Setting the counter to its limit ends the loop at the next step. A text ending
                ' in a non-digit gets an empty numeric part of width 0, so "ABC" plus one becomes
                ' "ABC1".
                i = len_numtxt '/* para salir del ciclo */

            End If

        Next i

        If num_letra = "" Then

            num_num = Number

        End If

        Long1 = Len(num_num) '/* para saber si hay 0 a la izquierda */

        ' Val of an all-digit text drops its leading zeros; the padding loop below restores them
        ' to the original width.
        num = Val(num_num)

        If Tipo = "SUMA" Then
            num = num + 1
        Else
            num = num - 1
        End If

        ' Str puts a leading space before non-negative numbers, which Trim removes before the
        ' padding is measured.
        num_num = Trim(Str(num))

        Do While Len(num_num) < Long1
            num_num = "0" & Trim(num_num)
        Loop

        IncDecFunc = num_letra & num_num

    End Function

    ''' <summary>
    ''' Limpiar informacion numerica, para poder transformar en decimal  Ej "100,00" = 100.00
    ''' </summary>
    ''' <param name="Monto"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function RemCurSymbol(ByVal Monto As String) As String
        'Limpiar Informacion Numerica
        If Monto = "" Then Monto = 0
        ' Finds the first character that is a digit or a minus sign and returns the text from
        ' there to the end, dropping any currency prefix: "Bs. 1.250,00" gives "1.250,00". Marks
        ' after that point are kept, so the result still needs a comma-decimal culture to convert.
        ' An empty input is replaced by 0 and returns "0"; text with no digit or minus returns
        ' empty.
        Try
            Dim i As Byte
            Dim cad As String = ""
            For i = 1 To Len(Monto)
                If IsNumeric(Mid(Monto, i, 1)) Or Mid(Monto, i, 1) = "-" Then
                    cad = cad & Mid(Monto, i, Len(Monto) - (i - 1))
                    ' Jumping the Byte counter to the length stops the loop right after the first
                    ' match, since the rest of the text was already copied.
                    i = Len(Monto)
                End If
            Next
            Return cad
        Catch ex As NullReferenceException
            MsgBox(ex.Message.ToString)
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' XORs each byte of Pass, taken in the system default ANSI encoding, with the key byte at the
    ''' same position, wrapping round the key with Mod, and writes each result as two uppercase hex
    ''' digits, so a 5-byte input yields 10 characters and an empty one an empty string. DesEncripta
    ''' reverses it only when both run with the same default encoding and the same key text.
    ''' </summary>
    Friend Function Encripta(Pass As String) As String
        Dim okey As String
        okey = ".;QAZWSXEDCRFVTGBYNHMJUIKLOPÑ|?kpmijoghjomlñuyfhndbgydstfvgcxdresadwwzqsxª!·$%&/()=?¿*^¨Ç_:;><º1234567890'¡+`´ç-.,/\@#~~€¬[]{}€"
        Dim output As New StringBuilder
        Dim passBytes() As Byte = System.Text.Encoding.Default.GetBytes(Pass)
        Dim keyBytes() As Byte = System.Text.Encoding.Default.GetBytes(okey)
        For i As Integer = 0 To passBytes.Length - 1
            Dim b As Byte = passBytes(i)
            Dim key As Byte = keyBytes(i Mod keyBytes.Length)
            Dim encrypted As Byte = b Xor key
            output.Append(encrypted.ToString("X2"))
        Next
        Return output.ToString()
    End Function

    ''' <summary>
    ''' Reads the text two hex digits at a time, XORs each byte with the key byte at the same index
    ''' and decodes the bytes with the default encoding; because XOR with the same key byte restores
    ''' the input, DesEncripta(Encripta(x)) returns x for text the encoding can represent. A pair
    ''' that is not hex makes Convert.ToByte throw.
    ''' </summary>
    Friend Function DesEncripta(Pass As String) As String
        Dim okey As String
        okey = ".;QAZWSXEDCRFVTGBYNHMJUIKLOPÑ|?kpmijoghjomlñuyfhndbgydstfvgcxdresadwwzqsxª!·$%&/()=?¿*^¨Ç_:;><º1234567890'¡+`´ç-.,/\@#~~€¬[]{}€"
        Dim keyBytes() As Byte = System.Text.Encoding.Default.GetBytes(okey)
        Dim encrypted() As Byte = New Byte((Pass.Length / 2) - 1) {}
        Dim encryptIndex As Integer = 0
        For i As Integer = 0 To Pass.Length - 1 Step 2
            Dim s As String = Pass.Substring(i, 2)
            Dim b As Byte = Convert.ToByte(s, 16)
            Dim key As Byte = keyBytes(encryptIndex Mod keyBytes.Length)
            Dim decrypted As Byte = b Xor key
            encrypted(encryptIndex) = decrypted
            encryptIndex += 1
        Next
        Return System.Text.Encoding.Default.GetString(encrypted)
    End Function


    '' Conserva los decimales cuando el resultado de un valor numerico tiene mas de la cantidad de decimales requerida
    '' es decir 1050,99874 = pasa a 1050,99 cuando la cant de decimales es 2
    '' cuando la cant de decimales es 4, el sistema conserva 1050,9987
#Disable Warning CA1811 ' Evitar invocadores innecesarios de propiedad
    ''' <summary>
    ''' Truncates, never rounds, by text: the value is converted with the current culture, split at
    ''' the comma, the fraction cut to CantDecimal digits and padded with zeros, and the pieces
    ''' joined and parsed back. 3,14159 with 3 gives 3,141; -2,678 with 2 gives -2,67, toward zero;
    ''' 1,5 with 4 gives 1,5000 and a whole number gets only zeros.
    ''' </summary>
    Friend Function Picardecimales(valor As Decimal, Optional CantDecimal As Integer = 2) As Decimal
        Dim CadenaEntera As String
        Dim CadenaDecimales As String
        Dim PartEnt As String = ""
        Dim Cadena As String
        Dim Cerodecimales As String = "00"
        Dim datos As String() = Nothing
        Try
            ' Assigning a Decimal to a String uses the current culture, which is why this and the
            ' helpers below split on a comma.
            Cadena = valor
            datos = Cadena.Split(CChar(","))
            Dim count As Integer = datos.Count()
            If count > 1 Then
                CadenaDecimales = datos(1)
                Cerodecimales = datos(1)
            End If
            CadenaEntera = datos(0)
            PartEnt = Mid(Cerodecimales, 1, CantDecimal)
            While PartEnt.Length < CantDecimal
                PartEnt += "0"
            End While
            Dim Decimalformateado As String
            Decimalformateado = CadenaEntera & "," & PartEnt

            Return CDec(Decimalformateado)
        Catch ex As Exception

            ' The fallback rebuilds the number from the integer text and whatever PartEnt held
            ' when the error struck, padded with zeros.
            CadenaEntera = datos(0)
            While PartEnt.Length < CantDecimal
                PartEnt += "0"
            End While
            Dim Decimalformateado As String
            Decimalformateado = CadenaEntera & "," & PartEnt
            Return CDec(Decimalformateado)
        End Try
    End Function
#Enable Warning CA1811 ' Evitar invocadores innecesarios de propiedad


    '' Conserva un numero de decimales en una cadena
    '' es decir 1050,99874 = pasa a 99 cuando la cant de decimales es 2
    '' cuando la cant de decimales es 4, el sistema devuelve 9987
#Disable Warning CA1811 ' Evitar invocadores innecesarios de propiedad
    ''' <summary>
    ''' Returns the fraction digits as text, so leading zeros survive: 7,05 with 2 gives "05". A
    ''' whole number gives "00" whatever CantDecimal is, since the default holds only two
    ''' characters, and an exception returns "0".
    ''' </summary>
    Friend Function PicardecimalTotal(valor As Decimal, CantDecimal As Integer) As String
        Dim CadenaEntera As String
        Dim CadenaDecimales As String
        Dim PartEnt As String = ""
        Dim Cadena As String
        Dim Cerodecimales As String = "00"

        Try
            Cadena = valor
            Dim datos As String() = Cadena.Split(CChar(","))
            Dim count As Integer = datos.Count()
            If count > 1 Then
                CadenaDecimales = datos(1)
                Cerodecimales = datos(1)
            End If
            CadenaEntera = datos(0)
            PartEnt = Mid(Cerodecimales, 1, CantDecimal)

            Return PartEnt
        Catch ex As Exception
            Return 0
        End Try
    End Function
#Enable Warning CA1811 ' Evitar invocadores innecesarios de propiedad

    ''' <summary>
    ''' Keeps the integer part and only the first fraction digit, then sets the second decimal to
    ''' zero: 12,37 and 12,3 both give 12,30, a whole number gives 12,00 and -12,37 gives -12,30.
    ''' Digits after the first decimal are dropped, never rounded.
    ''' </summary>
    Friend Function FormatoCero(valor As Decimal, Optional CantDecimal As Integer = 2) As Decimal
        Dim CadenaEntera As String
        Dim CadenaDecimales As String
        Dim Cadena As String
        Dim Cerodecimales As String = "00"
        Dim datos As String() = Nothing
        Dim Decimal1 As String = ""
        Dim Decimal2Ceros As String = ""
        Dim Decimalformateado As String
        Try

            Cadena = valor
            datos = Cadena.Split(CChar(","))
            Dim count As Integer = datos.Count()
            If count > 1 Then
                CadenaDecimales = datos(1)
                Cerodecimales = datos(1)
            End If
            CadenaEntera = datos(0)
            Decimal1 = Mid(Cerodecimales, 1, 1)
            Decimal2Ceros = Mid(Cerodecimales, 1, 1)
            Decimalformateado = CadenaEntera & "," & Decimal1 & "0"

            Return CDec(Decimalformateado)
        Catch ex As Exception

            CadenaEntera = datos(0)
            Decimal1 = Mid(Cerodecimales, 1, 1)
            Decimal2Ceros = Mid(Cerodecimales, 1, 1)
            Decimalformateado = CadenaEntera & "," & Decimal1 & "0"
            Return CDec(Decimalformateado)
        End Try
    End Function

    ''' <summary>
    ''' Returns False at once unless ConfigPOS.RedondearPreciosExactos is set. Otherwise it reads
    ''' the first two fraction digits: 00 gives False, 99 gives True, and any other pair depends on
    ''' a third digit of 5 or more. 10,125 is True, 10,124 False, 10,12 False for lack of a third
    ''' digit, 10,994 True because its pair is 99; parsing errors return False.
    ''' </summary>
    Friend Function IsRedondearMonto(ByVal valor As Decimal) As Boolean
        If Not ConfigPOS.RedondearPreciosExactos Then Return False
        Dim Cerodecimales As String = "00"

        Try

            Dim Cadena As String = valor
            Dim datos As String() = Cadena.Split(CChar(","))
            Dim count As Integer = datos.Count()

            If count > 1 Then
                Cerodecimales = datos(1)
            End If

            Dim Decimal1 As String = Mid(Cerodecimales, 1, 2)

            If CDec(Decimal1) = 0 Then Return False

            If CDec(Decimal1) = 99 Then Return True

            Dim Decimal2 As String = Mid(Cerodecimales, 3, 1)

            If Decimal2.Length > 0 Then
                If CDec(Decimal2) > 4 Then Return True Else Return False
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Returns the fraction digits read as a whole number: 12,345 gives 345 and 12,05 gives 5, so
    ''' 12,5 and 12,05 give the same result; a whole number gives 0, as does a parsing error.
    ''' </summary>
    Friend Function SoloDecimales(ByVal valor As Decimal) As Decimal
        Dim Cerodecimales As String = "00"
        Dim resultado As Decimal

        Try

            Dim Cadena As String = valor
            Dim datos As String() = Cadena.Split(CChar(","))
            Dim count As Integer = datos.Count()

            If count > 1 Then
                Cerodecimales = datos(1)
            End If
            resultado = CDec(Cerodecimales)

            Return resultado
        Catch ex As Exception
            Return resultado
        End Try
    End Function

    ''' <summary>
    ''' Returns the text before the comma parsed as a Decimal, which truncates toward zero: 12,99
    ''' gives 12 and -3,7 gives -3. A parsing error returns 0.
    ''' </summary>
    Friend Function SoloEnteros(ByVal valor As Decimal) As Decimal
        Dim Cerodecimales As String = "00"
        Dim resultado As Decimal
        Try

            Dim Cadena As String = valor
            Dim count As Integer = 0

            Dim NumEntero As String
            Dim Numentero1 As String
            Dim datos As String() = Cadena.Split(CChar(","))
            count = datos.Count()

            If count > 1 Then
                Numentero1 = datos(1)
                Cerodecimales = datos(1)
            End If

            NumEntero = datos(0)
            resultado = CDec(NumEntero)
            Return resultado
        Catch ex As Exception
            Return resultado
        End Try
    End Function
    ''' <summary>
    ''' Rounds half up to two decimals using only the third fraction digit, carried out by string
    ''' edits: 10,125 becomes 10,13, 10,124 stays 10,12, and 10,995 turns 99 into 00 and adds one to
    ''' the integer text, giving 11,00. Digits after the third are ignored, so 10,1249 gives 10,12;
    ''' a value with one fraction digit or none keeps its digits.
    ''' </summary>
    Friend Function IsRedondearMontoBolivares(ByVal valor As Decimal) As Decimal
        Dim Cerodecimales As String = "00"
        Dim Decimalfinal As Decimal
        Try

            Dim Cadena As String = valor
            Dim NumEntero As String
            Dim datos As String() = Cadena.Split(CChar(","))
            Dim count As Integer = datos.Count()

            If count > 1 Then
                Cerodecimales = datos(1)
            End If

            Dim Decimal2 As String = Mid(Cerodecimales, 3, 1)

            NumEntero = datos(0)

            Dim length As Integer = Decimal2.Length
            If length < 1 Then
                ' A missing third digit counts as 0, so no rounding happens and the first two
                ' digits are kept.
                Decimal2 = 0
            End If


            Dim NuevoDec As String
            If CDec(Decimal2) >= 5 Then
                Dim entero As Integer = CInt(Mid(Cerodecimales, 1, 2))
                If entero = 99 And Decimal2 >= 5 Then
                    NuevoDec = "00"
                    ' NumEntero is text; with Option Strict off, adding 1 converts it to a number
                    ' and the assignment turns it back into text, so "10" becomes "11".
                    NumEntero = NumEntero + 1
                Else
                    entero = entero + 1
                    NuevoDec = entero.ToString("00")
                End If

            Else
                NuevoDec = Mid(Cerodecimales, 1, 2)
            End If

            Dim Decimalformateado As String = NumEntero & "," & NuevoDec
            Decimalfinal = CDec(Decimalformateado)

            If CDec(NuevoDec) = 99 Then
                Return Decimalfinal
            End If

            Return Decimalfinal
        Catch ex As Exception
            Return Decimalfinal
        End Try
    End Function


    ''' <summary>
    ''' Performs exactly the same steps as IsRedondearMontoBolivares, half-up rounding to two
    ''' decimals driven by the third fraction digit: 12,345 becomes 12,35 and 7,996 becomes 8,00. A
    ''' change to one of the two is not seen by the other.
    ''' </summary>
    Friend Function IsRedondearImpuestoBolivares(ByVal valor As Decimal) As Decimal
        Dim Cerodecimales As String = "00"
        Dim Decimalfinal As Decimal
        Try

            Dim Cadena As String = valor
            Dim NumEntero As String
            Dim datos As String() = Cadena.Split(CChar(","))
            Dim count As Integer = datos.Count()

            If count > 1 Then
                Cerodecimales = datos(1)
            End If

            Dim Decimal2 As String = Mid(Cerodecimales, 3, 1)

            NumEntero = datos(0)

            Dim length As Integer = Decimal2.Length
            If length < 1 Then
                Decimal2 = 0
            End If


            Dim NuevoDec As String
            If CDec(Decimal2) >= 5 Then
                Dim entero As Integer = CInt(Mid(Cerodecimales, 1, 2))
                If entero = 99 And Decimal2 >= 5 Then
                    NuevoDec = "00"
                    NumEntero = NumEntero + 1
                Else
                    entero = entero + 1
                    NuevoDec = entero.ToString("00")
                End If

            Else
                NuevoDec = Mid(Cerodecimales, 1, 2)
            End If

            Dim Decimalformateado As String = NumEntero & "," & NuevoDec
            Decimalfinal = CDec(Decimalformateado)

            If CDec(NuevoDec) = 99 Then
                Return Decimalfinal
            End If

            Return Decimalfinal
        Catch ex As Exception
            Return Decimalfinal
        End Try
    End Function

#Disable Warning CA1811 ' Evitar invocadores innecesarios de propiedad
    ''' <summary>
    ''' Cuts the value to two decimals and then clears any fraction under 0,05: 7,0349 cuts to 7,03,
    ''' which is below 0,05, so the result is 7; 7,0849 gives 7,08 and 7,5 stays 7,5. On error the
    ''' integer part with ,00 is returned.
    ''' </summary>
    Friend Function RedondearDecimales(valor As Decimal) As Decimal
        Dim CadenaEntera As String
        Dim CadenaDecimales, PartEnt As String
        Dim Cadena As String
        Dim Cerodecimales As String = "00"
        Dim datos As String() = Nothing
        Try

            Cadena = valor
            datos = Cadena.Split(CChar(","))
            Dim count As Integer = datos.Count()
            If count > 1 Then
                CadenaDecimales = datos(1)
                Cerodecimales = datos(1)
            End If
            CadenaEntera = datos(0)
            PartEnt = Mid(Cerodecimales, 1, 2)

            Dim token As String = "0," & PartEnt
            ' The comparison parses "0," plus the kept digits, so it relies on a comma-decimal
            ' culture just like the split above.
            If CDec(token) < 0.05 Then
                PartEnt = 0
            End If

            Dim Decimalformateado As String
            Decimalformateado = CadenaEntera & "," & PartEnt

            Return CDec(Decimalformateado)
        Catch ex As Exception
            CadenaEntera = datos(0)

            Dim Decimalformateado As String = CadenaEntera & ",00"
            Return CDec(Decimalformateado)
        End Try
    End Function
#Enable Warning CA1811 ' Evitar invocadores innecesarios de propiedad

    '' Esta Funcion devuelve esta todos los caracteres comodin que posee SQL para luego quitarlos de la busqueda
    Friend Function EscapeLikeValueWildcards(ByVal valueWithoutWildcards As String) As String
        ' Bracket-wraps *, %, [ and ] so each is taken literally by a LIKE pattern that treats
        ' them as special, and doubles single quotes so the value stays inside a quoted literal.
        ' "50%[a]" becomes "50[%][[]a[]]" and "l'a" becomes "l''a"; null input throws.
        Dim sb As New System.Text.StringBuilder()

        For i As Integer = 0 To valueWithoutWildcards.Length - 1
            Dim token As String = valueWithoutWildcards.Chars(i)
            Select Case (token)
                Case "*", "%", "[", "]"
                    sb.Append("[").Append(token).Append("]")
                Case "'"
                    sb.Append("''")
                Case Else
                    sb.Append(token)
            End Select
        Next

        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Cuts the text into pieces of longitud characters, the last holding the remainder: "ABCDEFG"
    ''' with 3 gives "ABC", "DEF", "G". An empty text gives an empty array; longitud must be at
    ''' least 1 because the loop steps by it.
    ''' </summary>
    Friend Function DividirCadena(ByVal cadena As String, longitud As Integer) As String()
        Dim resultado As New List(Of String)

        For i As Integer = 0 To cadena.Length - 1 Step longitud
            resultado.Add(cadena.Substring(i, Math.Min(longitud, cadena.Length - i)))
        Next

        Return resultado.ToArray()
    End Function

    ''' <summary>
    ''' Removes every carriage return and line feed anywhere in the text, joining lines with no
    ''' separator: "a" CRLF "b" becomes "ab". Null input throws.
    ''' </summary>
    Public Function LimpiarSaltosDeLinea(texto As String) As String
        Dim limpio As String = texto.Replace(Environment.NewLine, "")
        limpio = limpio.Replace(ControlChars.Cr, "") ' Eliminar retorno de carro (\r)
        limpio = limpio.Replace(ControlChars.Lf, "") ' Eliminar salto de línea (\n)
        ' Puedes añadir más reemplazos según tus necesidades
        Return limpio
    End Function

    ''' <summary>
    ''' Queries the SENIAT contributor service for a RIF, stores the reply in razon,
    ''' agenteretencioniva, contribuyenteiva and Tasa, and returns the name. Success sets EsRif to
    ''' "True"; any exception, from the network or a reply element missing or out of order, sets it
    ''' to "False" and returns a message in place of a name, so callers must test EsRif rather than
    ''' the returned text.
    ''' </summary>
    Public Function xmlRazonSocial(R As String) As String
        ' All result fields are cleared before the request, so a failed lookup never leaves the
        ' previous contributor's data behind, though fields read before a failure keep their new
        ' values.
        EsRif = CStr(False)
        razon = ""
        agenteretencioniva = ""
        contribuyenteiva = ""
        Tasa = 0
        numerorif = R.Replace("-", "")
        ' XmlTextReader fetches the address itself when reading starts, so the calling thread
        ' blocks until the reply arrives or the request fails.
        Dim reader As XmlTextReader = New XmlTextReader("http://contribuyente.seniat.gob.ve/getContribuyente/getrif?rif=" & numerorif)
        Try
            reader.WhitespaceHandling = WhitespaceHandling.None
            ' Without a resolver the reader does not fetch external resources such as a DTD
            ' referenced by the reply.
            reader.XmlResolver = Nothing
            reader.Read()
            Do While Not reader.EOF
                reader.Read()
                ' The reader expects a contributor element next; reaching anything that is not a
                ' start element ends the loop.
                If Not reader.IsStartElement Then
                    Exit Do
                End If

                ' The children are read in a fixed order, name, withholding agent, taxpayer and
                ' rate, and ReadElementString throws when an element arrives out of that order,
                ' which lands in the catch.
                Dim rif As String = reader.GetAttribute("rif:Rif")
                reader.Read()
                razon = reader.ReadElementString("rif:Nombre")
                agenteretencioniva = reader.ReadElementString("rif:AgenteRetencionIVA")
                contribuyenteiva = reader.ReadElementString("rif:ContribuyenteIVA")
                ' Tasa is Decimal, so the rate text converts under the current culture; text it
                ' cannot parse throws and ends in the catch.
                Tasa = reader.ReadElementString("rif:Tasa")
                reader.Read()
            Loop
            EsRif = CStr(True)
            Return razon
        Catch ex As Exception
            EsRif = CStr(False)
            Return "Servidor del Seniat no puede ser accesado " & R & "."
            ' Datos de consulta inválidos.
        End Try

    End Function

    ''' <summary>
    ''' Looks up a cédula on the CNE registry page for nationality V or E and returns the text of
    ''' the fourth bold element in the HTML. The shared ClientHttp fetch is waited on synchronously,
    ''' blocking the caller's thread. Every failure comes back as a message string, for an invalid
    ''' nationality, fewer than four bold elements or any exception, so callers cannot tell it from
    ''' an answer by type.
    ''' </summary>
    Public Function JsonCedula(R As String, Nacionalidad As String) As String
        Try
            Dim numerocedula As String = R.Replace("-", "").Trim()
            Dim url As String = ""

            Select Case Nacionalidad.ToUpper()
                Case "E"
                    url = "http://www.cne.gov.ve/web/registro_electoral/ce.php?nacionalidad=E&cedula=" & numerocedula
                Case "V"
                    url = "http://www.cne.gov.ve/web/registro_electoral/ce.php?nacionalidad=V&cedula=" & numerocedula
                Case Else
                    Return "Nacionalidad no válida"
            End Select

            Dim rp As String = ClientHttp.GetStringAsync(url).GetAwaiter().GetResult()
            ' Se extraen los datos usando regex
            Dim matches As MatchCollection = Regex.Matches(rp, "<b>.*?</b>")

            ' The lazy .*? makes each <b>...</b> pair a separate match; a bold element broken
            ' across lines is not matched because . excludes newlines by default.
            If matches.Count >= 4 Then
                Dim respuestaCedula As String = matches(3).Value
                ' Limpiar los caracteres HTML y devolver el resultado
                respuestaCedula = respuestaCedula.Replace("<b>", "").Replace("</b>", "").Trim()
                Return respuestaCedula
            Else
                Return "No se encontraron datos para la cédula indicada"
            End If

        Catch
            ' Datos de consulta inválidos.
            Return "Servidor del CNE no puede ser accesado"
        End Try
    End Function

    ''' <summary>
    ''' Keeps each character that IsNumeric accepts on its own and drops the rest, so "V-12.345.678"
    ''' gives "12345678"; unlike RemCurSymbol the minus sign is dropped too.
    ''' </summary>
    Friend Function Str2Num(ByVal Cadena As String) As String
        Try
            Dim i As Byte
            Dim cad As String = ""
            For i = 1 To Len(Cadena)
                If IsNumeric(Mid(Cadena, i, 1)) Then
                    cad = cad & Mid(Cadena, i, 1)
                End If
            Next
            Return cad
        Catch ex As NullReferenceException
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Checks only the shape: a run without @ or whitespace, one @, then a part holding at least
    ''' one dot and no @ or whitespace, so a host with no dot after the @ fails. Null or empty
    ''' returns False.
    ''' </summary>
    Friend Function IsValidEmail(email As String) As Boolean
        If String.IsNullOrEmpty(email) Then Return False
        Dim pattern As String = "^[^@\s]+@[^@\s]+\.[^@\s]+$"
        Dim regex As New Regex(pattern)

        Return regex.IsMatch(email)
    End Function


    ''' <summary>
    ''' Casepattern "1" to "7" picks one of seven anchored patterns; any other value uses the
    ''' default of 04 followed by nine digits, the same as "6". Each pattern must match the whole
    ''' text, so surrounding spaces make it fail; null or empty returns False.
    ''' </summary>
    Friend Function IsValidPhoneNumber(phoneNumber As String, Casepattern As String) As Boolean
        If String.IsNullOrEmpty(phoneNumber) Then Return False

        Dim pattern As String = "^04\d{9}$" ' Formato predeterminado: 04XXXXXXXXX

        ' Personaliza los patrones según tus requerimientos
        Select Case Casepattern
            Case "1"
                pattern = "^\d{3}-\d{3}-\d{4}$" ' Formato: XXX-XXX-XXXX
            Case "2"
                pattern = "^\(\d{3}\) \d{3}-\d{4}$" ' Formato: (XXX) XXX-XXXX
            Case "3"
                pattern = "^\d{10}$" ' Formato: XXXXXXXXXX
            Case "4"
                pattern = "^\+\d+ \d+ \d+ \d+$" ' Formato: +XX XXX XXX XXXX
            Case "5"
                pattern = "^04\d{2}-\d{7}$" ' para Telefonos de Venezuela 04XX-XXXXXXX
            Case "6"
                pattern = "^04\d{9}$" '04XXXXXXXXX
            Case "7"
                pattern = "^\d{11}$" ' Formato: XXXXXXXXXXX
        End Select


        Dim regex As New Regex(pattern)

        Return regex.IsMatch(phoneNumber)
    End Function


    ''' <summary>
    ''' Same digit filter as ProcesarRIF; Char.IsDigit keeps decimal digits from any script, not
    ''' only 0 to 9, and null input throws when the loop starts.
    ''' </summary>
    Friend Function ExtraerDigitosNumericos(textoEntrada As String) As String
        Dim resultado = New StringBuilder()

        For Each caracter In textoEntrada
            If Char.IsDigit(caracter) Then
                resultado.Append(caracter)
            End If
        Next

        Return resultado.ToString()
    End Function

    ''' <summary>
    ''' Returns "0" when the folder exists after the call and a message starting with "Error:"
    ''' otherwise, so callers compare the result with "0". CreateDirectory also creates any missing
    ''' parent folders on the way.
    ''' </summary>
    Public Function CrearDirectorio(rutaDirectorio As String) As String
        Try
            ' Intentamos crear el directorio.
            ' Si ya existe, esta línea no genera error ni hace nada.
            Directory.CreateDirectory(rutaDirectorio)

            ' Ahora, confirmamos que el directorio realmente existe.
            If Not Directory.Exists(rutaDirectorio) Then
                ' Si, por alguna razón, no existe, retornamos un mensaje de error.
                Return String.Format("Error: No fue posible verificar la creación del directorio '{0}' después del intento.", rutaDirectorio)
            End If

            ' Si llegamos aquí, todo salió bien.
            Return "0"

        Catch ex As Exception
            ' Si se produce alguna excepción durante el proceso de creación,
            ' retornamos un mensaje detallado del error.
            Return String.Format("Error: No es posible crear el directorio '{0}'. Detalles: {1} {2}", rutaDirectorio, Environment.NewLine, ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' Returns an image the caller can dispose: the article picture fetched through WsImagenes and
    ''' ClientHttp, or a clone of the built-in placeholder when the service gives no address, the
    ''' address contains "no-disponible", the download is 150 bytes or less, or any step throws. It
    ''' points the shared WsImagenes at ConfigPOS.Interfaces.UrlRepositorioImagenes with a 3-second
    ''' timeout, settings that remain on that proxy for later calls.
    ''' </summary>
    Public Function CargarImagenArticulo(codArticulo As String) As Image

        Dim imagenPorDefecto As Image = Nothing

        Try
            WsImagenes.Url = ConfigPOS.Interfaces.UrlRepositorioImagenes
            WsImagenes.Timeout = 3000
            Dim imageUrl As String = WsImagenes.U_VerificarImagenArticuloAutoservicio(codArticulo)
            If Not String.IsNullOrWhiteSpace(imageUrl) AndAlso Not imageUrl.ToLower.Contains("no-disponible") Then
                Dim imageBytes As Byte() = ClientHttp.GetByteArrayAsync(imageUrl).GetAwaiter().GetResult()
                If imageBytes IsNot Nothing AndAlso imageBytes.Length > 150 Then
                    Using ms As New MemoryStream(imageBytes)
                        ' Image.FromStream keeps reading from its stream, so the picture is cloned
                        ' before the Using blocks dispose the stream and the original;
                        ' validateImageData True makes a corrupt download throw here and fall back
                        ' to the placeholder.
                        Using img As Image = Image.FromStream(ms, True, True)
                            imagenPorDefecto = CType(img.Clone(), Image)
                        End Using
                    End Using
                End If
            End If
        Catch ex As Exception

        End Try

        If imagenPorDefecto Is Nothing Then
            imagenPorDefecto = CType(My.Resources.Resources.Imagen.Clone(), Image)
        End If

        Return imagenPorDefecto
    End Function

    ' Obtiene la hora del servidor, pero cuando ocurre una excepcion, obtiene la hora del cliente
    Friend Function GetServerTimeOrDefault() As Date
        Try
            Return Ws.GetFechaServidor
        Catch ex As Exception
            Return CDate(Now)
        End Try
    End Function


    ''' <summary>
    ''' KeyDown filter for decimal entry. Any key with a modifier held, Shift included, is
    ''' suppressed. Top-row digits pass because their key codes 48 to 57 equal the character codes
    ''' of "0" to "9"; keypad digits, codes 96 to 105, convert to letters and so are listed
    ''' explicitly. Comma, period and keypad decimal are allowed only while the text holds neither
    ''' separator, so at most one can be typed; sender needs a Text property, read late-bound.
    ''' </summary>
    Friend Sub SoloNum(ByRef sender As Object, ByVal e As KeyEventArgs)
        If e.Modifiers Then
            e.SuppressKeyPress = True
        Else
            If InStr(sender.text, ",") <> 0 Or
               InStr(sender.text, ".") <> 0 Then

                If Not IsNumeric(Chr(CInt(e.KeyCode))) And
               Not e.KeyCode = Keys.Delete And
               Not e.KeyCode = Keys.Back And
               Not e.KeyCode = Keys.Left And
               Not e.KeyCode = Keys.Right And
               Not e.KeyCode = Keys.NumPad1 And
               Not e.KeyCode = Keys.NumPad2 And
               Not e.KeyCode = Keys.NumPad3 And
               Not e.KeyCode = Keys.NumPad4 And
               Not e.KeyCode = Keys.NumPad5 And
               Not e.KeyCode = Keys.NumPad6 And
               Not e.KeyCode = Keys.NumPad7 And
               Not e.KeyCode = Keys.NumPad8 And
               Not e.KeyCode = Keys.NumPad9 And
               Not e.KeyCode = Keys.NumPad0 Then
                    e.SuppressKeyPress = True
                End If
            Else
                If Not IsNumeric(Chr(CInt(e.KeyCode))) And
               Not e.KeyCode = Keys.Delete And
               Not e.KeyCode = Keys.Back And
               Not e.KeyCode = Keys.Left And
               Not e.KeyCode = Keys.Right And
               Not e.KeyCode = Keys.OemPeriod And
               Not e.KeyCode = Keys.Oemcomma And
               Not e.KeyCode = Keys.Decimal And
               Not e.KeyCode = Keys.NumPad1 And
               Not e.KeyCode = Keys.NumPad2 And
               Not e.KeyCode = Keys.NumPad3 And
               Not e.KeyCode = Keys.NumPad4 And
               Not e.KeyCode = Keys.NumPad5 And
               Not e.KeyCode = Keys.NumPad6 And
               Not e.KeyCode = Keys.NumPad7 And
               Not e.KeyCode = Keys.NumPad8 And
               Not e.KeyCode = Keys.NumPad9 And
               Not e.KeyCode = Keys.NumPad0 Then
                    e.SuppressKeyPress = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' KeyDown filter built like SoloNum: modifier combinations are suppressed and digits, keypad
    ''' digits, Delete, Backspace and the left and right arrows pass, with separators accepted or
    ''' refused by which branch the separators already in the text select.
    ''' </summary>
    Friend Sub SoloNumEntero(ByRef sender As Object, ByVal e As KeyEventArgs)
        If e.Modifiers Then
            e.SuppressKeyPress = True
        Else
            If InStr(sender.text, ",") = 0 Or
              InStr(sender.text, ".") = 0 Then

                If Not IsNumeric(Chr(CInt(e.KeyCode))) And
              Not e.KeyCode = Keys.Delete And
              Not e.KeyCode = Keys.Back And
              Not e.KeyCode = Keys.Left And
              Not e.KeyCode = Keys.Right And
              Not e.KeyCode = Keys.NumPad1 And
              Not e.KeyCode = Keys.NumPad2 And
              Not e.KeyCode = Keys.NumPad3 And
              Not e.KeyCode = Keys.NumPad4 And
              Not e.KeyCode = Keys.NumPad5 And
              Not e.KeyCode = Keys.NumPad6 And
              Not e.KeyCode = Keys.NumPad7 And
              Not e.KeyCode = Keys.NumPad8 And
              Not e.KeyCode = Keys.NumPad9 And
              Not e.KeyCode = Keys.NumPad0 Then
                    e.SuppressKeyPress = True
                End If
            Else
                If Not IsNumeric(Chr(CInt(e.KeyCode))) And
              Not e.KeyCode = Keys.Delete And
              Not e.KeyCode = Keys.Back And
              Not e.KeyCode = Keys.Left And
              Not e.KeyCode = Keys.Right And
              Not e.KeyCode = Keys.OemPeriod And
              Not e.KeyCode = Keys.Oemcomma And
              Not e.KeyCode = Keys.Decimal And
              Not e.KeyCode = Keys.NumPad1 And
              Not e.KeyCode = Keys.NumPad2 And
              Not e.KeyCode = Keys.NumPad3 And
              Not e.KeyCode = Keys.NumPad4 And
              Not e.KeyCode = Keys.NumPad5 And
              Not e.KeyCode = Keys.NumPad6 And
              Not e.KeyCode = Keys.NumPad7 And
              Not e.KeyCode = Keys.NumPad8 And
              Not e.KeyCode = Keys.NumPad9 And
              Not e.KeyCode = Keys.NumPad0 Then
                    e.SuppressKeyPress = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' KeyDown filter for identity numbers: only digits, keypad digits, Delete, Backspace and the
    ''' horizontal arrows pass, no separator is ever accepted, and nothing passes while a modifier
    ''' key is held.
    ''' </summary>
    Friend Sub DigitosCedula(ByRef sender As Object, ByVal e As KeyEventArgs)
        If e.Modifiers Then
            e.SuppressKeyPress = True
        Else
            If Not IsNumeric(Chr(CInt(e.KeyCode))) And
              Not e.KeyCode = Keys.Delete And
              Not e.KeyCode = Keys.Back And
              Not e.KeyCode = Keys.Left And
              Not e.KeyCode = Keys.Right And
              Not e.KeyCode = Keys.NumPad1 And
              Not e.KeyCode = Keys.NumPad2 And
              Not e.KeyCode = Keys.NumPad3 And
              Not e.KeyCode = Keys.NumPad4 And
              Not e.KeyCode = Keys.NumPad5 And
              Not e.KeyCode = Keys.NumPad6 And
              Not e.KeyCode = Keys.NumPad7 And
              Not e.KeyCode = Keys.NumPad8 And
              Not e.KeyCode = Keys.NumPad9 And
              Not e.KeyCode = Keys.NumPad0 Then
                e.SuppressKeyPress = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Being a KeyPress handler, unlike the KeyDown filters above, it can replace the character
    ''' itself, so a period from any keyboard layout reaches the box as a comma.
    ''' </summary>
    Friend Sub DecimalPointComa(ByRef sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        '' Est2 par2 el issue de las maquinas con configuraciones internacinales distintas al formato venezolano
        ' Esto verifica que se haya presionado el punto y en ese caso lo mapea a la coma
        If e.KeyChar.ToString = "." Then
            e.KeyChar = ","
        End If
    End Sub


    '/* * * * * * * * * * * * * * * Funciones del POS * * * * * * * * * * * * * * *  */

    '***********************************************************************************************************
    '' Formateo de Grid

    'Formato para distintos grid

    Friend Sub FormatearGrid(ByVal DgView As DataGridView)
        ' Applies the shared grid look: header and row styles come from GlobalStyles under the
        ' "BentoAzul" key, headers are 35 high and rows created afterwards 28, with no row headers
        ' and single selection. EnableHeadersVisualStyles must be False first or the header style
        ' is ignored in favour of the visual theme; the selection colours are set last, on the
        ' style just assigned, so they override what it carried.
        Dim ColumnaDgView As DataGridViewColumn
        Dim style As New DataGridViewCellStyle

        DgView.EnableHeadersVisualStyles = False

        DgView.ColumnHeadersDefaultCellStyle = GlobalStyles.EstiloCabeceraGrd("BentoAzul")
        DgView.DefaultCellStyle = GlobalStyles.EstiloFilaGrd("BentoAzul")

        DgView.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DgView.ColumnHeadersHeight = 35

        DgView.RowTemplate.Height = 28
        DgView.BackgroundColor = Color.White

        DgView.CellBorderStyle = DataGridViewCellBorderStyle.Raised
        DgView.RowHeadersVisible = False
        DgView.MultiSelect = False

        DgView.DefaultCellStyle.SelectionBackColor = Color.FromArgb(179, 218, 255)
        DgView.DefaultCellStyle.SelectionForeColor = Color.Black
    End Sub
    '***********************************************************************************************************

    '***********************************************************************************************************
    '' Función para resaltar los campos de texto cuando obtienen el foco
    Friend Sub FocoTexto(ByVal Texto As TextBox, ByVal Caso As Integer)

        ' Caso 1 greys the box and selects its text, Caso 2 restores white, and any other value
        ' changes nothing; FocoTextoLogin, FocoMascara, FocoFecha and FocoCombo repeat the same
        ' two cases.
        Select Case Caso
            Case 1
                Texto.BackColor = Color.FromArgb(224, 224, 224)
                Texto.SelectAll()
            Case 2
                Texto.BackColor = Color.White
        End Select


    End Sub
    ''' <summary>
    ''' Same body as FocoTexto, offered as a separate entry point for login boxes.
    ''' </summary>
    Friend Sub FocoTextoLogin(ByVal Texto As TextBox, ByVal Caso As Integer)

        Select Case Caso
            Case 1
                Texto.BackColor = Color.FromArgb(224, 224, 224)
                Texto.SelectAll()
            Case 2
                Texto.BackColor = Color.White
        End Select


    End Sub
    ''' <summary>
    ''' Masked-box version of FocoTexto with identical colours and the same two cases.
    ''' </summary>
    Friend Sub FocoMascara(ByVal Texto As MaskedTextBox, ByVal Caso As Integer)

        Select Case Caso
            Case 1
                Texto.BackColor = Color.FromArgb(224, 224, 224)
                Texto.SelectAll()
            Case 2
                Texto.BackColor = Color.White
        End Select


    End Sub

    ''' <summary>
    ''' Sends an audit record through the shared Ws service and keeps its reply in
    ''' ResultadoAuditoria. The service takes the date second, before module and action, unlike this
    ''' method's own order. Every exception is swallowed, so a failed audit never interrupts the
    ''' caller.
    ''' </summary>
    Friend Sub CreateAuditoria(ByVal Usuario As String, ByVal Modulo As String, ByVal Accion As String, ByVal Fecha As DateTime, ByVal TipoAccion As String, ByVal Aprobado As String)
        Try

            ResultadoAuditoria = Ws.CreateAuditoria(Usuario, Fecha, Modulo, Accion, TipoAccion, Aprobado)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Passes the eleven values to Ws.CreateAuditoriaVentasFueraExistencia in the same order they
    ''' arrive; errors are swallowed and ResultadoAuditoriaExis then keeps its previous value.
    ''' </summary>
    Friend Sub CreateAuditoria_VentasFueraExistencia(ByVal IdUsuario As String,
                                                     ByVal Sucursal As String,
                                                     ByVal NroDocumento As String,
                                                     ByVal CodBarra As String,
                                                     ByVal Descripcion As String,
                                                     ByVal Cantidad As Decimal,
                                                     ByVal Existencia As Decimal,
                                                     ByVal Fecha As DateTime,
                                                     ByVal AprobadoPor As String,
                                                     ByVal Modulo As String,
                                                     ByVal CodArticulo As String)
        Try
            ResultadoAuditoriaExis = Ws.CreateAuditoriaVentasFueraExistencia(IdUsuario, Sucursal, NroDocumento, CodBarra, Descripcion, Cantidad, Existencia, Fecha, AprobadoPor, Modulo, CodArticulo)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Date-input version of the focus highlight; it changes only the background style and selects
    ''' nothing.
    ''' </summary>
    Friend Sub FocoFecha(ByVal Fecha As DevComponents.Editors.DateTimeAdv.DateTimeInput, ByVal Caso As Integer)

        Select Case Caso
            Case 1
                Fecha.BackgroundStyle.BackColor = Color.FromArgb(224, 224, 224)
            Case 2
                Fecha.BackgroundStyle.BackColor = Color.White
        End Select

    End Sub

    ''' <summary>
    ''' Sets FocusHighlightColor rather than BackColor, so Caso 2 makes the highlight white instead
    ''' of removing it.
    ''' </summary>
    Friend Sub FocoCombo(ByVal Combo As DevComponents.DotNetBar.Controls.ComboBoxEx, ByVal Caso As Integer)

        Select Case Caso
            Case 1
                Combo.FocusHighlightColor = Color.FromArgb(224, 224, 224)
            Case 2
                Combo.FocusHighlightColor = Color.White
        End Select

    End Sub

    ''' <summary>
    ''' Writes a default server list, one entry named LOCAL pointing at a web service on the local
    ''' machine, to config_file.xml beside the executable, replacing any existing file. The
    ''' NewDataSet root holding one Servidores element gives the shape DataSet.ReadXml infers as a
    ''' Servidores table with columns Servidor and URL.
    ''' </summary>
    Friend Sub Create_config_file()

        Dim xmlDoc As New XDocument(New XDeclaration("1.0", Nothing, "yes"))
        xmlDoc.Add(New XElement("NewDataSet"))
        xmlDoc.Element("NewDataSet").Add(New XElement("Servidores"))
        xmlDoc.Element("NewDataSet").Element("Servidores").Add(New XElement("Servidor", "LOCAL"))
        xmlDoc.Element("NewDataSet").Element("Servidores").Add(New XElement("URL", "http://Localhost/Pos/FRONTWS.asmx"))
        My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath & "\config_file.xml", xmlDoc.ToString(), False)

    End Sub


    ''' <summary>
    ''' Writes an HW element with empty SERIAL, FechaExp and A children, replacing any existing
    ''' file. The relative name "HW.xml" resolves against the current working directory rather than
    ''' My.Application.Info.DirectoryPath.
    ''' </summary>
    Friend Sub Create_config_fileHD()

        Dim xmlDoc As New XDocument(New XDeclaration("1.0", Nothing, "yes"))
        xmlDoc.Add(New XElement("NewDataSet"))
        xmlDoc.Element("NewDataSet").Add(New XElement("HW"))
        xmlDoc.Element("NewDataSet").Element("HW").Add(New XElement("SERIAL", ""))
        xmlDoc.Element("NewDataSet").Element("HW").Add(New XElement("FechaExp", ""))
        xmlDoc.Element("NewDataSet").Element("HW").Add(New XElement("A", ""))
        My.Computer.FileSystem.WriteAllText("HW.xml", xmlDoc.ToString(), False)
    End Sub
    '/* * * * * * * * * * * * * * * Impresoras Fiscales * * * * * * * * * * * * * * *  */


    ''' <summary>Durations for Show_Progress; Infinity keeps the splash until CerrarSplashRobusto.</summary>
    Friend Enum progress_bar
        Infinity = -1
    End Enum

    ''' <summary>
    ''' Starts splash.exe from the program folder with the message and the duration as arguments,
    ''' reusing the shared myprocess object; progress_bar.Infinity passes -1. A failure to launch is
    ''' swallowed, so the caller continues without a splash.
    ''' </summary>
    Friend Sub Show_Progress(ByVal Message As String, ByVal Duration As Integer)
        Try

            myprocess.StartInfo.FileName = My.Application.Info.DirectoryPath + "\splash.exe"


            ' The message is wrapped in double quotes so it reaches splash.exe as one argument
            ' despite its spaces, with the duration after a space: Show_Progress(msg_processing,
            ' 30) passes "Procesando transacción" 30.
            Message = Chr(34) + Message + Chr(34) + " " + CStr(Duration)
            myprocess.StartInfo.Arguments = Message
            Dim waitTime As Integer = 1000
            Dim fechaInicio As DateTime = DateTime.Now


            ' Execute the specified application
            Try
                myprocess.Start()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Ends the splash Show_Progress last started, killing it when ConfigPOS.ForzarCierreSplash is
    ''' True or otherwise writing the current time to the signal file. If myprocess never started a
    ''' process, HasExited throws InvalidOperationException and the catch turns the call into a
    ''' no-op, so it can be called whether or not a splash is up.
    ''' </summary>
    Public Sub CerrarSplashRobusto()

        Try
            If Not IsNothing(myprocess) Then
                If myprocess.HasExited = False Then

                    If ConfigPOS.ForzarCierreSplash = True Then
                        myprocess.Kill()
                    Else
                        File.WriteAllText(CERRAR_SPLASH_SIGNAL, DateTime.Now.ToString())
                    End If
                End If
            End If
        Catch ex As Exception
            ' Ignora cualquier error relacionado con el cierre del proceso
        End Try
    End Sub


    ' Imprimir el Voucher con las formas de Pago al Momento de emitir una Factura
    ' Esta Funcion es llamada Cuando Cierra la Macro-Forma de Cobros , para imprimir las formas de
    ' Pago que se utilizaron para saldar la deuada de la Factura.
    Public Sub ImprimirVoucher(ByVal nombreVoucher As String, Optional Cierre As Boolean = False)

        ' Prints the voucher text stored in the file nombreVoucher on the device chosen by
        ' ConfigCaja.TipoImpresoraVoucher: "1", "2" or "FISCAL" use the fiscal printer, "3", "4"
        ' or "TICKET" the ticket form, anything else prints nothing. Types "2" and "4" print only
        ' when Cierre is True, so with those settings a call without it returns at once. Failures
        ' are shown in message boxes, never thrown; an unreadable file ends in the outer catch
        ' message.
        Try
            Dim tipoImprimir As String = ""
            Dim tipoImpresoraVoucher As String = ConfigCaja.TipoImpresoraVoucher.Trim.ToUpper
            Select Case tipoImpresoraVoucher
                Case "2", "4"
                    If Not Cierre Then Exit Sub
            End Select
            Select Case tipoImpresoraVoucher
                Case "1", "2", "Fiscal".ToUpper
                    tipoImprimir = "Fiscal"
                Case "3", "4", "Ticket".ToUpper
                    tipoImprimir = "Ticket"
                Case Else
                    Exit Sub
            End Select
            Show_Progress(msg_processing, 30)
            Dim VoucherCompleto As String = ""

            If UCase(tipoImprimir) = UCase("Fiscal") Then

                VoucherCompleto = My.Computer.FileSystem.ReadAllText(nombreVoucher)

                Select Case UCase(ConfigCaja.ModeloImpresora)

                ' Each fiscal branch closes the port first and ignores errors, so a port left open
                ' by an earlier operation is released before opening; then it opens, checks status
                ' where the driver offers it, prints and closes.
                Case UCase("Factory HKA")
                    Try
                        ImpresionHKA.CerrarPuertoFHKA()

                    Catch ex As Exception
                    End Try

                    If ImpresionHKA.AbrirPuertoFHKA(ConfigCaja.PuertoImpresora) Then

                        Dim statuscaja = 0
                        Dim statusimpresora = 0
                        Dim ErrorEstatus As String = ""

                        ' ValidarStatus fills statuscaja and statusimpresora, and on failure
                        ' ErrorPrinter turns those two codes into the text shown. A print failure
                        ' after a good status shows a message and still closes the port.
                        If ImpresionHKA.ValidarStatus(statuscaja, statusimpresora) = True Then

                            If ImpresionHKA.Voucher(VoucherCompleto) = False Then
                                FrmMensaje_SoloAceptar.Show("Ha ocurrido un error al intentar imprimir el voucher", "Información del Sistema")
                            End If
                            ImpresionHKA.CerrarPuertoFHKA()
                        Else
                            ErrorEstatus = ImpresionHKA.ErrorPrinter(statuscaja, statusimpresora)
                            Try
                                CerrarSplashRobusto()
                            Catch
                            End Try
                            FrmMensaje_SoloAceptar.Show("Error en Impresora Fiscal: " & vbCrLf & ErrorEstatus, "Información del sistema")
                            ImpresionHKA.CerrarPuertoFHKA()
                            Exit Sub
                        End If
                    Else
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                        FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                        Exit Sub
                    End If

                Case UCase("VMAX")
                    Try
                        ImpresionVMAX.CerrarpuertoVMAX()
                    Catch ex As Exception

                    End Try

                    ' AbrirpuertoVMAX signals success with 0, not True; when it fails nothing is
                    ' shown and the method falls through to close the splash.
                    If ImpresionVMAX.AbrirpuertoVMAX(ConfigCaja.PuertoImpresora) = 0 Then
                        If ImpresionVMAX.Voucher(VoucherCompleto) = True Then
                            ImpresionVMAX.CerrarpuertoVMAX()
                        Else
                            FrmMensaje_SoloAceptar.Show("Error Imprimiendo voucher en la impresora, por favor verifique", msg_app_error)
                            ImpresionVMAX.CerrarpuertoVMAX()
                        End If
                    End If


                Case UCase("Desarrollos PNP")

' Retry loop: when Voucher reports failure the cashier is asked whether it printed anyway. Answer
' 1 (SI) closes the port and moves on; any other answer closes it and jumps back to reopen and
' print again, for as long as the cashier answers NO. If the port does not open the branch ends
' silently.
TryPrint3:
                    If ImpresionPNP.AbrirpuertoPNP(ConfigCaja.PuertoImpresora) = True Then

                        If ImpresionPNP.Voucher(VoucherCompleto) = True Then

                            ImpresionPNP.CerrarpuertoPNP()

                        ElseIf FrmMensaje_AceptarCancelar.Show("¿SE IMPRIMIÒ EL VOUCHER CORRECTAMENTE?", "Información del Sistema", "SI", "NO") = 1 Then
                            ImpresionPNP.CerrarpuertoPNP()
                        Else
                            ImpresionPNP.CerrarpuertoPNP()
                            GoTo TryPrint3
                        End If
                    End If

                ' This model label has an empty branch, so the Select ends without printing
                ' anything for it.
                Case UCase("TORBEVO")
                Case UCase("BemaTech")
                    Try
                        ImpresionBemaTech.CerrarPuertoBemaTech()
                    Catch ex As Exception
                    End Try
                    If ImpresionBemaTech.AbrirPuertoBemaTech(ConfigCaja.PuertoImpresora) = True Then
                        If ImpresionBemaTech.Voucher(VoucherCompleto) = True Then
                            ImpresionBemaTech.CerrarPuertoBemaTech()
                        Else
                            FrmMensaje_SoloAceptar.Show("Error Imprimiendo voucher en la impresora, por favor verifique", msg_app_error)
                            ImpresionBemaTech.CerrarPuertoBemaTech()
                        End If
                    Else
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                        FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                        Exit Sub
                    End If

                ' The ImpresionAEG path handles no port here and closes the splash itself on both
                ' outcomes, returning early only on failure.
                Case UCase("AEG")
                    If ImpresionAEG.Voucher(VoucherCompleto) = True Then
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                    Else
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                        FrmMensaje_SoloAceptar.Show("Error Imprimiendo voucher en la impresora, por favor verifique", msg_app_error)
                        Exit Sub
                    End If

                End Select



            ElseIf UCase(tipoImprimir) = UCase("Ticket") Then

                VoucherCompleto = My.Computer.FileSystem.ReadAllText(nombreVoucher)
                Try
                    ' Ticket output goes through a modal Frm_PrintDocTicket given Caso
                    ' "VoucherMercahnt" and the voucher text, placed at the bottom of the working
                    ' area of the screen showing Frm_Main, 5 pixels past its left edge.
                    Dim FormImpresion As New Frm_PrintDocTicket

                    FormImpresion.DatosImpresion = Nothing
                    FormImpresion.Caso = "VoucherMercahnt"
                    FormImpresion.tempMensajeVoucher = VoucherCompleto
                    FormImpresion.TopMost = True
                    FormImpresion.StartPosition = FormStartPosition.Manual

                    Dim r As Rectangle = Screen.GetWorkingArea(Frm_Main)
                    FormImpresion.Location = New Point(r.Left - 5, r.Bottom - FormImpresion.Height)

                    FormImpresion.ShowDialog()

                Catch ex As Exception
                    FrmMensaje_SoloAceptar.Show("Error Imprimiendo voucher en la impresora, por favor verifique", msg_app_error)
                End Try

            End If
            Try
                ' Reached by every branch that did not exit early, closing the splash shown at the
                ' start.
                CerrarSplashRobusto()
            Catch
            End Try

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show("Error Imprimiendo voucher: " & ex.Message, msg_app_error)
        End Try

    End Sub

    ''' <summary>
    ''' Prints the voucher text passed in, with the same device selection and per-model steps as
    ''' ImprimirVoucher, but calling each driver's VoucherSitef and giving the ticket form Caso
    ''' "VoucherSitef". There is no Cierre parameter, so types "2" and "4" print on every call.
    ''' </summary>
    Public Sub ImprimirVoucherSitef(ByVal mensajeVoucher As String)

        Try
            Dim tipoImprimir As String = ""
            Select Case ConfigCaja.TipoImpresoraVoucher.Trim.ToUpper
                Case "1", "2", "Fiscal".ToUpper
                    tipoImprimir = "Fiscal"

                Case "3", "4", "Ticket".ToUpper
                    tipoImprimir = "Ticket"
                Case Else
                    Exit Sub
            End Select
            Show_Progress(msg_processing, 30)

            If UCase(tipoImprimir) = UCase("Fiscal") Then

                Select Case UCase(ConfigCaja.ModeloImpresora)
                Case UCase("Factory HKA")
                    Try
                        ImpresionHKA.CerrarPuertoFHKA()

                    Catch ex As Exception
                    End Try

                    If ImpresionHKA.AbrirPuertoFHKA(ConfigCaja.PuertoImpresora) Then

                        Dim statuscaja = 0
                        Dim statusimpresora = 0
                        Dim ErrorEstatus As String = ""

                        If ImpresionHKA.ValidarStatus(statuscaja, statusimpresora) = True Then

                            If ImpresionHKA.VoucherSitef(mensajeVoucher) = False Then
                                FrmMensaje_SoloAceptar.Show("Ha ocurrido un error al intentar imprimir el voucher", "Información del Sistema")
                            End If
                            ImpresionHKA.CerrarPuertoFHKA()
                        Else
                            ErrorEstatus = ImpresionHKA.ErrorPrinter(statuscaja, statusimpresora)
                            Try
                                CerrarSplashRobusto()
                            Catch
                            End Try
                            FrmMensaje_SoloAceptar.Show("Error en Impresora Fiscal: " & vbCrLf & ErrorEstatus, "Información del sistema")
                            ImpresionHKA.CerrarPuertoFHKA()
                            Exit Sub
                        End If
                    Else
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                        FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                        Exit Sub
                    End If

                Case UCase("VMAX")

                    Try
                        ImpresionVMAX.CerrarpuertoVMAX()
                    Catch ex As Exception

                    End Try

                    If ImpresionVMAX.AbrirpuertoVMAX(ConfigCaja.PuertoImpresora) = 0 Then
                        If ImpresionVMAX.VoucherSitef(mensajeVoucher) = True Then
                            ImpresionVMAX.CerrarpuertoVMAX()
                        Else
                            FrmMensaje_SoloAceptar.Show("Error Imprimiendo voucher en la impresora, por favor verifique", msg_app_error)
                            ImpresionVMAX.CerrarpuertoVMAX()
                        End If
                    End If


                Case UCase("Desarrollos PNP")

TryPrint3:
                    If ImpresionPNP.AbrirpuertoPNP(ConfigCaja.PuertoImpresora) = True Then

                        If ImpresionPNP.VoucherSitef(mensajeVoucher) = True Then

                            ImpresionPNP.CerrarpuertoPNP()

                        ElseIf FrmMensaje_AceptarCancelar.Show("¿SE IMPRIMIÒ EL VOUCHER CORRECTAMENTE?", "Información del Sistema", "SI", "NO") = 1 Then
                            ImpresionPNP.CerrarpuertoPNP()
                        Else
                            ImpresionPNP.CerrarpuertoPNP()
                            GoTo TryPrint3
                        End If
                    End If

                Case UCase("TORBEVO")
                Case UCase("BemaTech")
                    Try
                        ImpresionBemaTech.CerrarPuertoBemaTech()
                    Catch ex As Exception
                    End Try
                    If ImpresionBemaTech.AbrirPuertoBemaTech(ConfigCaja.PuertoImpresora) = True Then
                        If ImpresionBemaTech.VoucherSitef(mensajeVoucher) = True Then
                            ImpresionBemaTech.CerrarPuertoBemaTech()
                        Else
                            FrmMensaje_SoloAceptar.Show("Error Imprimiendo voucher en la impresora, por favor verifique", msg_app_error)
                            ImpresionBemaTech.CerrarPuertoBemaTech()
                        End If
                    Else
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                        FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                        Exit Sub
                    End If

                Case UCase("AEG")
                    If ImpresionAEG.VoucherSitef(mensajeVoucher) = True Then
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                    Else
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                        FrmMensaje_SoloAceptar.Show("Error Imprimiendo voucher en la impresora, por favor verifique", msg_app_error)
                        Exit Sub
                    End If

                End Select



            ElseIf UCase(tipoImprimir) = UCase("Ticket") Then
                Try
                    Dim FormImpresion As New Frm_PrintDocTicket

                    FormImpresion.DatosImpresion = Nothing
                    FormImpresion.Caso = "VoucherSitef"
                    FormImpresion.tempMensajeVoucher = mensajeVoucher
                    FormImpresion.TopMost = True
                    FormImpresion.StartPosition = FormStartPosition.Manual

                    Dim r As Rectangle = Screen.GetWorkingArea(Frm_Main)
                    FormImpresion.Location = New Point(r.Left - 5, r.Bottom - FormImpresion.Height)

                    FormImpresion.ShowDialog()

                Catch ex As Exception
                    FrmMensaje_SoloAceptar.Show("Error Imprimiendo voucher en la impresora, por favor verifique", msg_app_error)
                End Try

            End If
            Try
                CerrarSplashRobusto()
            Catch
            End Try
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show("Error Imprimiendo voucher: " & ex.Message, msg_app_error)
        End Try
    End Sub

    ''' <summary>
    ''' Prints the voucher text passed in with the same device selection and per-model steps as
    ''' ImprimirVoucher, calling each driver's VoucherInstaPago and giving the ticket form Caso
    ''' "VoucherInstaPago". It has no Cierre filter, so types "2" and "4" print on every call.
    ''' </summary>
    Public Sub ImprimirVoucherInstaPago(ByVal mensajeVoucher As String)

        Try
            Dim tipoImprimir As String = ""
            Select Case ConfigCaja.TipoImpresoraVoucher.Trim.ToUpper
                Case "1", "2", "Fiscal".ToUpper
                    tipoImprimir = "Fiscal"

                Case "3", "4", "Ticket".ToUpper
                    tipoImprimir = "Ticket"
                Case Else
                    Exit Sub
            End Select
            Show_Progress(msg_processing, 30)

            If UCase(tipoImprimir) = UCase("Fiscal") Then

                Select Case UCase(ConfigCaja.ModeloImpresora)
                    Case UCase("Factory HKA")
                        Try
                            ImpresionHKA.CerrarPuertoFHKA()

                        Catch ex As Exception
                        End Try

                        If ImpresionHKA.AbrirPuertoFHKA(ConfigCaja.PuertoImpresora) Then

                            Dim statuscaja = 0
                            Dim statusimpresora = 0
                            Dim ErrorEstatus As String = ""

                            If ImpresionHKA.ValidarStatus(statuscaja, statusimpresora) = True Then

                                If ImpresionHKA.VoucherInstaPago(mensajeVoucher) = False Then
                                    FrmMensaje_SoloAceptar.Show("Ha ocurrido un error al intentar imprimir el voucher", "Información del Sistema")
                                End If
                                ImpresionHKA.CerrarPuertoFHKA()
                            Else
                                ErrorEstatus = ImpresionHKA.ErrorPrinter(statuscaja, statusimpresora)
                                Try
                                    CerrarSplashRobusto()
                                Catch
                                End Try
                                FrmMensaje_SoloAceptar.Show("Error en Impresora Fiscal: " & vbCrLf & ErrorEstatus, "Información del sistema")
                                ImpresionHKA.CerrarPuertoFHKA()
                                Exit Sub
                            End If
                        Else
                            Try
                                CerrarSplashRobusto()
                            Catch
                            End Try
                            FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                            Exit Sub
                        End If

                    Case UCase("VMAX")

                        Try
                            ImpresionVMAX.CerrarpuertoVMAX()
                        Catch ex As Exception

                        End Try

                        If ImpresionVMAX.AbrirpuertoVMAX(ConfigCaja.PuertoImpresora) = 0 Then
                            If ImpresionVMAX.VoucherInstaPago(mensajeVoucher) = True Then
                                ImpresionVMAX.CerrarpuertoVMAX()
                            Else
                                FrmMensaje_SoloAceptar.Show("Error Imprimiendo voucher en la impresora, por favor verifique", msg_app_error)
                                ImpresionVMAX.CerrarpuertoVMAX()
                            End If
                        End If


                    Case UCase("Desarrollos PNP")

TryPrint3:
                        If ImpresionPNP.AbrirpuertoPNP(ConfigCaja.PuertoImpresora) = True Then

                            If ImpresionPNP.VoucherInstaPago(mensajeVoucher) = True Then

                                ImpresionPNP.CerrarpuertoPNP()

                            ElseIf FrmMensaje_AceptarCancelar.Show("¿SE IMPRIMIÒ EL VOUCHER CORRECTAMENTE?", "Información del Sistema", "SI", "NO") = 1 Then
                                ImpresionPNP.CerrarpuertoPNP()
                            Else
                                ImpresionPNP.CerrarpuertoPNP()
                                GoTo TryPrint3
                            End If
                        End If

                    Case UCase("TORBEVO")
                    Case UCase("BemaTech")
                        Try
                            ImpresionBemaTech.CerrarPuertoBemaTech()
                        Catch ex As Exception
                        End Try
                        If ImpresionBemaTech.AbrirPuertoBemaTech(ConfigCaja.PuertoImpresora) = True Then
                            If ImpresionBemaTech.VoucherInstaPago(mensajeVoucher) = True Then
                                ImpresionBemaTech.CerrarPuertoBemaTech()
                            Else
                                FrmMensaje_SoloAceptar.Show("Error Imprimiendo voucher en la impresora, por favor verifique", msg_app_error)
                                ImpresionBemaTech.CerrarPuertoBemaTech()
                            End If
                        Else
                            Try
                                CerrarSplashRobusto()
                            Catch
                            End Try
                            FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                            Exit Sub
                        End If

                    Case UCase("AEG")
                        If ImpresionAEG.VoucherInstaPago(mensajeVoucher) = True Then
                            Try
                                CerrarSplashRobusto()
                            Catch
                            End Try
                        Else
                            Try
                                CerrarSplashRobusto()
                            Catch
                            End Try
                            FrmMensaje_SoloAceptar.Show("Error Imprimiendo voucher en la impresora, por favor verifique", msg_app_error)
                            Exit Sub
                        End If

                End Select



            ElseIf UCase(tipoImprimir) = UCase("Ticket") Then
                Try
                    Dim FormImpresion As New Frm_PrintDocTicket

                    FormImpresion.DatosImpresion = Nothing
                    FormImpresion.Caso = "VoucherInstaPago"
                    FormImpresion.tempMensajeVoucher = mensajeVoucher
                    FormImpresion.TopMost = True
                    FormImpresion.StartPosition = FormStartPosition.Manual

                    Dim r As Rectangle = Screen.GetWorkingArea(Frm_Main)
                    FormImpresion.Location = New Point(r.Left - 5, r.Bottom - FormImpresion.Height)

                    FormImpresion.ShowDialog()

                Catch ex As Exception
                    FrmMensaje_SoloAceptar.Show("Error Imprimiendo voucher en la impresora, por favor verifique", msg_app_error)
                End Try

            End If
            Try
                CerrarSplashRobusto()
            Catch
            End Try
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show("Error Imprimiendo voucher: " & ex.Message, msg_app_error)
        End Try
    End Sub


    ''' <summary>
    ''' Prints a donation slip for Monto with the same device selection and per-model steps as the
    ''' voucher routines, using each driver's donation call. It starts no splash of its own yet
    ''' calls CerrarSplashRobusto at the end, so it closes a splash its caller left running. For the
    ''' ticket form the text is "Monto Donacion: " with the amount in two decimals, a CRLF and a
    ''' thank-you line, so 25 shows as 25,00 under a comma-decimal culture.
    ''' </summary>
    Public Sub ImprimirTicketDonacion(ByVal Monto As Decimal)

        Try
            Dim tipoImprimir As String = ""
            Select Case ConfigCaja.TipoImpresoraVoucher.Trim.ToUpper
                Case "1", "2", "Fiscal".ToUpper
                    tipoImprimir = "Fiscal"

                Case "3", "4", "Ticket".ToUpper
                    tipoImprimir = "Ticket"
                Case Else
                    Exit Sub
            End Select

            If UCase(tipoImprimir) = UCase("Fiscal") Then

                Select Case UCase(ConfigCaja.ModeloImpresora)
                    Case UCase("Factory HKA")
                        Try
                            ImpresionHKA.CerrarPuertoFHKA()

                        Catch ex As Exception
                        End Try

                        If ImpresionHKA.AbrirPuertoFHKA(ConfigCaja.PuertoImpresora) Then

                            Dim statuscaja = 0
                            Dim statusimpresora = 0
                            Dim ErrorEstatus As String = ""

                            If ImpresionHKA.ValidarStatus(statuscaja, statusimpresora) = True Then

                                If ImpresionHKA.TicketDonacionFHKA(Monto) = False Then
                                    FrmMensaje_SoloAceptar.Show("Ha ocurrido un error al intentar imprimir el voucher", "Información del Sistema")
                                End If
                                ImpresionHKA.CerrarPuertoFHKA()
                            Else
                                ErrorEstatus = ImpresionHKA.ErrorPrinter(statuscaja, statusimpresora)
                                Try
                                    CerrarSplashRobusto()
                                Catch
                                End Try
                                FrmMensaje_SoloAceptar.Show("Error en Impresora Fiscal: " & vbCrLf & ErrorEstatus, "Información del sistema")
                                ImpresionHKA.CerrarPuertoFHKA()
                                Exit Sub
                            End If
                        Else
                            Try
                                CerrarSplashRobusto()
                            Catch
                            End Try
                            FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                            Exit Sub
                        End If

                    Case UCase("VMAX")
                        Try
                            ImpresionVMAX.CerrarpuertoVMAX()
                        Catch ex As Exception

                        End Try

                        If ImpresionVMAX.AbrirpuertoVMAX(ConfigCaja.PuertoImpresora) = 0 Then
                            If ImpresionVMAX.TicketDonacion(Monto) = True Then
                                ImpresionVMAX.CerrarpuertoVMAX()
                            Else
                                FrmMensaje_SoloAceptar.Show("Error Imprimiendo voucher en la impresora, por favor verifique", msg_app_error)
                                ImpresionVMAX.CerrarpuertoVMAX()
                            End If
                        End If

                    Case UCase("Desarrollos PNP")
TryPrint2:
                        If ImpresionPNP.AbrirpuertoPNP(ConfigCaja.PuertoImpresora) = True Then

                            If ImpresionPNP.TicketDonacion(Monto) = True Then
                                ImpresionPNP.CerrarpuertoPNP()
                            ElseIf FrmMensaje_AceptarCancelar.Show("¿SE IMPRIMIÒ EL VOUCHER CORRECTAMENTE?", "Información del Sistema", "SI", "NO") = 1 Then
                                ImpresionPNP.CerrarpuertoPNP()
                            Else
                                ImpresionPNP.CerrarpuertoPNP()
                                GoTo TryPrint2
                            End If
                        End If

                    Case UCase("TORBEVO")

                    Case UCase("BemaTech")
                        Try
                            ImpresionBemaTech.CerrarPuertoBemaTech()
                        Catch ex As Exception
                        End Try
                        If ImpresionBemaTech.AbrirPuertoBemaTech(ConfigCaja.PuertoImpresora) = True Then
                            If ImpresionBemaTech.TicketDonacion(Monto) = True Then
                                ImpresionBemaTech.CerrarPuertoBemaTech()
                            Else
                                FrmMensaje_SoloAceptar.Show("Error Imprimiendo voucher en la impresora, por favor verifique", msg_app_error)
                                ImpresionBemaTech.CerrarPuertoBemaTech()
                            End If
                        Else
                            Try
                                CerrarSplashRobusto()
                            Catch
                            End Try
                            FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                            Exit Sub
                        End If

                    Case UCase("AEG")
                        If ImpresionAEG.TicketDonacionAEG(Monto) = True Then
                            Try
                                CerrarSplashRobusto()
                            Catch
                            End Try
                        Else
                            Try
                                CerrarSplashRobusto()
                            Catch
                            End Try
                            FrmMensaje_SoloAceptar.Show("Error Imprimiendo voucher en la impresora, por favor verifique", msg_app_error)
                            Exit Sub
                        End If

                End Select



            ElseIf UCase(tipoImprimir) = UCase("Ticket") Then
                Try
                    Dim FormImpresion As New Frm_PrintDocTicket

                    FormImpresion.DatosImpresion = Nothing
                    FormImpresion.Caso = "Donacion"

                    Dim mensaje = String.Format("Monto Donacion: {0}{1}Gracias por su Colaboracion",
                                            FormatNumber(Monto, 2), Chr(13) + Chr(10))

                    FormImpresion.tempMensajeVoucher = mensaje
                    FormImpresion.TopMost = True
                    FormImpresion.StartPosition = FormStartPosition.Manual

                    Dim r As Rectangle = Screen.GetWorkingArea(Frm_Main)
                    FormImpresion.Location = New Point(r.Left - 5, r.Bottom - FormImpresion.Height)

                    FormImpresion.ShowDialog()

                Catch ex As Exception
                    FrmMensaje_SoloAceptar.Show("Error Imprimiendo voucher en la impresora, por favor verifique", msg_app_error)
                End Try

            End If
            Try
                CerrarSplashRobusto()
            Catch
            End Try
        Catch
            ' In a Catch block Err.Description carries the message of the exception just caught.
            FrmMensaje_SoloAceptar.Show("Error Imprimiendo voucher: " & Err.Description, msg_app_error)
        End Try


    End Sub

    ' Limpiar la informacion del DataSet que se utiliza para guardar los datos del docuemnto recupreado en modo offline
    Friend Sub CargaEstructuraDocRecuperado()
        ' Reset drops rows, columns and constraints, so calling it discards any recovered
        ' document. The name given next matters because DataTable.WriteXml, used by
        ' GuardarRespaldoPreventivo, throws for a table without a name.
        DatosDocRecuperado.Reset()
        ' nombramos a la tabla
        DatosDocRecuperado.TableName = "DocRecuperado"
        ' Creamos las columnas según la estructura de las tablas de la base de datos
        DatosDocRecuperado.Columns.Add("NumDoc", GetType(String))
        DatosDocRecuperado.Columns.Add("CodCaja", GetType(String))
        DatosDocRecuperado.Columns.Add("CodApertura", GetType(String))
        DatosDocRecuperado.Columns.Add("Rif", GetType(String))
        DatosDocRecuperado.Columns.Add("TipoDoc", GetType(String))

    End Sub

    ''' <summary>
    ''' Builds VenezuelaFormat from es-VE and forces comma decimals, period grouping, two decimals
    ''' and "Bs." as currency symbol. With these settings 1234,5 formats as 1.234,50 with "N" and
    ''' Bs.1.234,50 with "C"; a negative amount shows as Bs.-1.234,50 (currency negative pattern 2)
    ''' or -1.234,50 (number negative pattern 1), and percentages as 12,50 %. Any exception is
    ''' swallowed, leaving VenezuelaFormat or USAFormat as Nothing.
    ''' </summary>
    Friend Sub SetCultureInfo()

        Try

            ' Definimos la cultura para poder guardar los strings
            VenezuelaFormat = CultureInfo.CurrentCulture
            ' CreateSpecificCulture returns a writable culture object, which is why the
            ' NumberFormat setters below are allowed.
            VenezuelaFormat = CultureInfo.CreateSpecificCulture("es-VE")

            VenezuelaFormat.NumberFormat.CurrencyDecimalDigits = 2
            VenezuelaFormat.NumberFormat.CurrencyDecimalSeparator = ","
            VenezuelaFormat.NumberFormat.CurrencyGroupSeparator = "."
            VenezuelaFormat.NumberFormat.CurrencyNegativePattern = 2
            VenezuelaFormat.NumberFormat.CurrencyPositivePattern = 0
            VenezuelaFormat.NumberFormat.CurrencySymbol = "Bs."
            VenezuelaFormat.NumberFormat.DigitSubstitution = DigitShapes.None
            VenezuelaFormat.NumberFormat.NaNSymbol = "NaN"
            VenezuelaFormat.NumberFormat.NegativeSign = "-"
            VenezuelaFormat.NumberFormat.NumberDecimalDigits = 2
            VenezuelaFormat.NumberFormat.NumberDecimalSeparator = ","
            VenezuelaFormat.NumberFormat.NumberGroupSeparator = "."
            VenezuelaFormat.NumberFormat.NumberNegativePattern = 1
            VenezuelaFormat.NumberFormat.PerMilleSymbol = "‰"
            VenezuelaFormat.NumberFormat.PercentDecimalDigits = 2
            VenezuelaFormat.NumberFormat.PercentDecimalDigits = 2
            VenezuelaFormat.NumberFormat.PercentDecimalSeparator = ","
            VenezuelaFormat.NumberFormat.PercentGroupSeparator = "."
            VenezuelaFormat.NumberFormat.PercentNegativePattern = 0
            VenezuelaFormat.NumberFormat.PercentPositivePattern = 0
            VenezuelaFormat.NumberFormat.PercentSymbol = "%"


            If UCase(ConfigPOS.InfoCulturalSistema) = UCase("es-VE") Then
            Else

            End If

            USAFormat = CultureInfo.CreateSpecificCulture("en-US")

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Appends one line to LogErrorFront\LogFront.txt under the program folder, creating the folder
    ''' when needed and letting MantenimientoArchivo delete the file once it passes 10,000,000
    ''' bytes. A new file gets an unnumbered first line written in ASCII, so characters such as ñ
    ''' become ?; later lines go through AppendText, which writes UTF-8. Every error, including one
    ''' in the logging itself, is swallowed, so this never throws.
    ''' </summary>
    Friend Sub ErrorLog(ByVal ErrorFront As String)
        Try
            Dim fs As Stream
            Dim Log As StreamWriter

            'Guardamos la averia en un fichero para su posterior revision 
            Dim Path As String = My.Application.Info.DirectoryPath & "\LogErrorFront"
            CrearDirectorio(Path)
            Dim FilePath As String = My.Application.Info.DirectoryPath & "\LogErrorFront\LogFront.txt"
            MantenimientoArchivo(FilePath)
            If Not File.Exists(FilePath) Then
                fs = File.OpenWrite(FilePath)
                Log = New StreamWriter(fs, System.Text.Encoding.ASCII)
                Dim InfoError As String
                InfoError = "log- " & ErrorFront & "  | " & "Fecha y Hora:" & DateTime.Now.ToString & ""
                Log.WriteLine(InfoError)
                Log.Close() 'Cerramos la instancia del objeto Log
            Else
                Dim lines = System.IO.File.ReadAllLines(FilePath)
                Dim nextLineNum As Integer = lines.Length
                Using sw As StreamWriter = System.IO.File.AppendText(FilePath)
                    ' nextLineNum counts the lines already present, the unnumbered first one
                    ' included, so a file holding 3 lines gets an entry starting "#4 — log:".
                    sw.WriteLine("#" & nextLineNum + 1 & " — log: " & ErrorFront & " | " & "Fecha y hora: " & DateTime.Now.ToString)
                End Using
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes to LogErrorFront\LogImpresora.txt with the same size check, ASCII first line and
    ''' numbered appends as ErrorLog, but it neither creates the folder nor catches errors: it needs
    ''' the folder to exist already, as ErrorLog creates it, and any file exception reaches the
    ''' caller.
    ''' </summary>
    Friend Sub PrinterErrorLog(ByVal ErrorFront As String)
        Dim FilePath As String = My.Application.Info.DirectoryPath & "\LogErrorFront\LogImpresora.txt"
        MantenimientoArchivo(FilePath)
        If Not (File.Exists(FilePath)) Then
            Dim fs As Stream = File.OpenWrite(FilePath)
            Dim Log As StreamWriter = New StreamWriter(fs, System.Text.Encoding.ASCII)
            Dim InfoError As String = "log- " & ErrorFront & "  | " & "Fecha y Hora:" & DateTime.Now.ToString & ""
            Log.WriteLine(InfoError)
            Log.Close()
        Else
            Dim lines As String() = System.IO.File.ReadAllLines(FilePath)
            Dim nextLineNum As Integer = lines.Length
            Using sw As StreamWriter = System.IO.File.AppendText(FilePath)
                sw.WriteLine("#" & (nextLineNum + 1) & " — log: " & ErrorFront & " | " & "Fecha y hora: " & DateTime.Now.ToString())
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Writes Mensage to the Windows event log under the source KLK_FRONT, registering the source
    ''' on first use; an empty log name places a new source in the Application log. Checking or
    ''' creating a source can need administrative rights, and this method catches nothing, so such a
    ''' failure throws to the caller.
    ''' </summary>
    Public Sub EscribirLog(ByVal Mensage As String, ByVal type As EventLogEntryType)
        Dim Log As New EventLog
        If Not EventLog.SourceExists("KLK_FRONT") Then
            EventLog.CreateEventSource("KLK_FRONT", "")
        End If
        Log.Source = "KLK_FRONT"
        Log.Log = ""
        Log.WriteEntry(Mensage, type)
        Log.Close()
        Log.Dispose()
    End Sub

    ''' <summary>
    ''' Deletes the file once it exceeds 10,000,000 bytes so the next log write starts a new file. A
    ''' missing file makes FileInfo.Length throw FileNotFoundException, which the catch absorbs,
    ''' leaving absent files alone.
    ''' </summary>
    Public Sub MantenimientoArchivo(ByVal FilePath As String)
        Try
            Dim fileInfo As FileInfo = New FileInfo(FilePath)
            Dim LogLength As Long = fileInfo.Length
            If LogLength > 10000000 Then
                My.Computer.FileSystem.DeleteFile(FilePath)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Asks the configured fiscal printer for its document counters and then copies ConfigCaja's
    ''' counter fields onto labels of Frm_Main, Frm_NotaCredito and, for some models,
    ''' Frm_NotaDebito; reading a VB default form instance creates it when needed. Each branch opens
    ''' and closes its own port. The ImpresionBemaTech branch touches no labels and refreshes
    ''' ConfigCaja.TicketFiscal and SerialImpresora instead; model labels without code do nothing,
    ''' and exceptions are swallowed.
    ''' </summary>
    Friend Sub ObtenerCorrelativoFiscalImpresora()
        Try
            Select Case UCase(ConfigCaja.ModeloImpresora)


                Case UCase("Desarrollos PNP")
                    If ImpresionPNP.AbrirpuertoPNP(ConfigCaja.PuertoImpresora) = True Then
                        ' A failed read closes the port in the catch, and the labels are still
                        ' refreshed afterwards from whatever ConfigCaja holds.
                        Try
                            ImpresionPNP.ObtenerCorrelativoFiscal()
                        Catch ex As Exception
                            ImpresionPNP.CerrarpuertoPNP()
                        End Try
                        ImpresionPNP.CerrarpuertoPNP()
                        Frm_Main.Lbl_NumFactFiscal.Text = ConfigCaja.NumActualFacturaImpresora
                        Frm_NotaCredito.Lbl_NumNCFiscal.Text = ConfigCaja.NumNCActualImpresora
                    End If

                Case UCase("Factory HKA")

                    Try
                        ImpresionHKA.CerrarPuertoFHKA()
                    Catch ex As Exception
                    End Try

                    If ImpresionHKA.AbrirPuertoFHKA(ConfigCaja.PuertoImpresora) Then

                        Dim statuscaja = 0
                        Dim statusimpresora = 0
                        Dim ErrorEstatus As String = ""

                        If ImpresionHKA.ValidarStatus(statuscaja, statusimpresora) = False Then
                            ErrorEstatus = ImpresionHKA.ErrorPrinter(statuscaja, statusimpresora)
                            FrmMensaje_SoloAceptar.Show("Error en Impresora Fiscal:" & vbCrLf & ErrorEstatus, "Información del sistema")
                            ImpresionHKA.CerrarPuertoFHKA()
                            Exit Sub
                        End If

                        ' As in the other branches, a failed counter read still lets the labels be
                        ' refreshed from ConfigCaja's existing values.
                        Try
                            ImpresionHKA.ObtenerCorrelativoFiscal()
                        Catch ex As Exception
                            Try
                                ImpresionHKA.CerrarPuertoFHKA()
                            Catch
                            End Try
                        End Try


                        Frm_Main.Lbl_NumFactFiscal.Text = ConfigCaja.NumActualFacturaImpresora
                        Frm_NotaCredito.Lbl_NumNCFiscal.Text = ConfigCaja.NumNCActualImpresora
                        Frm_NotaDebito.Lbl_NumNotaDebitoFiscal.Text = ConfigCaja.NumNotaDebitoActualImpresora
                        ImpresionHKA.CerrarPuertoFHKA()
                    End If

                Case UCase("VMAX")

                    Try
                        ImpresionVMAX.CerrarpuertoVMAX()
                    Catch ex As Exception

                    End Try

                    If ImpresionVMAX.AbrirpuertoVMAX(ConfigCaja.PuertoImpresora) = 0 Then

                        Try
                            ImpresionVMAX.ObtenerCorrelativoFiscal()
                        Catch ex As Exception

                        End Try
                        Frm_Main.Lbl_NumFactFiscal.Text = ConfigCaja.NumActualFacturaImpresora
                        Frm_NotaCredito.Lbl_NumNCFiscal.Text = ConfigCaja.NumNCActualImpresora
                        ImpresionVMAX.CerrarpuertoVMAX()
                    End If

                Case UCase("TORBEVO")

                Case UCase("BemaTech")
                    Try
                        ImpresionBemaTech.CerrarPuertoBemaTech()
                    Catch ex As Exception
                    End Try
                    If ImpresionBemaTech.AbrirPuertoBemaTech(ConfigCaja.PuertoImpresora) = True Then
                        Dim ticketfiscal = ConfigCaja.TicketFiscal
                        ' ticketfiscal is a local copy; ConfigCaja.TicketFiscal is overwritten
                        ' from it only when the call returns True, so a failed read keeps the old
                        ' value, and the serial number follows the same rule below.
                        If ImpresionBemaTech.ObtenerNumeroReducciones(ticketfiscal) Then
                            ConfigCaja.TicketFiscal = ticketfiscal
                        End If
                        Dim serialImpresora = ConfigCaja.SerialImpresora
                        If ImpresionBemaTech.ObtenerNumeroSerieImpresora(serialImpresora) Then
                            ConfigCaja.SerialImpresora = serialImpresora
                        End If
                        ImpresionBemaTech.CerrarPuertoBemaTech()
                    Else
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                        FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                        Exit Sub
                    End If

                Case UCase("AEG")
                    ' ImpresionAEG needs no port handling here; a failed status check ends the
                    ' method before any label changes.
                    If ImpresionAEG.ValidarStatus = False Then Exit Sub
                    Try
                        ImpresionAEG.ObtenerCorrelativoFiscal()
                    Catch ex As Exception
                    End Try
                    Frm_Main.Lbl_NumFactFiscal.Text = ConfigCaja.NumActualFacturaImpresora
                    Frm_NotaCredito.Lbl_NumNCFiscal.Text = ConfigCaja.NumNCActualImpresora
                    Frm_NotaDebito.Lbl_NumNotaDebitoFiscal.Text = ConfigCaja.NumNotaDebitoActualImpresora

                Case UCase("Ticket")

                Case UCase("PrinterX")

                Case UCase("FormaLibre")

            End Select
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Opens the cash drawer through the configured printer after a permission check. A user
    ''' without the FRONT_AbrirGaveta right gets Frm_Autorizacion as a modal dialog, and the drawer
    ''' opens only if Autorizado is True when it closes. When that form already exists it is only
    ''' brought forward, Autorizado stays False and the method returns. Exceptions from the
    ''' permission call are not caught here.
    ''' </summary>
    Friend Sub EjecutarAbrirGaveta()

        Dim AccesoOpcAbrirGaveta As Boolean = False

        AccesoOpcAbrirGaveta = Ws.HasAccessFRONT(Usuario, "FRONT_AbrirGaveta")

        If AccesoOpcAbrirGaveta = False Then
            Autorizado = False

            If Frm_Autorizacion.Created = False Then

                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "ABRIR GAVETA"
                Frm_Autorizacion.lbl_Permiso.Text = "ABRIR GAVETA"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "ABRIR GAVETA"
                Frm_Autorizacion.lbl_Permiso.Text = "ABRIR GAVETA"
                Frm_Autorizacion.TopMost = True
            End If
            If Autorizado = False Then
                Exit Sub
            Else
                Autorizado = False
            End If

        Else
            NombreAutorizado = Usuario
        End If
        Autorizado = False
        Select Case UCase(ConfigCaja.ModeloImpresora)

            Case UCase("Desarrollos PNP")

                If ImpresionPNP.AbrirpuertoPNP(ConfigCaja.PuertoImpresora) = True Then

                    If ImpresionPNP.AbrirGavetaPNP() = True Then
                        ImpresionPNP.CerrarpuertoPNP()
                    Else
                        FrmMensaje_SoloAceptar.Show("No se detecto ninguna gaveta conectada, por favor verifique", "Información del Sistema")
                        ImpresionPNP.CerrarpuertoPNP()
                    End If
                Else
                    Try
                        CerrarSplashRobusto()
                    Catch
                    End Try
                    FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                End If

            Case UCase("Factory HKA")
                Try
                    ImpresionHKA.CerrarPuertoFHKA()
                Catch ex As Exception
                End Try

                If ImpresionHKA.AbrirPuertoFHKA(ConfigCaja.PuertoImpresora) Then

                    Dim statuscaja = 0
                    Dim statusimpresora = 0
                    Dim ErrorEstatus As String = ""

                    If ImpresionHKA.ValidarStatus(statuscaja, statusimpresora) = False Then
                        ErrorEstatus = ImpresionHKA.ErrorPrinter(statuscaja, statusimpresora)
                        FrmMensaje_SoloAceptar.Show("Error en Impresora Fiscal:" & vbCrLf & ErrorEstatus, "Información del sistema")
                        ImpresionHKA.CerrarPuertoFHKA()
                    Else
                        ' After a successful open the port is closed here and again by the Try
                        ' below; after a failure only that second close runs, following the
                        ' message.
                        If ImpresionHKA.AbrirGavetaFHKA(ConfigCaja.PuertoImpresora) Then
                            ImpresionHKA.CerrarPuertoFHKA()
                        Else
                            FrmMensaje_SoloAceptar.Show("No se detecto ninguna gaveta conectada, por favor verifique", "Información del Sistema")
                        End If
                        Try
                            ImpresionHKA.CerrarPuertoFHKA()
                        Catch
                        End Try
                    End If
                Else
                    FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                End If

            Case UCase("VMAX")
                Try
                    ImpresionVMAX.CerrarpuertoVMAX()
                Catch ex As Exception

                End Try

                If ImpresionVMAX.AbrirpuertoVMAX(ConfigCaja.PuertoImpresora) = 0 Then

                    Dim ErrorEstatus As String = ""
                    Dim Status As Integer = 0

                    ' ImpresionVMAX.ValidarStatus returns 0 when the printer is ready; any other
                    ' code is turned into text by ValoresEstados.
                    Status = ImpresionVMAX.ValidarStatus()

                    If Status <> 0 Then
                        ErrorEstatus = ImpresionVMAX.ValoresEstados(Status)
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                        FrmMensaje_SoloAceptar.Show("Error en Impresora Fiscal:" & vbCrLf & ErrorEstatus, "Información del sistema")
                        ImpresionVMAX.CerrarpuertoVMAX()
                    Else
                        If ImpresionVMAX.AbrirGavetaVMAX(ConfigCaja.PuertoImpresora) = 0 Then
                            ImpresionVMAX.CerrarpuertoVMAX()
                        Else
                            FrmMensaje_SoloAceptar.Show("No se detecto ninguna gaveta conectada, por favor verifique", "Información del Sistema")
                        End If
                        Try
                            ImpresionVMAX.CerrarpuertoVMAX()
                        Catch ex As Exception
                        End Try
                    End If
                Else
                    FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                End If

            Case UCase("BemaTech")
                Try
                    ImpresionBemaTech.CerrarPuertoBemaTech()
                Catch ex As Exception
                End Try
                If ImpresionBemaTech.AbrirPuertoBemaTech(ConfigCaja.PuertoImpresora) = True Then
                    If ImpresionBemaTech.AbrirGavetaBemaTech() = True Then
                        ImpresionBemaTech.CerrarPuertoBemaTech()
                    Else
                        FrmMensaje_SoloAceptar.Show("No se detecto ninguna gaveta conectada, por favor verifique", "Información del Sistema")
                        ImpresionBemaTech.CerrarPuertoBemaTech()
                    End If
                Else
                    Try
                        CerrarSplashRobusto()
                    Catch
                    End Try
                    FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                End If

            Case UCase("AEG")
                ' Success needs no action on this path; only a failure shows a message.
                If ImpresionAEG.AbrirGavetaAEG = True Then
                Else
                    FrmMensaje_SoloAceptar.Show("No se detecto ninguna gaveta conectada, por favor verifique", "Información del Sistema")
                End If

            ' Any model without a branch above, unrecognised labels included, only gets an
            ' informational message.
            Case Else
                FrmMensaje_SoloAceptar.Show("Esta opción no se encuentra disponible para esta impresora", "Informacion del sistema")

        End Select

    End Sub

    ''' <summary>
    ''' Writes the sale to TempFactura and DatosDocRecuperado to TempDocRecuperado, both with their
    ''' schema so column types, and the table's name, come back on reading. Errors are swallowed, so
    ''' a failed backup goes unreported. DatosDocRecuperado needs the name set by
    ''' CargaEstructuraDocRecuperado; otherwise its write throws after the sale file was already
    ''' written.
    ''' </summary>
    Public Sub GuardarRespaldoPreventivo(ByVal dsVenta As DataSet)
        Try
            dsVenta.WriteXml(TempFactura, XmlWriteMode.WriteSchema)
            DatosDocRecuperado.WriteXml(TempDocRecuperado, XmlWriteMode.WriteSchema)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Devuelve True si hay un respaldo y lo carga en DsVenta
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CargarRespaldoSiExiste(ByRef dsVenta As DataSet) As Boolean

        ' Returns True once TempFactura has been read into dsVenta, and False when it does not
        ' exist or reading fails. dsVenta is cleared first, so a failed sale read returns False
        ' with an empty sale; TempDocRecuperado is read without an existence check, so a missing
        ' companion file also returns False although dsVenta was filled. DoEvents lets queued
        ' window messages run while loading, and the splash started here is not closed by this
        ' method.
        Try

            If File.Exists(TempFactura) Then
                Show_Progress("Recuperando Respaldo", 30)
                dsVenta.Clear()
                Application.DoEvents()
                dsVenta.ReadXml(TempFactura)
                DatosDocRecuperado.ReadXml(TempDocRecuperado)
                Application.DoEvents()
                Return True
            End If

        Catch ex As Exception
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Deletes both backup files, but only when TempFactura exists; File.Delete does not throw for
    ''' a missing TempDocRecuperado, and any other error is ignored.
    ''' </summary>
    Public Sub EliminarRespaldoPreventivo()
        Try
            If File.Exists(TempFactura) Then
                File.Delete(TempFactura)
                File.Delete(TempDocRecuperado)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Friend Class MontoATexto
        Private Número As Integer
        Private I As Integer
        Private longitud As Integer
        Private i_max As Integer
        Private M As String
        Private Texto As String
        Private xUnidad As String
        Private xDecena As String
        Private xCentena As String
        Private Un As Boolean
        Private Ceros As Boolean
        Private Si_Y As Boolean
        Private r As String
        Private a As String
        Private L As Short
        Private posicion As Integer
        Private tamano As Integer

        ''' <summary>
        ''' Word for the digit at position I, using "Un" instead of "Uno" when Un is set; a 0 leaves
        ''' xUnidad empty, which is how zero digits add no word.
        ''' </summary>
        Private Sub Unidad()
            On Error Resume Next
            xUnidad = ""
            Select Case Mid(Número, I, 1)
                Case 1
                    If Un Then
                        xUnidad = "Un "
                    Else
                        xUnidad = "Uno "
                    End If
                Case 2
                    xUnidad = "Dos "
                Case 3
                    xUnidad = "Tres "
                Case 4
                    xUnidad = "Cuatro "
                Case 5
                    xUnidad = "Cinco "
                Case 6
                    xUnidad = "Seis "
                Case 7
                    xUnidad = "Siete "
                Case 8
                    xUnidad = "Ocho "
                Case 9
                    xUnidad = "Nueve "
            End Select
        End Sub

        Private Sub Decena()
            On Error Resume Next
            xDecena = ""
            Select Case Mid(Número, I, 1)
                Case 1
                    Select Case Mid(Número, I + 1, 1)
                        Case 0
                            xDecena = "Diez "
                        Case 1
                            xDecena = "Once "
                        Case 2
                            xDecena = "Doce "
                        Case 3
                            xDecena = "Trece "
                        Case 4
                            xDecena = "Catorce "
                        Case 5
                            xDecena = "Quince "
                        Case 6
                            xDecena = "Dieciseis "
                        Case 7
                            xDecena = "Diecisiete "
                        Case 8
                            xDecena = "Dieciocho "
                        Case 9
                            xDecena = "Diecinueve "
                    End Select
                Case 2
                    Select Case Mid(Número, I + 1, 1)
                        Case 0
                            xDecena = "Veinte "
                        Case 1
                            If Un Then
                                xDecena = "Veintiun "
                            Else
                                xDecena = "Veintiuno "
                            End If
                        Case 2
                            xDecena = "Veintidos "
                        Case 3
                            xDecena = "Veintitres "
                        Case 4
                            xDecena = "Veinticuatro "
                        Case 5
                            xDecena = "Veinticinco "
                        Case 6
                            xDecena = "Veintiseis "
                        Case 7
                            xDecena = "Veintisiete "
                        Case 8
                            xDecena = "Veintiocho "
                        Case 9
                            xDecena = "Veintinueve "
                    End Select
                Case 3, 4, 5, 6, 7, 8, 9
                    Select Case Mid(Número, I, 1)
                        Case 3
                            xDecena = "Treinta "
                        Case 4
                            xDecena = "Cuarenta "
                        Case 5
                            xDecena = "Cincuenta "
                        Case 6
                            xDecena = "Sesenta "
                        Case 7
                            xDecena = "Setenta "
                        Case 8
                            xDecena = "Ochenta "
                        Case 9
                            xDecena = "Noventa "
                    End Select
                    If Mid(Número, I + 1, 1) > 0 Then
                        I = I + 1
                        Unidad()
                        xDecena = xDecena & "y " & xUnidad
                    End If
            End Select
        End Sub

        Private Sub Centena()
            On Error Resume Next
            xCentena = ""
            Select Case Mid(Número, I, 1)
                Case 1
                    If Mid(Número, I + 1, 1) = 0 And Mid(Número, I + 2, 1) = 0 Then
                        xCentena = "Cien "
                    Else
                        xCentena = "Ciento "
                    End If
                Case 2
                    xCentena = "Doscientos "
                Case 3
                    xCentena = "Trescientos "
                Case 4
                    xCentena = "Cuatrocientos "
                Case 5
                    xCentena = "Quinientos "
                Case 6
                    xCentena = "Seiscientos "
                Case 7
                    xCentena = "Setecientos "
                Case 8
                    xCentena = "Ochocientos "
                Case 9
                    xCentena = "Novecientos "
            End Select
            If Mid(Número, I + 1, 1) = 0 And Mid(Número, I + 2, 1) = 0 Then
                xCentena = xCentena
            ElseIf Mid(Número, I + 1, 1) > 0 Then
                I = I + 1
                Decena()
                xCentena = xCentena & xDecena
            ElseIf Mid(Número, I + 2, 1) > 0 Then
                I = I + 2
                Unidad()
                xCentena = xCentena & xUnidad
            End If
        End Sub

        Private Sub Conectores()
            On Error Resume Next
            Select Case I
                Case 4, 5, 6
                    Texto = "Mil " & Texto
                Case 7, 8, 9
                    Texto = "Millones " & Texto
                Case 10, 11, 12
                    Texto = "Billones " & Texto
                Case 13, 14, 15
                    Texto = "Trillones " & Texto
            End Select
        End Sub

        ''' <summary>
        ''' Appends the cents from the last two characters of M: 00 gives "Con Cero Sobre Cien", 05
        ''' "Con Cero Cinco Céntimos" and 75 "Con Setenta y Cinco Céntimos". Número drops the
        ''' leading zero of 05, so Unidad at I = 1 reads the 5.
        ''' </summary>
        Private Sub Decimales()
            On Error Resume Next
            Número = Mid(M, longitud - 1, 2)
            I = 1
            Un = False
            If Número = 0 Then
                Texto = Texto & "Con Cero Sobre Cien"
            ElseIf Número < 10 Then
                I = 1
                Unidad()
                Texto = Texto & "Con Cero " & xUnidad & "Céntimos"
            Else
                Decena()
                Texto = Texto & "Con " & xDecena & "Céntimos"
            End If
        End Sub

        Friend Function montoatexto(ByVal monto As Decimal) As Object
            On Error Resume Next
            r = ""
            Texto = ""
            M = Format(monto, "#####0.00")
            Do While Not IsNumeric(Left(M, 1))
                M = Right(M, Len(M) - 1)
            Loop
            longitud = Len(M)
            ' The mask always gives two decimals and one separator, so longitud - 3 is the integer
            ' digit count: "1250,75" has longitud 7 and i_max 4.
            i_max = longitud - 3
            I = 1
            Un = True
            Número = Mid(M, I, i_max)
            Select Case i_max
                Case 1
                    If Mid(Número, I, 1) = 0 Then
                        Texto = "Cero "
                    Else
                        Un = False
                        Unidad()
                        Texto = xUnidad
                    End If
                Case 2
                    Un = False
                    Decena()
                    Texto = xDecena
                Case 3
                    Un = False
                    Centena()
                    Texto = xCentena
                ' Four digits: the thousands digit is read with Un still True, so 1 reads "Un
                ' Mil", then Centena covers digits 2 to 4, so 1250 gives "Un Mil Doscientos
                ' Cincuenta ".
                Case 4
                    Unidad()
                    Texto = xUnidad & "Mil "
                    I = 2
                    Un = False
                    Centena()
                    Texto = Texto & xCentena
                Case 5
                    Un = True
                    Decena()
                    Texto = xDecena & "Mil "
                    I = 3
                    Un = False
                    Centena()
                    Texto = Texto & xCentena
                Case 6
                    Centena()
                    Texto = xCentena & "Mil "
                    I = 4
                    Un = False
                    Centena()
                    Texto = Texto & xCentena
                ' Seven digits: "Millón" only for a leading 1, and a middle group of 000 adds no
                ' "Mil", so 2000500 gives "Dos Millones Quinientos ".
                Case 7
                    Unidad()
                    If Not Mid(Número, I, 1) = 1 Then
                        Texto = xUnidad & "Millones "
                    Else
                        Texto = xUnidad & "Millón "
                    End If
                    I = 2
                    If Mid(Número, I, 3) <> "000" Then
                        Centena()
                        Texto = Texto & xCentena & "Mil "
                    End If
                    I = 5
                    Un = False
                    Centena()
                    Texto = Texto & xCentena
                Case 8
                    Decena()
                    Texto = xDecena & "Millones "
                    I = 3
                    If Mid(Número, I, 3) <> "000" Then
                        Centena()
                        Texto = Texto & xCentena & "Mil "
                    End If
                    I = 6
                    Un = False
                    Centena()
                    Texto = Texto & xCentena
                Case 9
                    Centena()
                    Texto = xCentena & "Millones "
                    I = 4
                    If Mid(Número, I, 3) <> "000" Then
                        Centena()
                        Texto = Texto & xCentena & "Mil "
                    End If
                    I = 7
                    Un = False
                    Centena()
                    Texto = Texto & xCentena
                Case 10
                    Un = True
                    I = 1
                    Unidad()
                    Texto = xUnidad & "Mil "
                    I = 2
                    If Mid(Número, I, 3) <> "000" Then
                        Centena()
                    End If
                    Texto = Texto & xCentena & "Millones "
                    I = 5
                    If Mid(Número, I, 3) <> "000" Then
                        Centena()
                        Texto = Texto & xCentena & "Mil "
                    End If
                    I = 8
                    Un = False
                    Centena()
                    Texto = Texto & xCentena
                Case 11
                    Un = True
                    I = 1
                    If Mid(Número, I, 3) <> "000" Then
                        Decena()
                        Texto = xDecena & "Mil "
                    End If
                    I = 3
                    If Mid(Número, I, 3) <> "000" Then
                        Centena()
                    End If
                    Texto = Texto & xCentena & "Millones "
                    I = 6
                    If Mid(Número, I, 3) <> "000" Then
                        Centena()
                        Texto = Texto & xCentena & "Mil "
                    End If
                    I = 9
                    Un = False
                    Centena()
                    Texto = Texto & xCentena
                Case 12
                    Un = True
                    I = 1
                    Centena()
                    Texto = xCentena & "Mil "
                    I = 4
                    If Mid(Número, I, 3) <> "000" Then
                        Centena()
                        Texto = Texto & xCentena & "Millones "
                    Else
                        Texto = Texto & "Millones "
                    End If
                    I = 7
                    If Mid(Número, I, 3) <> "000" Then
                        Centena()
                        Texto = Texto & xCentena & "Mil "
                    End If
                    I = 10
                    Un = False
                    Centena()
                    Texto = Texto & xCentena
            End Select
            Dim Linea1 As String = ""
            Dim Linea2 As String = ""
            Dim Linea3 As String = ""
            Decimales()
            r = Texto
            L = Len(Texto)
            If L > 75 Then
                I = 75
                Do While Mid(Texto, I, 1) <> " "
                    I = I - 1
                Loop
                Linea1 = Mid(Texto, 1, I)
                a = Mid(Texto, I + 1, L - I)
                L = Len(a)
                If L > 65 Then
                    I = 65
                    Do While Mid(a, I, 1) <> " "
                        I = I - 1
                    Loop
                    Linea2 = Mid(a, 1, I)
                    Linea3 = Mid(a, I + 1, L - I)
                Else
                    Linea2 = a
                End If
            Else
                Linea1 = Texto
            End If
            Return Linea1 & " " & Linea2 & " " & Linea3
        End Function
    End Class

    ''--------------------Metodos Asincronos---------------------

    ''Metodo Asincrono para envio de correo electronico
    Friend Async Function EnviarCorreo(ListaCorreos As List(Of String), ListaFilesAttachment As List(Of String), Mensaje As String, Subject As String, DisplayNameCorreoEmisor As String) As Task(Of String)
        ' Sends one HTML message through MailKit to every address in ListaCorreos, using sender
        ' address, SMTP host, port and password from ConfigPOS.Email. Each recipient is added both
        ' as To and as Reply-To, with the address doubling as display name. Returns "0" on
        ' success; an empty recipient list, or any exception such as an unreadable attachment, a
        ' null list or a rejected login, returns a message starting with "Error:".
        Try

            ' An empty list is refused before any message is built or connection opened.
            If ListaCorreos.Count = 0 Then
                Return "Error: No hay destinatarios."
            End If

            Using Correo As New MimeMessage()
                Correo.From.Add(New MailboxAddress(DisplayNameCorreoEmisor, ConfigPOS.Email.EmailNotificacion))
                ' Añadir destinatarios
                For Each CorreoDestino As String In ListaCorreos
                    Correo.To.Add(New MailboxAddress(CorreoDestino, CorreoDestino)) ' El primer parámetro es el nombre del destinatario
                    Correo.ReplyTo.Add(New MailboxAddress(CorreoDestino, CorreoDestino))
                Next
                Correo.Subject = Subject

                ' Crear el cuerpo del mensaje
                Dim bodyBuilder As New BodyBuilder()
                bodyBuilder.HtmlBody = Mensaje

                ' Añadir archivos adjuntos
                If ListaFilesAttachment.Count > 0 Then
                    For Each archivoAdjunto As String In ListaFilesAttachment
                        ' AddAsync reads each file into the message here, so a missing attachment
                        ' fails before any connection to the SMTP server is made.
                        Await bodyBuilder.Attachments.AddAsync(archivoAdjunto)
                    Next
                End If

                ' Establecer el cuerpo del correo
                Correo.Body = bodyBuilder.ToMessageBody()

                ' SecureSocketOptions.Auto lets MailKit choose SSL or STARTTLS from the port and
                ' the server's capabilities; Using disposes the client even when a step throws,
                ' and DisconnectAsync(True) sends QUIT after a successful send.
                Using Cliente As New SmtpClient()
                    ' Conectar al servidor SMTP
                    Await Cliente.ConnectAsync(ConfigPOS.Email.SMTP, CInt(ConfigPOS.Email.Puerto), SecureSocketOptions.Auto)

                    ' Iniciar sesión en el servidor SMTP
                    Await Cliente.AuthenticateAsync(ConfigPOS.Email.EmailNotificacion, ConfigPOS.Email.PasswordEmailNotificacion)

                    ' Enviar el correo
                    Await Cliente.SendAsync(Correo)

                    ' Desconectarse del servidor SMTP
                    Await Cliente.DisconnectAsync(True)
                End Using
            End Using

            Return "0"
        Catch ex As Exception
            Return String.Format("Error: No es posible enviar el correo. Detalles: {0} {1}", Environment.NewLine, ex.Message)
        End Try
    End Function


    '' Motodo Asincrono para carga de Respaldos
    Public Async Function CargarRespaldoSiExisteAsync(ByVal dsVenta As DataSet) As Task(Of Boolean)
        ' Background version of CargarRespaldoSiExiste: both files are read inside Task.Run into
        ' fresh objects, so a failed read leaves dsVenta and DatosDocRecuperado untouched. With at
        ' least one LINE row, the sale and recovered document are replaced by merging the copies
        ' in after the Await, on the caller's synchronization context when there is one; with no
        ' LINE rows it returns True without changing dsVenta. A missing file, failed read or
        ' missing table returns False, and unexpected errors go to ErrorLog.
        Try
            If File.Exists(TempFactura) Then
                Dim dsTemporal As New DataSet
                Dim dtDocRecuperado As New DataTable
                Dim resultadoOperacion As Boolean = Await Task.Run(Function()
                                                                       Try
                                                                           dsTemporal.ReadXml(TempFactura)
                                                                           ' The companion file is optional here, and
                                                                           ' DataTable.ReadXml needs the schema that
                                                                           ' GuardarRespaldoPreventivo writes with
                                                                           ' XmlWriteMode.WriteSchema.
                                                                           If File.Exists(TempDocRecuperado) Then dtDocRecuperado.ReadXml(TempDocRecuperado)
                                                                           Return True
                                                                       Catch exLectura As Exception
                                                                           Return False
                                                                       End Try
                                                                   End Function)
                ' A backup counts only when it holds both HDR and LINE tables; anything else falls
                ' through to False.
                If resultadoOperacion AndAlso dsTemporal.Tables.Contains("HDR") AndAlso dsTemporal.Tables.Contains("LINE") Then
                    If dsTemporal.Tables("LINE").Rows.Count > 0 Then
                        dsVenta.Clear()
                        dsVenta.Merge(dsTemporal)
                        DatosDocRecuperado.Clear()
                        ' DatosDocRecuperado is cleared even when the recovered table is empty, so
                        ' rows from before the restore never survive it.
                        If dtDocRecuperado.Rows.Count > 0 Then DatosDocRecuperado.Merge(dtDocRecuperado)
                        Return True
                    Else
                        Return True
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorLog("Error en CargarRespaldoSiExisteAsync: " & ex.Message)
        End Try

        Return False
    End Function

End Module
