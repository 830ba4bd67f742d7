<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_VueltoTransferenciaOM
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_VueltoTransferenciaOM))
        Me.Txt_comentario = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Txt_tasa = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Txt_Montous = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lbl_tasa = New System.Windows.Forms.Label()
        Me.Lbl_montous = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Txt_NtransaccionUSD = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Cmb_bancos = New System.Windows.Forms.ComboBox()
        Me.Btn_Aceptar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.ColorGroupBox3 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.ColorGroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Txt_comentario
        '
        Me.Txt_comentario.BackColor = System.Drawing.Color.OldLace
        '
        '
        '
        Me.Txt_comentario.Border.Class = "TextBoxBorder"
        Me.Txt_comentario.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_comentario.Location = New System.Drawing.Point(12, 248)
        Me.Txt_comentario.MaxLength = 100
        Me.Txt_comentario.Multiline = True
        Me.Txt_comentario.Name = "Txt_comentario"
        Me.Txt_comentario.Size = New System.Drawing.Size(302, 68)
        Me.Txt_comentario.TabIndex = 5
        Me.Txt_comentario.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(332, 299)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 15)
        Me.Label3.TabIndex = 218
        Me.Label3.Text = "Comentario"
        Me.Label3.Visible = False
        '
        'Txt_tasa
        '
        Me.Txt_tasa.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_tasa.Border.Class = "TextBoxBorder"
        Me.Txt_tasa.Enabled = False
        Me.Txt_tasa.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_tasa.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_tasa.Location = New System.Drawing.Point(105, 51)
        Me.Txt_tasa.MaxLength = 8
        Me.Txt_tasa.Name = "Txt_tasa"
        Me.Txt_tasa.Size = New System.Drawing.Size(160, 31)
        Me.Txt_tasa.TabIndex = 1
        Me.Txt_tasa.Text = "0,00"
        Me.Txt_tasa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Montous
        '
        Me.Txt_Montous.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_Montous.Border.Class = "TextBoxBorder"
        Me.Txt_Montous.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_Montous.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Montous.Location = New System.Drawing.Point(105, 83)
        Me.Txt_Montous.MaxLength = 8
        Me.Txt_Montous.Name = "Txt_Montous"
        Me.Txt_Montous.Size = New System.Drawing.Size(160, 31)
        Me.Txt_Montous.TabIndex = 2
        Me.Txt_Montous.Tag = "MONTO"
        Me.Txt_Montous.Text = "0,00"
        Me.Txt_Montous.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl_tasa
        '
        Me.lbl_tasa.AutoSize = True
        Me.lbl_tasa.BackColor = System.Drawing.Color.Transparent
        Me.lbl_tasa.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_tasa.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.lbl_tasa.Location = New System.Drawing.Point(27, 60)
        Me.lbl_tasa.Name = "lbl_tasa"
        Me.lbl_tasa.Size = New System.Drawing.Size(34, 15)
        Me.lbl_tasa.TabIndex = 215
        Me.lbl_tasa.Text = "Tasa"
        '
        'Lbl_montous
        '
        Me.Lbl_montous.AutoSize = True
        Me.Lbl_montous.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_montous.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_montous.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_montous.Location = New System.Drawing.Point(27, 92)
        Me.Lbl_montous.Name = "Lbl_montous"
        Me.Lbl_montous.Size = New System.Drawing.Size(42, 15)
        Me.Lbl_montous.TabIndex = 214
        Me.Lbl_montous.Text = "Monto"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(27, 118)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 15)
        Me.Label1.TabIndex = 220
        Me.Label1.Text = "Banco "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(27, 150)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 15)
        Me.Label2.TabIndex = 221
        Me.Label2.Text = "Nro. Trans." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Txt_NtransaccionUSD
        '
        Me.Txt_NtransaccionUSD.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_NtransaccionUSD.Border.Class = "TextBoxBorder"
        Me.Txt_NtransaccionUSD.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_NtransaccionUSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_NtransaccionUSD.Location = New System.Drawing.Point(105, 141)
        Me.Txt_NtransaccionUSD.MaxLength = 50
        Me.Txt_NtransaccionUSD.Name = "Txt_NtransaccionUSD"
        Me.Txt_NtransaccionUSD.Size = New System.Drawing.Size(206, 31)
        Me.Txt_NtransaccionUSD.TabIndex = 4
        Me.Txt_NtransaccionUSD.Tag = "NUMERIC"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(105, 28)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(160, 21)
        Me.ComboBox1.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(27, 29)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 15)
        Me.Label4.TabIndex = 223
        Me.Label4.Text = "Moneda"
        '
        'Cmb_bancos
        '
        Me.Cmb_bancos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_bancos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmb_bancos.FormattingEnabled = True
        Me.Cmb_bancos.ItemHeight = 16
        Me.Cmb_bancos.Location = New System.Drawing.Point(105, 115)
        Me.Cmb_bancos.Name = "Cmb_bancos"
        Me.Cmb_bancos.Size = New System.Drawing.Size(206, 24)
        Me.Cmb_bancos.TabIndex = 235
        '
        'Btn_Aceptar
        '
        Me.Btn_Aceptar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Aceptar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Aceptar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Aceptar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Aceptar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Aceptar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Aceptar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Aceptar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Aceptar.BorderRadius = 20
        Me.Btn_Aceptar.BorderSize = 1
        Me.Btn_Aceptar.ButtonImage = My.Resources.Resources.Aceptar
        Me.Btn_Aceptar.Checked = False
        Me.Btn_Aceptar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Aceptar.FlatAppearance.BorderSize = 0
        Me.Btn_Aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Aceptar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Aceptar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Aceptar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Aceptar.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_Aceptar.Location = New System.Drawing.Point(30, 178)
        Me.Btn_Aceptar.MaximumSize = New System.Drawing.Size(115, 57)
        Me.Btn_Aceptar.MinimumSize = New System.Drawing.Size(115, 57)
        Me.Btn_Aceptar.Name = "Btn_Aceptar"
        Me.Btn_Aceptar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Aceptar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Aceptar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Aceptar.ShortcutText = "F2"
        Me.Btn_Aceptar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Aceptar.ShowShortcut = True
        Me.Btn_Aceptar.Size = New System.Drawing.Size(115, 57)
        Me.Btn_Aceptar.TabIndex = 1171
        Me.Btn_Aceptar.Text = "Aceptar"
        Me.Btn_Aceptar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Aceptar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Aceptar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Aceptar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Aceptar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Aceptar.UseVisualStyleBackColor = False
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
        Me.Btn_Cancelar.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_Cancelar.Location = New System.Drawing.Point(151, 178)
        Me.Btn_Cancelar.MaximumSize = New System.Drawing.Size(115, 57)
        Me.Btn_Cancelar.MinimumSize = New System.Drawing.Size(115, 57)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Cancelar.ShortcutText = "ESC"
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.Size = New System.Drawing.Size(115, 57)
        Me.Btn_Cancelar.TabIndex = 1172
        Me.Btn_Cancelar.Text = "Cancelar"
        Me.Btn_Cancelar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cancelar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Cancelar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Cancelar.UseVisualStyleBackColor = False
        '
        'ColorGroupBox3
        '
        Me.ColorGroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColorGroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.ColorGroupBox3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox3.BorderRadius = 15
        Me.ColorGroupBox3.Controls.Add(Me.Cmb_bancos)
        Me.ColorGroupBox3.Controls.Add(Me.Btn_Cancelar)
        Me.ColorGroupBox3.Controls.Add(Me.ComboBox1)
        Me.ColorGroupBox3.Controls.Add(Me.Btn_Aceptar)
        Me.ColorGroupBox3.Controls.Add(Me.Label4)
        Me.ColorGroupBox3.Controls.Add(Me.Lbl_montous)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_NtransaccionUSD)
        Me.ColorGroupBox3.Controls.Add(Me.lbl_tasa)
        Me.ColorGroupBox3.Controls.Add(Me.Label2)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_Montous)
        Me.ColorGroupBox3.Controls.Add(Me.Label1)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_tasa)
        Me.ColorGroupBox3.Location = New System.Drawing.Point(2, 1)
        Me.ColorGroupBox3.Name = "ColorGroupBox3"
        Me.ColorGroupBox3.Size = New System.Drawing.Size(325, 246)
        Me.ColorGroupBox3.TabIndex = 1173
        Me.ColorGroupBox3.TabStop = False
        '
        'Frm_VueltoTransferenciaOM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(330, 248)
        Me.ControlBox = False
        Me.Controls.Add(Me.Txt_comentario)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ColorGroupBox3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(346, 287)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(346, 287)
        Me.Name = "Frm_VueltoTransferenciaOM"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Vuelto transferencia OM"
        Me.ColorGroupBox3.ResumeLayout(False)
        Me.ColorGroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Txt_comentario As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Txt_tasa As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_Montous As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lbl_tasa As System.Windows.Forms.Label
    Friend WithEvents Lbl_montous As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Txt_NtransaccionUSD As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Cmb_bancos As System.Windows.Forms.ComboBox
    Friend WithEvents Btn_Aceptar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents ColorGroupBox3 As KLK_ComponentesVisuales.Containers.ColorGroupBox
End Class
