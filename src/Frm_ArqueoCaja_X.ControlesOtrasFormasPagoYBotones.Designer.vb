Partial Class Frm_ArqueoCaja_X
    Inherits System.Windows.Forms.Form

    Friend WithEvents Txt_OtrasFormasPago1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_OtrasFormasPago As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_OtrasFormasPago As System.Windows.Forms.Label
    Friend WithEvents Lnk_OtrasFormasPago As System.Windows.Forms.LinkLabel
    Friend WithEvents Txt_BeneficioCorporativo2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_BeneficioCorporativo1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_BeneficioCorporativo As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_BeneficioCorporativo As System.Windows.Forms.Label
    Friend WithEvents Lnk_BeneficioCorporativo As System.Windows.Forms.LinkLabel
    Friend WithEvents Txt_Cupon2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Cupon1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Cupon As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Cupon As System.Windows.Forms.Label
    Friend WithEvents Lnk_Cupon As System.Windows.Forms.LinkLabel
    Friend WithEvents Txt_PagosEcommerce2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_PagosEcommerce1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_PagosEcommerce As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_PagosEcommerce As System.Windows.Forms.Label
    Friend WithEvents Lnk_PagosEcommerce As System.Windows.Forms.LinkLabel
    Friend WithEvents Txt_BioPago1 As System.Windows.Forms.TextBox
    Friend WithEvents Lnk_BioPago As System.Windows.Forms.LinkLabel
    Friend WithEvents Txt_BioPago2 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_BioPago As System.Windows.Forms.Label
    Friend WithEvents Txt_BioPago As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Donaciones As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Donaciones As System.Windows.Forms.Label
    Friend WithEvents Lnk_Donaciones As System.Windows.Forms.LinkLabel
    Friend WithEvents Btn_imprimeRX As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Calculadora As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_cierreX As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents btn_paseaboveda As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Salir As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_AbrirGaveta As KLK_ComponentesVisuales.Buttons.RJButton

End Class
