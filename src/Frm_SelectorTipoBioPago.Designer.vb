<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SelectorTipoBioPago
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_SelectorTipoBioPago))
        Me.ColorGroupBox3 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_PasarelaPago = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Manual = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.ColorGroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'ColorGroupBox3
        '
        Me.ColorGroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColorGroupBox3.BackColor = System.Drawing.Color.White
        Me.ColorGroupBox3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox3.BorderRadius = 15
        Me.ColorGroupBox3.Controls.Add(Me.Btn_PasarelaPago)
        Me.ColorGroupBox3.Controls.Add(Me.Btn_Manual)
        Me.ColorGroupBox3.Location = New System.Drawing.Point(3, 1)
        Me.ColorGroupBox3.Name = "ColorGroupBox3"
        Me.ColorGroupBox3.Size = New System.Drawing.Size(328, 117)
        Me.ColorGroupBox3.TabIndex = 1163
        Me.ColorGroupBox3.TabStop = False
        '
        'Btn_PasarelaPago
        '
        Me.Btn_PasarelaPago.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_PasarelaPago.BackColor = System.Drawing.Color.Transparent
        Me.Btn_PasarelaPago.BackgroundColor = System.Drawing.Color.White
        Me.Btn_PasarelaPago.BackgroundColorChecked = System.Drawing.Color.MediumSeaGreen
        Me.Btn_PasarelaPago.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_PasarelaPago.BackgroundColorHover = System.Drawing.Color.White
        Me.Btn_PasarelaPago.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_PasarelaPago.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_PasarelaPago.BorderRadius = 20
        Me.Btn_PasarelaPago.BorderSize = 1
        Me.Btn_PasarelaPago.ButtonImage = My.Resources.Resources.BioPago2
        Me.Btn_PasarelaPago.Checked = False
        Me.Btn_PasarelaPago.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_PasarelaPago.FlatAppearance.BorderSize = 0
        Me.Btn_PasarelaPago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_PasarelaPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_PasarelaPago.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_PasarelaPago.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_PasarelaPago.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_PasarelaPago.Location = New System.Drawing.Point(167, 19)
        Me.Btn_PasarelaPago.MaximumSize = New System.Drawing.Size(149, 82)
        Me.Btn_PasarelaPago.MinimumSize = New System.Drawing.Size(149, 82)
        Me.Btn_PasarelaPago.Name = "Btn_PasarelaPago"
        Me.Btn_PasarelaPago.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_PasarelaPago.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_PasarelaPago.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_PasarelaPago.ShortcutText = "F3"
        Me.Btn_PasarelaPago.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_PasarelaPago.ShowShortcut = True
        Me.Btn_PasarelaPago.Size = New System.Drawing.Size(149, 82)
        Me.Btn_PasarelaPago.TabIndex = 1182
        Me.Btn_PasarelaPago.Text = "BioPago Merchant"
        Me.Btn_PasarelaPago.TextColor = System.Drawing.Color.Empty
        Me.Btn_PasarelaPago.TextColorChecked = System.Drawing.Color.White
        Me.Btn_PasarelaPago.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_PasarelaPago.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_PasarelaPago.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_PasarelaPago.UseVisualStyleBackColor = False
        '
        'Btn_Manual
        '
        Me.Btn_Manual.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Manual.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Manual.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Manual.BackgroundColorChecked = System.Drawing.Color.MediumSeaGreen
        Me.Btn_Manual.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Manual.BackgroundColorHover = System.Drawing.Color.White
        Me.Btn_Manual.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Manual.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Manual.BorderRadius = 20
        Me.Btn_Manual.BorderSize = 1
        Me.Btn_Manual.ButtonImage = My.Resources.Resources.BioPago2
        Me.Btn_Manual.Checked = False
        Me.Btn_Manual.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Manual.FlatAppearance.BorderSize = 0
        Me.Btn_Manual.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Manual.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Manual.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Manual.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Manual.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_Manual.Location = New System.Drawing.Point(12, 19)
        Me.Btn_Manual.MaximumSize = New System.Drawing.Size(149, 82)
        Me.Btn_Manual.MinimumSize = New System.Drawing.Size(149, 82)
        Me.Btn_Manual.Name = "Btn_Manual"
        Me.Btn_Manual.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Manual.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Manual.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_Manual.ShortcutText = "F2"
        Me.Btn_Manual.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_Manual.ShowShortcut = True
        Me.Btn_Manual.Size = New System.Drawing.Size(149, 82)
        Me.Btn_Manual.TabIndex = 1183
        Me.Btn_Manual.Text = "BioPago Manual"
        Me.Btn_Manual.TextColor = System.Drawing.Color.Empty
        Me.Btn_Manual.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Manual.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Manual.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Manual.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Manual.UseVisualStyleBackColor = False
        '
        'Frm_SelectorTipoBioPago
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(331, 118)
        Me.ControlBox = False
        Me.Controls.Add(Me.ColorGroupBox3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(347, 157)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(347, 157)
        Me.Name = "Frm_SelectorTipoBioPago"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BioPago"
        Me.ColorGroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ColorGroupBox3 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Btn_Manual As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_PasarelaPago As KLK_ComponentesVisuales.Buttons.RJButton
End Class
