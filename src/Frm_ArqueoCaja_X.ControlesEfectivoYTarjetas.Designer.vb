Partial Class Frm_ArqueoCaja_X
    Inherits System.Windows.Forms.Form

    Friend WithEvents Mensaje As System.Windows.Forms.StatusStrip
    Friend WithEvents Etiqueta As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Lbl_TransferenciaOM As System.Windows.Forms.Label
    Friend WithEvents Lbl_TarjCred As System.Windows.Forms.Label
    Friend WithEvents Lbl_TarjDeb As System.Windows.Forms.Label
    Friend WithEvents Lbl_TarjOM As System.Windows.Forms.Label
    Friend WithEvents Lbl_Efectivo As System.Windows.Forms.Label
    Friend WithEvents Txt_TransferenciaUSD As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Efectivo As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TarjCredito As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TarjetaUSD As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TarjDebito As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Cierre As System.Windows.Forms.Label
    Friend WithEvents Txt_cierre As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_MontoApertura As System.Windows.Forms.Label
    Friend WithEvents Txt_MontoApertura As System.Windows.Forms.TextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Txt_Comentarios As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Transferencia As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Transferencia As System.Windows.Forms.Label
    Friend WithEvents Lbl_NumCierre As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Lbl_NotaCredito As System.Windows.Forms.Label
    Friend WithEvents Txt_NotaCredito As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Retenciones As System.Windows.Forms.Label
    Friend WithEvents Txt_Retenciones As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_FacturaCredito As System.Windows.Forms.Label
    Friend WithEvents Txt_FactCredito As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Dolares As System.Windows.Forms.Label
    Friend WithEvents Txt_Dolares As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txt_nc1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TransferenciaUSD1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Efectivo1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TarjCredito1 As System.Windows.Forms.TextBox
End Class
