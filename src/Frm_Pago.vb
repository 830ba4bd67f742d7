' Declares the controls of the designer-generated part of Frm_Pago: a set of RJButton buttons, two
' CustomPanel containers, labels, a LabelX, and a context menu with one item. Each control field
' is WithEvents, so any method bound to it by a Handles clause is attached when the field is
' assigned and detached when it is replaced or set to Nothing. The fields are Friend, so other
' code in the same assembly can reach the controls directly.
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

    ''' <summary>
    ''' Every button in this group is an RJButton. Because each is WithEvents, renaming a field
    ''' breaks any Handles clause that names it, so a rename must be carried through to its
    ''' handlers.
    ''' </summary>
    Friend WithEvents Btn_Wallet As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cashea As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_GiftCard As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_BioPago As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_PagoMovil As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_MegaSoft As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Merchant As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_TransferenciaOM As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Transferencia As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_TarjetaOM As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_TarjetaCredito As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_TarjetaDebito As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_PagoNotaCredito As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_PagoRapidoOM As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_EfectivoOM As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Efectivo As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_OtrasFormasPago As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cupon As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_PagosEcommerce As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_BeneficioCorp As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Label4 As Label
    Friend WithEvents Btn_Eliminar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Agregar As KLK_ComponentesVisuales.Buttons.RJButton
    ''' <summary>
    ''' BunifuGradientPanel1 and BunifuGradientPanel2 are typed as CustomPanel despite their names,
    ''' so code can use only the members of CustomPanel on them.
    ''' </summary>
    Friend WithEvents BunifuGradientPanel1 As KLK_ComponentesVisuales.CustomPanel
    Friend WithEvents Btn_vuelto As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_guardar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents BunifuGradientPanel2 As KLK_ComponentesVisuales.CustomPanel
    Friend WithEvents Btn_Contado As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Credito As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Banco As KLK_ComponentesVisuales.Buttons.RJButton
    ''' <summary>
    ''' Txt_TasaEUR is a DevComponents LabelX, not a text box, despite its Txt prefix.
    ''' </summary>
    Friend WithEvents Txt_TasaEUR As DevComponents.DotNetBar.LabelX
    Friend WithEvents Label6 As Label
    Friend WithEvents Btn_PuntosFidelidad As KLK_ComponentesVisuales.Buttons.RJButton
    ''' <summary>
    ''' ContextMenuStrip1 holds MenuTacladoEnPantalla and appears only on a control whose
    ''' ContextMenuStrip property is set to it.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents MenuTacladoEnPantalla As ToolStripMenuItem

    ''' <summary>
    ''' Holds a parsed JSON object and is Nothing until one is assigned, so its members can be read
    ''' only after a check for Nothing.
    ''' </summary>
    Private resultadoMerchant As Newtonsoft.Json.Linq.JObject

End Class
