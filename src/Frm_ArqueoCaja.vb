' Designer-generated half of a partial form class that only declares controls as Friend WithEvents
' fields, so the other half can bind handlers with Handles clauses.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Frm_ArqueoCaja
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These three buttons use RJButton from the KLK_ComponentesVisuales assembly rather than
    ''' Windows Forms, so the project must reference it.
    ''' </summary>
    Friend WithEvents Btn_Opciones As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents btn_merchant As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Calculadora As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Chk_Alterna As System.Windows.Forms.CheckBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuTacladoEnPantalla As Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Three text boxes share one base name, told apart only by suffix.
    ''' </summary>
    Friend WithEvents Txt_PagoPtosFidelidad2 As Windows.Forms.TextBox
    Friend WithEvents Txt_PagoPtosFidelidad1 As Windows.Forms.TextBox
    Friend WithEvents Txt_PagoPtosFidelidad As Windows.Forms.TextBox
    Friend WithEvents Lbl_PagoPtosFidelidad As Windows.Forms.Label
    Friend WithEvents Lnk_PagoPtosFidelidad As Windows.Forms.LinkLabel

End Class
