<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Clientes
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Mensaje As System.Windows.Forms.StatusStrip
    Friend WithEvents Etiqueta As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Txt_Rif As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Txt_Nombre As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Direccion As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Txt_Telefono As System.Windows.Forms.TextBox
    Friend WithEvents Highlighter1 As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Txt_Prefijo As TextBox
    Friend WithEvents Txt_PorcRetencionIVA As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Txt_NombreRetencionIVA As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Txt_CodigoRetencionIVA As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Txt_Correo As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Txt_Facebook As TextBox
    Friend WithEvents Txt_Twitter As TextBox
    Friend WithEvents Txt_Instagram As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Chk_AgenteRetencionIVA As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Txt_DescListaPrecios As TextBox
    Friend WithEvents Txt_CodListaPrecio As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Txt_LimiteCredito As TextBox
    Friend WithEvents Txt_DiasCredito As TextBox
    Friend WithEvents Txt_TelefonoLocal As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents DTP_FechaNacimiento As DateTimePicker
    Friend WithEvents Label13 As Label
    Friend WithEvents Txt_DescTipoCliente As TextBox
    Friend WithEvents Txt_CodTipoCliente As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Cbo_TipoContribuyente As ComboBox
    Friend WithEvents Chk_RetencionISLR As CheckBox
    Friend WithEvents Chk_RetencionMunicipal As CheckBox
    Friend WithEvents GrpBx_InfoCliente As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents GrpBx_Retenciones As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents ColorGroupBox5 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents ColorGroupBox6 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents GrpBx_ListaPrecios As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents GrpBx_Credito As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Txt_Vendedor As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents Txt_CuentaBanco As TextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_guardar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_ValidarRif As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_TipoCliente As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_BuscarVendedor As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_RetencionesISLR As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_RetencionesMunicipales As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_ListaPrecios As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_LibretaDirecciones As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Chk_VentasaCredito As CheckBox
    Friend WithEvents Label21 As Label
    Friend WithEvents Cbo_ReferenciaCiente As ComboBox
    Friend WithEvents Txt_OtraReferencia As TextBox

    Dim Resultado As String
    Public Shared caso As String
    Public Shared CodigoCliente As String
    Public Shared DatosRetencionesCliente As New DataSet
    Public Shared DatosDireccionesCliente As New DataSet
End Class
