<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_ExportarSitef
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Btn_Pdf = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Excel = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.ColorGroupBox1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(11, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(124, 24)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Exportar a..."
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BackColor = System.Drawing.Color.White
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.Label2)
        Me.ColorGroupBox1.Controls.Add(Me.PictureBox2)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Pdf)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Excel)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(1, 1)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(291, 154)
        Me.ColorGroupBox1.TabIndex = 1254
        Me.ColorGroupBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.Monitor
        Me.PictureBox2.Location = New System.Drawing.Point(249, 8)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 4
        Me.PictureBox2.TabStop = False
        '
        'Btn_Pdf
        '
        Me.Btn_Pdf.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Pdf.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Pdf.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Pdf.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Pdf.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Pdf.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Pdf.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Pdf.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Pdf.BorderRadius = 20
        Me.Btn_Pdf.BorderSize = 1
        Me.Btn_Pdf.ButtonImage = My.Resources.Resources.PDF
        Me.Btn_Pdf.Checked = False
        Me.Btn_Pdf.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Pdf.FlatAppearance.BorderSize = 0
        Me.Btn_Pdf.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Pdf.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Pdf.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Pdf.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Pdf.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_Pdf.Location = New System.Drawing.Point(9, 66)
        Me.Btn_Pdf.MaximumSize = New System.Drawing.Size(135, 68)
        Me.Btn_Pdf.MinimumSize = New System.Drawing.Size(135, 68)
        Me.Btn_Pdf.Name = "Btn_Pdf"
        Me.Btn_Pdf.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Pdf.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Pdf.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Pdf.ShortcutText = "F2"
        Me.Btn_Pdf.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Pdf.ShowShortcut = True
        Me.Btn_Pdf.Size = New System.Drawing.Size(135, 68)
        Me.Btn_Pdf.TabIndex = 1182
        Me.Btn_Pdf.Text = "Exportar PDF"
        Me.Btn_Pdf.TextColor = System.Drawing.Color.Empty
        Me.Btn_Pdf.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Pdf.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Pdf.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Pdf.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Pdf.UseVisualStyleBackColor = False
        '
        'Btn_Excel
        '
        Me.Btn_Excel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Excel.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Excel.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Excel.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Excel.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Excel.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Excel.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Excel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Excel.BorderRadius = 20
        Me.Btn_Excel.BorderSize = 1
        Me.Btn_Excel.ButtonImage = My.Resources.Resources.Excel
        Me.Btn_Excel.Checked = False
        Me.Btn_Excel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Excel.FlatAppearance.BorderSize = 0
        Me.Btn_Excel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Excel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Excel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Excel.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Excel.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_Excel.Location = New System.Drawing.Point(150, 66)
        Me.Btn_Excel.MaximumSize = New System.Drawing.Size(135, 68)
        Me.Btn_Excel.MinimumSize = New System.Drawing.Size(135, 68)
        Me.Btn_Excel.Name = "Btn_Excel"
        Me.Btn_Excel.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Excel.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Excel.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Excel.ShortcutText = "F4"
        Me.Btn_Excel.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Excel.ShowShortcut = True
        Me.Btn_Excel.Size = New System.Drawing.Size(135, 68)
        Me.Btn_Excel.TabIndex = 1181
        Me.Btn_Excel.Text = "Exportar Excel"
        Me.Btn_Excel.TextColor = System.Drawing.Color.Empty
        Me.Btn_Excel.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Excel.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Excel.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Excel.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Excel.UseVisualStyleBackColor = False
        '
        'Frm_ExportarSitef
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(293, 156)
        Me.ControlBox = False
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "Frm_ExportarSitef"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ColorGroupBox1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label2 As Label
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Btn_Pdf As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Excel As KLK_ComponentesVisuales.Buttons.RJButton
End Class
