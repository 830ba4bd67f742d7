<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_AnularTransaccionSitef
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_AnularTransaccionSitef))
        Me.Txt_monto = New System.Windows.Forms.TextBox()
        Me.Lbl_monto = New System.Windows.Forms.Label()
        Me.Txt_Referencia = New System.Windows.Forms.TextBox()
        Me.Lbl_cedula = New System.Windows.Forms.Label()
        Me.Cbo_TipoTarjeta = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_procesar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.ColorGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Txt_monto
        '
        Me.Txt_monto.BackColor = System.Drawing.Color.White
        Me.Txt_monto.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_monto.Location = New System.Drawing.Point(118, 86)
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
        Me.Lbl_monto.Location = New System.Drawing.Point(18, 98)
        Me.Lbl_monto.Name = "Lbl_monto"
        Me.Lbl_monto.Size = New System.Drawing.Size(42, 13)
        Me.Lbl_monto.TabIndex = 1118
        Me.Lbl_monto.Text = "Monto"
        '
        'Txt_Referencia
        '
        Me.Txt_Referencia.BackColor = System.Drawing.Color.White
        Me.Txt_Referencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Referencia.Location = New System.Drawing.Point(118, 54)
        Me.Txt_Referencia.MaxLength = 20
        Me.Txt_Referencia.Name = "Txt_Referencia"
        Me.Txt_Referencia.Size = New System.Drawing.Size(216, 31)
        Me.Txt_Referencia.TabIndex = 1127
        Me.Txt_Referencia.Tag = "NUMERIC"
        '
        'Lbl_cedula
        '
        Me.Lbl_cedula.AutoSize = True
        Me.Lbl_cedula.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_cedula.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_cedula.Location = New System.Drawing.Point(18, 66)
        Me.Lbl_cedula.Name = "Lbl_cedula"
        Me.Lbl_cedula.Size = New System.Drawing.Size(69, 13)
        Me.Lbl_cedula.TabIndex = 1126
        Me.Lbl_cedula.Text = "Referencia"
        '
        'Cbo_TipoTarjeta
        '
        Me.Cbo_TipoTarjeta.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(158, Byte), Integer))
        Me.Cbo_TipoTarjeta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_TipoTarjeta.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_TipoTarjeta.ForeColor = System.Drawing.Color.Black
        Me.Cbo_TipoTarjeta.FormattingEnabled = True
        Me.Cbo_TipoTarjeta.Location = New System.Drawing.Point(118, 20)
        Me.Cbo_TipoTarjeta.Name = "Cbo_TipoTarjeta"
        Me.Cbo_TipoTarjeta.Size = New System.Drawing.Size(216, 33)
        Me.Cbo_TipoTarjeta.TabIndex = 1130
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(18, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 13)
        Me.Label1.TabIndex = 1129
        Me.Label1.Text = "Tipo Tarjeta"
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BackColor = System.Drawing.Color.White
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.Cbo_TipoTarjeta)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_procesar)
        Me.ColorGroupBox1.Controls.Add(Me.Label1)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Cancelar)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_Referencia)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_cedula)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_monto)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_monto)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(2, 3)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(348, 200)
        Me.ColorGroupBox1.TabIndex = 1255
        Me.ColorGroupBox1.TabStop = False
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
        Me.Btn_procesar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_procesar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_procesar.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleLeft
        Me.Btn_procesar.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_procesar.Location = New System.Drawing.Point(12, 144)
        Me.Btn_procesar.MaximumSize = New System.Drawing.Size(100, 45)
        Me.Btn_procesar.MinimumSize = New System.Drawing.Size(100, 45)
        Me.Btn_procesar.Name = "Btn_procesar"
        Me.Btn_procesar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_procesar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_procesar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.BottomLeft
        Me.Btn_procesar.ShortcutText = "F2"
        Me.Btn_procesar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_procesar.ShowShortcut = True
        Me.Btn_procesar.Size = New System.Drawing.Size(100, 45)
        Me.Btn_procesar.TabIndex = 1186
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
        Me.Btn_Cancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Cancelar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleLeft
        Me.Btn_Cancelar.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_Cancelar.Location = New System.Drawing.Point(118, 144)
        Me.Btn_Cancelar.MaximumSize = New System.Drawing.Size(100, 45)
        Me.Btn_Cancelar.MinimumSize = New System.Drawing.Size(100, 45)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.BottomLeft
        Me.Btn_Cancelar.ShortcutText = "ESC"
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.Size = New System.Drawing.Size(100, 45)
        Me.Btn_Cancelar.TabIndex = 1185
        Me.Btn_Cancelar.Text = "Cancelar"
        Me.Btn_Cancelar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cancelar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Cancelar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Cancelar.UseVisualStyleBackColor = False
        '
        'Frm_AnularTransaccionSitef
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(352, 204)
        Me.ControlBox = False
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximumSize = New System.Drawing.Size(368, 243)
        Me.MinimumSize = New System.Drawing.Size(368, 243)
        Me.Name = "Frm_AnularTransaccionSitef"
        Me.Text = "Anular Transacción Tarjeta"
        Me.TopMost = True
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ColorGroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Txt_monto As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_monto As System.Windows.Forms.Label
    Friend WithEvents Txt_Referencia As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_cedula As System.Windows.Forms.Label
    Friend WithEvents Cbo_TipoTarjeta As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Btn_procesar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
End Class
