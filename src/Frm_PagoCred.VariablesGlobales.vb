Imports System.Transactions
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Data
Imports System.Data.DataTable
Imports Newtonsoft

Partial Public Class Frm_PagoCred
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These DataSets are created when the form is constructed, so they are never Nothing. They
    ''' start with no tables until something loads them.
    ''' </summary>
    Public DatosFormaPago As New DataSet
    Public DatosBancos As New DataSet
    Public Cobros As New DataSet
    Dim ReciboCobros As New DataSet
    Dim DatosAnticipo As New DataSet
    Dim CodigoCajaPago As String
    Dim CodigoVendedorPago As String


    ''' <summary>
    ''' The table starts empty and non-null, with no columns until a schema is set or loaded.
    ''' </summary>
    Public DocumentosACobrar As New DataTable
    Public NroCobro As String = ""
    Dim NroReciboCobro As String = ""
    Public Posicion As Integer = 0
    ''' <summary>
    ''' Amounts are Decimal so sums of currency add without binary rounding. The 0.0 literal is a
    ''' Double constant converted to Decimal at compile time.
    ''' </summary>
    Dim MontoApagarBS As Decimal = 0.0
    Dim MontoApagarUSD As Decimal = 0.0
    Dim TotalPagarOriginal As Decimal = 0.0


    'Variables para las formas de pago acumulables
    Dim ListaFormaPagoAcumulables As New List(Of String) From {
        UCase("EFECTIVO"),
        UCase("Efectivo OM"),
        UCase("Gift Card"),
        UCase("Otras Retenciones"),
        UCase("Wallet"),
        UCase("Beneficio Corporativo"), UCase("Puntos Fidelidad")
    }

    'Variables para Cashea
    Dim CodCondicionDePagoCashea As String = ""

    'Variables para pago en dolares
    Dim TasaUs As Decimal = 1
    Dim MontoUs As Decimal = 0
    Dim BancoUs As String = ""
    Dim NtransaccionUSD As String = ""
    Dim ComentarioUSD As String = ""

    'Variables para pagos por OM
    Public IDPagoOM As Integer = 0
    Dim ValorCambio As Decimal = 0.0

    'Variable para escribir el monto de vuelto real, cuano este es mayor a 0 osea, cuando el monto a pagar es mayor al total pagado
    Dim MontoRealVuelto As Decimal = 0
    'Entonces se limpiara esta variable porque asumo que se le entrego efectivo al cliente por el pago en exceso

    'Variable para el control de Igft
    Dim PosicionIGTF As Integer = 0

    Public GeneraIgft As Boolean = True
    Public PagoTotalIGTFTransf As Boolean = False
    Dim NuevoMontoIGTFAPagar As Decimal = 0.0
    Dim DiferenciaPagoIGTF_OM As Decimal = 0.0

    'Variables para pago Merchant
    Dim NumAfiliadoMerchant As String = ""
    Dim TipoTarjetaMerchant As String = ""

    'Variables para pago Transferencia
    Public RifTrasnferencia As String = ""
    Public TelefonoTrasnferencia As String = ""

    Dim MerchantGeneraIGTF As Boolean = False

    Public CuotaInicialMerchant As Decimal = 0.0


    'Variables para pago MEGASOFT
    Dim CasheaMerchantConfirmado As Decimal = 0
    Public ComisionCasheaInstaPago As Decimal = 0
    Public CuotaInicialCasheaConfirmada As Boolean = False

    'Variables para NotaCredito
    Dim ListNotaCredFormaPago As New List(Of Tuple(Of String, String, String, String, Decimal))
    Public NumNotaFormaPago As String = ""
    Public NumTicketFiscalNCFormaPago As String = ""
    Public CajaNC As String = ""
    Public AperturaNC As String = ""
    Public TotalNC As Decimal = 0.0
    Dim BanderaEliminarIGTFNC As Boolean = False

    'Variable que indica si el cobro ya fue finalizado
    Dim CobroFinalizado As Boolean = False

    'Puntos Fidelidad
    Public PuntosFidelidadFormaPago As Decimal = 0.0

    ''' <summary>
    ''' InitializeComponent creates the controls declared above and attaches their handlers. Any
    ''' code that touches a control must run after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
