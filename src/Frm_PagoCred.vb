Imports System.Drawing.Printing
Imports DevComponents.DotNetBar
Imports EVSAZA.Clases.ClsConexion
Imports EVSAZA.Clases.ClsPt_Pagos
Imports EVSAZA.PosDigital01_7_0
Imports Newtonsoft.Json.Linq
Imports System.Net.Http.Headers
Imports EVSAZA.Clases.InterconectadosLib
Imports NORVALOR_ComponentesVisuales.Buttons
Imports NORVALOR_ComponentesVisuales.Containers
Imports TfhkaNet.IF
Imports QRCoder

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_PagoCred
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents BunifuGradientPanel2 As NORVALOR_ComponentesVisuales.CustomPanel
    Friend WithEvents Btn_vuelto As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_guardar As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Panel_FormaPago As System.Windows.Forms.Panel
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Lbl_CodVendedorCobro As System.Windows.Forms.Label
    Friend WithEvents Btn_Efectivo As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_EfectivoOM As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_PagoRapidoOM As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_OtrasFormasPago As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Transferencia As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cupon As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Merchant As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_TransferenciaOM As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_PagoMovil As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_BioPago As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_TarjetaOM As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_GiftCard As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_TarjetaCredito As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_AnticipoDifCambiario As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_TarjetaDebito As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Wallet As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_PagoNotaCredito As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_BeneficioCorp As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_PagosEcommerce As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_MegaSoft As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents BunifuGradientPanel1 As NORVALOR_ComponentesVisuales.CustomPanel
    Friend WithEvents Txt_TasaEUR As DevComponents.DotNetBar.LabelX
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Btn_PuntosFidelidad As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents MenuTacladoEnPantalla As ToolStripMenuItem

    ' ----------- Todo  el  codigo relacionado  con el pago en USD ------------------'

    ''' <summary>
    ''' Nothing until assigned, so reading a key from it before a merchant response is stored
    ''' throws.
    ''' </summary>
    Private resultadoMerchant As JObject

End Class
