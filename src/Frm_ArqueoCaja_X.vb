' Declares the controls of a Windows Forms form: sets of text boxes, labels and link labels
' grouped by category, plus a tooltip, a check box and a context menu. Every control field is
' declared WithEvents, so any method of the class can handle its events with a Handles clause.
' Each field stays Nothing until it is assigned.
Imports System.ComponentModel
Imports System.Drawing.Printing
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_ArqueoCaja_X
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Txt_CobradoFacturasContado As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_FacturaContado As System.Windows.Forms.Label
    ''' <summary>
    ''' The base, 1 and 2 text-box pattern repeats for the GiftCard, Cashea, OtrasRetenciones,
    ''' Wallet and PagoPtosFidelidad sets, each of which adds a label and a link label.
    ''' </summary>
    Friend WithEvents Txt_Reintegros2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Reintegros1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Reintegros As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TotalCierreX_Fisico As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_TotalImpresora As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Txt_VueltoMerchant As TextBox
    Friend WithEvents Lbl_VueltoMerchant As Label
    Friend WithEvents Lnk_VueltoMerchant As LinkLabel
    Friend WithEvents lnk_FactCont As LinkLabel
    Friend WithEvents Txt_GiftCard2 As TextBox
    Friend WithEvents Txt_GiftCard1 As TextBox
    Friend WithEvents Txt_GiftCard As TextBox
    Friend WithEvents Lbl_GiftCard As Label
    Friend WithEvents Lnk_GiftCard As LinkLabel
    ''' <summary>
    ''' The Cashea fields are declared out of the usual order, which has no effect, because field
    ''' order does not set layout or tab order.
    ''' </summary>
    Friend WithEvents Txt_Cashea1 As TextBox
    Friend WithEvents Lnk_Cashea As LinkLabel
    Friend WithEvents Txt_Cashea2 As TextBox
    Friend WithEvents Lbl_Cashea As Label
    Friend WithEvents Txt_Cashea As TextBox
    Friend WithEvents Txt_OtrasRetenciones2 As TextBox
    Friend WithEvents Txt_OtrasRetenciones1 As TextBox
    Friend WithEvents Txt_OtrasRetenciones As TextBox
    Friend WithEvents Lbl_OtrasRetenciones As Label
    Friend WithEvents Lnk_OtrasRetenciones As LinkLabel
    Friend WithEvents Txt_Wallet2 As TextBox
    Friend WithEvents Txt_Wallet1 As TextBox
    Friend WithEvents Txt_Wallet As TextBox
    Friend WithEvents Lbl_Wallet As Label
    Friend WithEvents Lnk_Wallet As LinkLabel
    Friend WithEvents Txt_OtrasFormasPago2 As TextBox
    Friend WithEvents Chk_Alterna As CheckBox
    ''' <summary>
    ''' Declaring the menu item beside the menu does not link them; the item belongs to the menu
    ''' only once added to its Items collection.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents MenuTacladoEnPantalla As ToolStripMenuItem
    Friend WithEvents Txt_PagoPtosFidelidad2 As TextBox
    Friend WithEvents Txt_PagoPtosFidelidad1 As TextBox
    Friend WithEvents Txt_PagoPtosFidelidad As TextBox
    Friend WithEvents Lbl_PagoPtosFidelidad As Label
    Friend WithEvents Lnk_PagoPtosFidelidad As LinkLabel

    'Variables generales

    Public NroCierreX As String

End Class
