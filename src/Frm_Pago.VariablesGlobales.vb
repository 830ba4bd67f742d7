' Holds the shared state of the payment form: datasets, receipt and control numbers, amounts,
' exchange and IGTF values, and merchant, credit-note and loyalty fields, each given a starting
' value when the form is created. Because these are fields of the partial class, any member of the
' form can read them and see the same values. The constructor builds the designer controls and
' shows any error from that step in a message box instead of rethrowing it.
Imports DevComponents.DotNetBar
Imports Newtonsoft.Json
Imports System.Math
Imports Newtonsoft.Json.Linq
Imports System.Security.Cryptography
Imports System.Web.Services.Description
Imports System.Web
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class Frm_Pago
    Inherits System.Windows.Forms.Form

    'VARIABLES GLOBALES PUBLICAS (ACCESIBLES DESDE DIFERENTES FUNCIONES DEL FORMULARIO)
#Region "VARIABLES GLOBALES"

    Public DatosFormaPago As New DataSet
    Public DatosBancos As New DataSet
    Public Cobros As New DataSet
    ''' <summary>
    ''' These two datasets are declared with Dim, so they stay private to the form, unlike the
    ''' public datasets above.
    ''' </summary>
    Dim ReciboCobros As New DataSet
    Dim DatosAnticipo As New DataSet
    Public NroCobro As String = ""
    Public NroReciboCobro As String = ""
    Public Ncontrol As String = ""
    Public Posicion As Integer = 0
    Public FacturaManual As String = ""
    Public MontoApagarBS As Decimal = 0
    Public MontoApagarUSD As Decimal = 0
    Public FacturaImpresa As Boolean = False

    'ListaFormaPagoAcumulables 
    Private ListaFormaPagoAcumulables As New List(Of String) From {
        UCase("EFECTIVO"),
        UCase("Efectivo OM"),
        UCase("Gift Card"),
        UCase("Otras Retenciones"),
        UCase("Wallet"),
        UCase("Beneficio Corporativo"),
        UCase("Puntos Fidelidad")
    }

    Public CodCondicionDePagoCashea As String = ""
    Public CodCondicionDeCreditoProfit As String = ""
    Public DiasCreditoProfit As Integer = 0
    Public RequiereClaveListaPrecioMayorista As Boolean = False
    ''' <summary>
    ''' Starts at 1 so that multiplying an amount by the rate before a real rate is set leaves the
    ''' amount unchanged.
    ''' </summary>
    Public TasaUs As Decimal = 1
    Public MontoUs As Decimal = 0
    Public BancoUs As String = ""
    Public NtransaccionUSD As String = ""
    Public ComentarioUSD As String = ""
    Public IDPagoOM As Integer = 0
    Public ValorCambio As Decimal = 0
    Public MontoRealVuelto As Decimal = 0
    Public PosicionIGTF As Integer = 0
    Public GeneraIgft As Boolean = True
    Public PagoTotalIGTFTransf As Boolean = False
    Public NuevoMontoIGTFAPagar As Decimal = 0
    Public DiferenciaPagoIGTF_OM As Decimal = 0

    Public NumAfiliadoMerchant As String = ""
    Public TipoTarjetaMerchant As String = ""
    Public RifTrasnferencia As String = ""
    Public TelefonoTrasnferencia As String = ""
    Public MerchantGeneraIGTF As Boolean = False
    Public CuotaInicialMerchant As Decimal = 0

    Public CasheaMerchantConfirmado As Decimal = 0
    Public ComisionCasheaInstaPago As Decimal = 0
    Public CuotaInicialCasheaConfirmada As Boolean = False
    ''' <summary>
    ''' Each entry holds four strings and one decimal.
    ''' </summary>
    Public ListNotaCredFormaPago As New List(Of Tuple(Of String, String, String, String, Decimal))

    Public NumNotaFormaPago As String = ""
    Public NumTicketFiscalNCFormaPago As String = ""
    Public CajaNC As String = ""
    Public AperturaNC As String = ""
    Public TotalNC As Decimal = 0
    Public BanderaEliminarIGTFNC As Boolean = False
    Public CobroFinalizado As Boolean = False
    Public PuntosFidelidadFormaPago As Decimal = 0
#End Region

    Public Sub New()
        ' If InitializeComponent throws, the error is only shown, and the form is still
        ' constructed, possibly with some controls missing.
        Try
            InitializeComponent()
        Catch ex As Exception
            ' For an error "X" with inner error "Y", this shows "An error occurred: X - Inner
            ' Exception: Y".
            MessageBox.Show("An error occurred: " & ex.Message & If(ex.InnerException IsNot Nothing, " - Inner Exception: " & ex.InnerException.Message, ""))
        End Try
    End Sub

End Class
