Imports System.Data.SqlClient
Imports System.Math
Imports Newtonsoft
Imports HDCOM4
Imports Hasar
Imports VmaxComVe

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_Pago
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Btn_Wallet As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cashea As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_GiftCard As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_BioPago As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_PagoMovil As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_MegaSoft As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Merchant As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_TransferenciaOM As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Transferencia As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_TarjetaOM As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_TarjetaCredito As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_TarjetaDebito As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_PagoNotaCredito As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_PagoRapidoOM As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_EfectivoOM As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Efectivo As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_OtrasFormasPago As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cupon As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_PagosEcommerce As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_BeneficioCorp As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Label4 As Label
    Friend WithEvents Btn_Eliminar As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Agregar As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents BunifuGradientPanel1 As NORVALOR_ComponentesVisuales.CustomPanel
    Friend WithEvents Btn_vuelto As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_guardar As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents BunifuGradientPanel2 As NORVALOR_ComponentesVisuales.CustomPanel
    Friend WithEvents Btn_Contado As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Credito As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Banco As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Txt_TasaEUR As DevComponents.DotNetBar.LabelX
    Friend WithEvents Label6 As Label
    Friend WithEvents Btn_PuntosFidelidad As NORVALOR_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents MenuTacladoEnPantalla As ToolStripMenuItem

    ''' <summary>
    ''' Holds a parsed JSON object and is Nothing until one is assigned, so its members can be read
    ''' only after a check for Nothing.
    ''' </summary>
    Private resultadoMerchant As Newtonsoft.Json.Linq.JObject

End Class
