<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_TipoSitef
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_Platco = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Consorcio = New KLK_ComponentesVisuales.Buttons.RJButton()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ColorGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(11, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 24)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Tipo..."
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Monitor
        Me.PictureBox1.Location = New System.Drawing.Point(249, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BackColor = System.Drawing.Color.White
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Platco)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Consorcio)
        Me.ColorGroupBox1.Controls.Add(Me.PictureBox1)
        Me.ColorGroupBox1.Controls.Add(Me.Label2)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(1, 1)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(291, 154)
        Me.ColorGroupBox1.TabIndex = 1253
        Me.ColorGroupBox1.TabStop = False
        '
        'Btn_Platco
        '
        Me.Btn_Platco.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Platco.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Platco.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Platco.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Platco.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Platco.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Platco.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Platco.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Platco.BorderRadius = 20
        Me.Btn_Platco.BorderSize = 1
        Me.Btn_Platco.ButtonImage = My.Resources.Resources.NotaCredito
        Me.Btn_Platco.Checked = False
        Me.Btn_Platco.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Platco.FlatAppearance.BorderSize = 0
        Me.Btn_Platco.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Platco.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Platco.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Platco.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Platco.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_Platco.Location = New System.Drawing.Point(9, 60)
        Me.Btn_Platco.MaximumSize = New System.Drawing.Size(135, 68)
        Me.Btn_Platco.MinimumSize = New System.Drawing.Size(135, 68)
        Me.Btn_Platco.Name = "Btn_Platco"
        Me.Btn_Platco.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Platco.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Platco.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Platco.ShortcutText = "F2"
        Me.Btn_Platco.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Platco.ShowShortcut = True
        Me.Btn_Platco.Size = New System.Drawing.Size(135, 68)
        Me.Btn_Platco.TabIndex = 1182
        Me.Btn_Platco.Text = "PLATCO"
        Me.Btn_Platco.TextColor = System.Drawing.Color.Empty
        Me.Btn_Platco.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Platco.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Platco.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Platco.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Platco.UseVisualStyleBackColor = False
        '
        'Btn_Consorcio
        '
        Me.Btn_Consorcio.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Consorcio.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Consorcio.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Consorcio.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Consorcio.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Consorcio.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Consorcio.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Consorcio.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Consorcio.BorderRadius = 20
        Me.Btn_Consorcio.BorderSize = 1
        Me.Btn_Consorcio.ButtonImage = My.Resources.Resources.FacturaContingencia
        Me.Btn_Consorcio.Checked = False
        Me.Btn_Consorcio.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Consorcio.FlatAppearance.BorderSize = 0
        Me.Btn_Consorcio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Consorcio.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Consorcio.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Consorcio.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Consorcio.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_Consorcio.Location = New System.Drawing.Point(150, 60)
        Me.Btn_Consorcio.MaximumSize = New System.Drawing.Size(135, 68)
        Me.Btn_Consorcio.MinimumSize = New System.Drawing.Size(135, 68)
        Me.Btn_Consorcio.Name = "Btn_Consorcio"
        Me.Btn_Consorcio.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Consorcio.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Consorcio.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Consorcio.ShortcutText = "F4"
        Me.Btn_Consorcio.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Consorcio.ShowShortcut = True
        Me.Btn_Consorcio.Size = New System.Drawing.Size(135, 68)
        Me.Btn_Consorcio.TabIndex = 1181
        Me.Btn_Consorcio.Text = "CONSORCIO"
        Me.Btn_Consorcio.TextColor = System.Drawing.Color.Empty
        Me.Btn_Consorcio.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Consorcio.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Consorcio.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Consorcio.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Consorcio.UseVisualStyleBackColor = False
        '
        'Frm_TipoSitef
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(293, 156)
        Me.ControlBox = False
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "Frm_TipoSitef"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ColorGroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label2 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Btn_Platco As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Consorcio As KLK_ComponentesVisuales.Buttons.RJButton
End Class
