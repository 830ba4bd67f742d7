Partial Class Frm_ArqueoCaja
    Inherits System.Windows.Forms.Form

    Friend WithEvents lnk_ReiPagoNC As System.Windows.Forms.LinkLabel
    Friend WithEvents Txt_nc As System.Windows.Forms.TextBox
    Friend WithEvents Txt_OM As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_OM As System.Windows.Forms.Label
    Friend WithEvents Txt_VueltoEfectivo As System.Windows.Forms.TextBox
    Friend WithEvents Txt_VueltoMerchant As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_VueltoEfectivo As System.Windows.Forms.Label
    Friend WithEvents Lbl_VueltoMerchant As System.Windows.Forms.Label
    Friend WithEvents Lnk_VueltoEfectivo As System.Windows.Forms.LinkLabel
    Friend WithEvents Lnk_Sobrante As System.Windows.Forms.LinkLabel
    Friend WithEvents Txt_Dolares1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Euros2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Euros1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Euros As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Pesos2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Pesos1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Pesos As System.Windows.Forms.TextBox
    Friend WithEvents lnk_Euro As System.Windows.Forms.LinkLabel
    Friend WithEvents Lbl_Euros As System.Windows.Forms.Label
    Friend WithEvents lnk_Pesos As System.Windows.Forms.LinkLabel
    Friend WithEvents Lbl_Pesos As System.Windows.Forms.Label
    Friend WithEvents lnk_transEUROS As System.Windows.Forms.LinkLabel
    Friend WithEvents Txt_transEUROS2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_transEUROS1 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_TransferanciaEuro As System.Windows.Forms.Label
    Friend WithEvents Txt_transEUROS As System.Windows.Forms.TextBox
    Friend WithEvents lnk_transPESOS As System.Windows.Forms.LinkLabel
    Friend WithEvents Txt_transPESOS2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_transPESOS1 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_TransferanciaPesos As System.Windows.Forms.Label
    Friend WithEvents Txt_transPESOS As System.Windows.Forms.TextBox
    Friend WithEvents Lnk_OM As System.Windows.Forms.LinkLabel
    Friend WithEvents Lnk_VueltoEfectivoUSD As System.Windows.Forms.LinkLabel
    Friend WithEvents Lbl_VueltoDolares As System.Windows.Forms.Label
    Friend WithEvents Txt_VueltoEfectivoUSD As System.Windows.Forms.TextBox
    Friend WithEvents Lnk_VueltoEfectivoCOP As System.Windows.Forms.LinkLabel
    Friend WithEvents Lbl_VueltoPesos As System.Windows.Forms.Label
    Friend WithEvents Txt_VueltoEfectivoCOP As System.Windows.Forms.TextBox
    Friend WithEvents Lnk_VueltoEfectivoEUR As System.Windows.Forms.LinkLabel
    Friend WithEvents Lbl_VueltoEuros As System.Windows.Forms.Label
    Friend WithEvents Txt_VueltoEfectivoEUR As System.Windows.Forms.TextBox
End Class
