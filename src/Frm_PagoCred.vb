' Declares the controls of a Windows Forms payment window as Friend WithEvents fields of a
' designer-generated partial class, along with one JObject field that holds a stored response. Any
' Handles clause in the class attaches to these fields. Because the fields are WithEvents,
' assigning a new control to one of them moves its handlers onto the new instance. Friend access
' also lets other code in the same assembly reach each control directly.
Imports System.Drawing.Printing
Imports DevComponents.DotNetBar
Imports EVSAZA.Clases.ClsConexion
Imports EVSAZA.Clases.ClsPt_Pagos
Imports EVSAZA.PosDigital01_7_0
Imports Newtonsoft.Json.Linq
Imports System.Net.Http.Headers
Imports EVSAZA.Clases.InterconectadosLib
Imports KLK_ComponentesVisuales.Buttons
Imports KLK_ComponentesVisuales.Containers
Imports TfhkaNet.IF
Imports QRCoder

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_PagoCred
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the components owned by the form. These are kept separately from the controls in the
    ''' form's Controls collection.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents BunifuGradientPanel2 As KLK_ComponentesVisuales.CustomPanel
    ''' <summary>
    ''' The RJButton fields all share one type. A single handler with several Handles entries can
    ''' therefore serve many of them and tell them apart by its sender argument.
    ''' </summary>
    Friend WithEvents Btn_vuelto As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_guardar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Panel_FormaPago As System.Windows.Forms.Panel
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Lbl_CodVendedorCobro As System.Windows.Forms.Label
    Friend WithEvents Btn_Efectivo As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_EfectivoOM As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_PagoRapidoOM As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_OtrasFormasPago As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Transferencia As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cupon As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Merchant As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_TransferenciaOM As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_PagoMovil As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_BioPago As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_TarjetaOM As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_GiftCard As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_TarjetaCredito As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_AnticipoDifCambiario As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_TarjetaDebito As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Wallet As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_PagoNotaCredito As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_BeneficioCorp As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_PagosEcommerce As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_MegaSoft As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents BunifuGradientPanel1 As KLK_ComponentesVisuales.CustomPanel
    ''' <summary>
    ''' Despite its prefix, this is a DotNetBar LabelX, not a text box, so it only displays a value
    ''' and the user cannot type into it.
    ''' </summary>
    Friend WithEvents Txt_TasaEUR As DevComponents.DotNetBar.LabelX
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Btn_PuntosFidelidad As KLK_ComponentesVisuales.Buttons.RJButton
    ''' <summary>
    ''' The menu appears only on controls whose ContextMenuStrip property is set to it. Its Opening
    ''' event and the item's Click event can be handled through these WithEvents fields.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents MenuTacladoEnPantalla As ToolStripMenuItem

    ' ----------- Todo  el  codigo relacionado  con el pago en USD ------------------'

    ''' <summary>
    ''' Nothing until assigned, so reading a key from it before a merchant response is stored
    ''' throws.
    ''' </summary>
    Private resultadoMerchant As JObject

End Class
