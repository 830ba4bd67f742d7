Partial Class Frm_ArqueoCaja
    Inherits System.Windows.Forms.Form

    Friend WithEvents Lnk_PaseaBoveda As LinkLabel
    Friend WithEvents Txt_PaseBoveda2 As TextBox
    Friend WithEvents Txt_PaseBoveda1 As TextBox
    Friend WithEvents Lbl_PaseABoveda As Label
    Friend WithEvents Txt_PaseBoveda As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label36 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents Txt_IGTF As TextBox
    Friend WithEvents Lbl_IGTF As Label
    Friend WithEvents Lnk_IGTF As LinkLabel
    Friend WithEvents Txt_IGTF2 As TextBox
    Friend WithEvents Txt_IGTF1 As TextBox
    Friend WithEvents Lnk_pagoMovil As LinkLabel
    Friend WithEvents Txt_PagoMovil2 As TextBox
    Friend WithEvents Txt_PagoMovil1 As TextBox
    Friend WithEvents Lbl_PagoMovil As Label
    Friend WithEvents Txt_PagoMovil As TextBox
    Friend WithEvents lnk_megaSoft As LinkLabel
    Friend WithEvents Txt_Megasoft2 As TextBox
    Friend WithEvents Txt_Megasoft1 As TextBox
    Friend WithEvents Lbl_TransferanciaMerchant As Label
    Friend WithEvents Txt_Megasoft As TextBox
    Friend WithEvents lnk_merchant As LinkLabel
    Friend WithEvents Txt_Merchant2 As TextBox
    Friend WithEvents Txt_Merchant1 As TextBox
    Friend WithEvents Lbl_Merchant As Label
    Friend WithEvents Txt_Merchant As TextBox
    Friend WithEvents cmb_Moneda As ComboBox
    Friend WithEvents Lbl_MonedaVisualizacion As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Lnk_MontoApertura As LinkLabel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Txt_Anticipo2 As TextBox
    Friend WithEvents Txt_Anticipo1 As TextBox
    Friend WithEvents Txt_Anticipo As TextBox
    Friend WithEvents Lbl_Anticipos As Label
    Friend WithEvents Lnk_Anticipo As LinkLabel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Txt_VueltoPagoMovil As TextBox
    Friend WithEvents Lbl_VueltoPagoMovil As Label
End Class
