Partial Class Frm_Pago
    Inherits System.Windows.Forms.Form


    Friend WithEvents Grd_Pagos As System.Windows.Forms.DataGridView
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Txt_Restan As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Txt_Pagado As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Txt_aPagar As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Mensaje As System.Windows.Forms.StatusStrip
    Friend WithEvents Etiqueta As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Lbl_TextoEfectivoBs As Label
    Friend WithEvents Lbl_Banco As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Btn_Cheque As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Lbl_FormaPago As Label
    Friend WithEvents Txt_NroTransaccion As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_Monto As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblfp As Label
    Friend WithEvents Timer1 As Timer
    Friend WithEvents Txt_Lote As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label18 As Label
    Friend WithEvents Txt_Usd As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label19 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Txt_TpagarIGTF As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label22 As Label
    Friend WithEvents Txt_IGTF As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_baseIGTF As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_TMontoIGTF As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_MontoIGTF As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Btn_TarjAlimentacion As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_TckAlimentacion As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Txt_MontoIGTF_usd As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_Usd1 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_Monto1 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label32 As Label
    Friend WithEvents lblfecha As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents Btn_OtrasRetenciones As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Lbl_Vendedor As Label
    Friend WithEvents Txt_NomVendedorCobro As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Lbl_CodVendedorCobro As Label
    Friend WithEvents Lbl_CondicionPagoProfit As Label
    Friend WithEvents Txt_CondicionPagoProfit As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Panel_FormaPago As Panel
    Friend WithEvents Label29 As Label
    Friend WithEvents Txt_MontoCOP As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label30 As Label
    Friend WithEvents Txt_TasaUsd As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_tasaCOP As DevComponents.DotNetBar.LabelX
    Friend WithEvents ColorGroupBox2 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents ColorGroupBox3 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Txt_RestanMasIGTF As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_aPagarMasIGTF As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ColorGroupBox4 As KLK_ComponentesVisuales.Containers.ColorGroupBox

    ''' <summary>The designer layout is lost; DisenoFormulario builds the declared controls.</summary>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        DisenoFormulario.Construir(Me, components, "Pago")
    End Sub
End Class
