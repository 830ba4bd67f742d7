<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_TarjetaInterNacionalSitef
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

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_TarjetaInterNacionalSitef))
        Me.Txt_monto = New System.Windows.Forms.TextBox()
        Me.Lbl_monto = New System.Windows.Forms.Label()
        Me.Lbl_banco = New System.Windows.Forms.Label()
        Me.Cbo_TipoCuenta = New System.Windows.Forms.ComboBox()
        Me.Txt_cedula = New System.Windows.Forms.TextBox()
        Me.Lbl_cedula = New System.Windows.Forms.Label()
        Me.Cbo_TipoTarjeta = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ColorGroupBox3 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_procesar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.ColorGroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Txt_monto
        '
        Me.Txt_monto.BackColor = System.Drawing.Color.White
        Me.Txt_monto.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_monto.Location = New System.Drawing.Point(119, 41)
        Me.Txt_monto.MaxLength = 26
        Me.Txt_monto.Name = "Txt_monto"
        Me.Txt_monto.Size = New System.Drawing.Size(216, 31)
        Me.Txt_monto.TabIndex = 1119
        Me.Txt_monto.Tag = "MONTO"
        Me.Txt_monto.Text = "0,00"
        Me.Txt_monto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_monto
        '
        Me.Lbl_monto.AutoSize = True
        Me.Lbl_monto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_monto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_monto.Location = New System.Drawing.Point(19, 53)
        Me.Lbl_monto.Name = "Lbl_monto"
        Me.Lbl_monto.Size = New System.Drawing.Size(42, 13)
        Me.Lbl_monto.TabIndex = 1118
        Me.Lbl_monto.Text = "Monto"
        '
        'Lbl_banco
        '
        Me.Lbl_banco.AutoSize = True
        Me.Lbl_banco.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_banco.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Lbl_banco.Location = New System.Drawing.Point(12, 194)
        Me.Lbl_banco.Name = "Lbl_banco"
        Me.Lbl_banco.Size = New System.Drawing.Size(94, 13)
        Me.Lbl_banco.TabIndex = 1122
        Me.Lbl_banco.Text = "Tipo de Cuenta"
        Me.Lbl_banco.Visible = False
        '
        'Cbo_TipoCuenta
        '
        Me.Cbo_TipoCuenta.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(158, Byte), Integer))
        Me.Cbo_TipoCuenta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_TipoCuenta.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_TipoCuenta.ForeColor = System.Drawing.Color.Black
        Me.Cbo_TipoCuenta.FormattingEnabled = True
        Me.Cbo_TipoCuenta.Location = New System.Drawing.Point(112, 186)
        Me.Cbo_TipoCuenta.Name = "Cbo_TipoCuenta"
        Me.Cbo_TipoCuenta.Size = New System.Drawing.Size(216, 33)
        Me.Cbo_TipoCuenta.TabIndex = 1123
        Me.Cbo_TipoCuenta.Visible = False
        '
        'Txt_cedula
        '
        Me.Txt_cedula.BackColor = System.Drawing.Color.White
        Me.Txt_cedula.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_cedula.Location = New System.Drawing.Point(119, 9)
        Me.Txt_cedula.MaxLength = 10
        Me.Txt_cedula.Name = "Txt_cedula"
        Me.Txt_cedula.Size = New System.Drawing.Size(216, 31)
        Me.Txt_cedula.TabIndex = 1127
        Me.Txt_cedula.Tag = "NUMERIC"
        '
        'Lbl_cedula
        '
        Me.Lbl_cedula.AutoSize = True
        Me.Lbl_cedula.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_cedula.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_cedula.Location = New System.Drawing.Point(19, 21)
        Me.Lbl_cedula.Name = "Lbl_cedula"
        Me.Lbl_cedula.Size = New System.Drawing.Size(46, 13)
        Me.Lbl_cedula.TabIndex = 1126
        Me.Lbl_cedula.Text = "Cedula"
        '
        'Cbo_TipoTarjeta
        '
        Me.Cbo_TipoTarjeta.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(158, Byte), Integer))
        Me.Cbo_TipoTarjeta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_TipoTarjeta.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_TipoTarjeta.ForeColor = System.Drawing.Color.Black
        Me.Cbo_TipoTarjeta.FormattingEnabled = True
        Me.Cbo_TipoTarjeta.Location = New System.Drawing.Point(120, 127)
        Me.Cbo_TipoTarjeta.Name = "Cbo_TipoTarjeta"
        Me.Cbo_TipoTarjeta.Size = New System.Drawing.Size(216, 33)
        Me.Cbo_TipoTarjeta.TabIndex = 1130
        Me.Cbo_TipoTarjeta.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(20, 135)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 13)
        Me.Label1.TabIndex = 1129
        Me.Label1.Text = "Tipo Tarjeta"
        Me.Label1.Visible = False
        '
        'ColorGroupBox3
        '
        Me.ColorGroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColorGroupBox3.BackColor = System.Drawing.Color.White
        Me.ColorGroupBox3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox3.BorderRadius = 15
        Me.ColorGroupBox3.Controls.Add(Me.Btn_procesar)
        Me.ColorGroupBox3.Controls.Add(Me.Btn_Cancelar)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_cedula)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_monto)
        Me.ColorGroupBox3.Controls.Add(Me.Lbl_cedula)
        Me.ColorGroupBox3.Controls.Add(Me.Lbl_monto)
        Me.ColorGroupBox3.Controls.Add(Me.Cbo_TipoTarjeta)
        Me.ColorGroupBox3.Controls.Add(Me.Label1)
        Me.ColorGroupBox3.Location = New System.Drawing.Point(1, 3)
        Me.ColorGroupBox3.Name = "ColorGroupBox3"
        Me.ColorGroupBox3.Size = New System.Drawing.Size(350, 166)
        Me.ColorGroupBox3.TabIndex = 1165
        Me.ColorGroupBox3.TabStop = False
        '
        'Btn_procesar
        '
        Me.Btn_procesar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_procesar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_procesar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_procesar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_procesar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_procesar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_procesar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_procesar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_procesar.BorderRadius = 20
        Me.Btn_procesar.BorderSize = 1
        Me.Btn_procesar.ButtonImage = My.Resources.Resources.Aceptar
        Me.Btn_procesar.Checked = False
        Me.Btn_procesar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_procesar.FlatAppearance.BorderSize = 0
        Me.Btn_procesar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_procesar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_procesar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_procesar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_procesar.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_procesar.Location = New System.Drawing.Point(16, 88)
        Me.Btn_procesar.Name = "Btn_procesar"
        Me.Btn_procesar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_procesar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_procesar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_procesar.ShortcutText = "F2"
        Me.Btn_procesar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_procesar.ShowShortcut = True
        Me.Btn_procesar.Size = New System.Drawing.Size(98, 57)
        Me.Btn_procesar.TabIndex = 1181
        Me.Btn_procesar.Text = "Procesar"
        Me.Btn_procesar.TextColor = System.Drawing.Color.Empty
        Me.Btn_procesar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_procesar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_procesar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_procesar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_procesar.UseVisualStyleBackColor = False
        '
        'Btn_Cancelar
        '
        Me.Btn_Cancelar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Cancelar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Cancelar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Cancelar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Cancelar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Cancelar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Cancelar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Cancelar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.BorderRadius = 20
        Me.Btn_Cancelar.BorderSize = 1
        Me.Btn_Cancelar.ButtonImage = My.Resources.Resources.Cancelar
        Me.Btn_Cancelar.Checked = False
        Me.Btn_Cancelar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Cancelar.FlatAppearance.BorderSize = 0
        Me.Btn_Cancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Cancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Cancelar.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_Cancelar.Location = New System.Drawing.Point(120, 88)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_Cancelar.ShortcutText = "ESC"
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.Size = New System.Drawing.Size(98, 57)
        Me.Btn_Cancelar.TabIndex = 1180
        Me.Btn_Cancelar.Text = "Cancelar"
        Me.Btn_Cancelar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cancelar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Cancelar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Cancelar.UseVisualStyleBackColor = False
        '
        'Frm_TarjetaInterNacionalSitef
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(352, 169)
        Me.ControlBox = False
        Me.Controls.Add(Me.Cbo_TipoCuenta)
        Me.Controls.Add(Me.Lbl_banco)
        Me.Controls.Add(Me.ColorGroupBox3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximumSize = New System.Drawing.Size(368, 208)
        Me.MinimumSize = New System.Drawing.Size(368, 208)
        Me.Name = "Frm_TarjetaInterNacionalSitef"
        Me.Text = "Tarjeta Internacional"
        Me.TopMost = True
        Me.ColorGroupBox3.ResumeLayout(False)
        Me.ColorGroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Txt_monto As TextBox
    Friend WithEvents Lbl_monto As Label
    Friend WithEvents Lbl_banco As Label
    Friend WithEvents Cbo_TipoCuenta As ComboBox
    Friend WithEvents Txt_cedula As TextBox
    Friend WithEvents Lbl_cedula As Label
    Friend WithEvents Cbo_TipoTarjeta As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents ColorGroupBox3 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Btn_procesar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
End Class
