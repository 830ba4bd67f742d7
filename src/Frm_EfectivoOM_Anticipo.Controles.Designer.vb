Partial Class Frm_EfectivoOM_Anticipo
    Inherits System.Windows.Forms.Form

    Friend WithEvents lbl_tasa As System.Windows.Forms.Label
    Friend WithEvents Txt_Montous As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_tasa As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Grd_Pagos2 As System.Windows.Forms.DataGridView
    Friend WithEvents Txt_serial As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txt_Pagado As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ColorGroupBoxOM As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Btn_Eliminar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Agregar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_d100 As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_PesoM As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_EuroM As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_DolarM As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_d50 As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_d20 As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_d10 As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_d5 As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_d2 As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_d1 As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_p500 As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_p200 As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_p100 As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_p50 As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Aceptar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_e500 As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_e200 As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_e100 As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_e50 As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_e20 As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_e10 As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_e5 As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_p100mil As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_p50mil As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_p20mil As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_p10mil As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_p5000 As KLK_ComponentesVisuales.Buttons.RJButton
End Class
