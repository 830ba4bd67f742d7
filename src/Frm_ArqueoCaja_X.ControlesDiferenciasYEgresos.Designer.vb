Partial Class Frm_ArqueoCaja_X
    Inherits System.Windows.Forms.Form

    Friend WithEvents Txt_TarjetaUSD1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TarjDebito1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Transferencia1 As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Txt_Dolares2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_nc2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TransferenciaUSD2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Efectivo2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TarjCredito2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TarjetaUSD2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TarjDebito2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Transferencia2 As System.Windows.Forms.TextBox
    Friend WithEvents lnk_efectivo As System.Windows.Forms.LinkLabel
    Friend WithEvents lnk_tarjUSD As System.Windows.Forms.LinkLabel
    Friend WithEvents lnk_tdeb As System.Windows.Forms.LinkLabel
    Friend WithEvents lnk_tcred As System.Windows.Forms.LinkLabel
    Friend WithEvents lnk_Dolares As System.Windows.Forms.LinkLabel
    Friend WithEvents lnk_transUSD As System.Windows.Forms.LinkLabel
    Friend WithEvents lnl_transf As System.Windows.Forms.LinkLabel
    Friend WithEvents lnk_nc As System.Windows.Forms.LinkLabel
    Friend WithEvents Lbl_SubTotal As System.Windows.Forms.Label
    Friend WithEvents Txt_SubTotalArqueo2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_SubTotalArqueo1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_SubTotalArqueoT As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_CantFactCont As System.Windows.Forms.Label
    Friend WithEvents Txt_facturas As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_CantNC As System.Windows.Forms.Label
    Friend WithEvents lnk_egresos As System.Windows.Forms.LinkLabel
    Friend WithEvents Txt_Egresos2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Egresos1 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Egresos As System.Windows.Forms.Label
    Friend WithEvents Txt_Egresos As System.Windows.Forms.TextBox
    Friend WithEvents lnk_FactCred As System.Windows.Forms.LinkLabel
    Friend WithEvents lnk_retenciones As System.Windows.Forms.LinkLabel
    Friend WithEvents txt_ret2 As System.Windows.Forms.TextBox
End Class
