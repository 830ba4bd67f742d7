Partial Class Frm_CargarAnticipo
    Inherits System.Windows.Forms.Form

    Friend WithEvents Cmb_Prefijo As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_correo As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Codigo As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Txt_direccion As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_telefono As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_nomcliente As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_cedula As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Lbl_AnticipoCliente As System.Windows.Forms.Label
    Friend WithEvents Txt_comentario As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_MontoBs As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Lbl_TextoEfectivoBs As System.Windows.Forms.Label
    Friend WithEvents Txt_SaldoBs As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Txt_SaldoUSD As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Txt_MontoUsd As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Lbl_montous As System.Windows.Forms.Label
    Friend WithEvents Grd_Anticipos As System.Windows.Forms.DataGridView
    Friend WithEvents Txt_TotalBs As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Txt_TotalUsd As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Panel_FormaPago As System.Windows.Forms.Panel
    Friend WithEvents Btn_TckAlimentacion As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Btn_TarjAlimentacion As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Btn_Cheque As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txt_lote As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Txt_NroTransaccion As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Lbl_Banco As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents lblfp As System.Windows.Forms.Label
    Friend WithEvents Lbl_FormaPago As System.Windows.Forms.Label
    Friend WithEvents FechaTransferencia As System.Windows.Forms.DateTimePicker
    Friend WithEvents lbl_fechatransf As System.Windows.Forms.Label
    Friend WithEvents Btn_Guardar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Imprimir As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Anular As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Salir As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Btn_Efectivo As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_EfectivoOM As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_PagoRapidoOM As KLK_ComponentesVisuales.Buttons.RJButton

    ''' <summary>The designer layout is lost; DisenoFormulario builds the declared controls.</summary>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        DisenoFormulario.Construir(Me, components, "Anticipo de clientes")
        Me.Cmb_Prefijo.Items.AddRange(New Object() {"V", "J", "G", "E", "C"})
    End Sub
End Class
