<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Cards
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Cards))
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.btn_MantPINCards = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.btn_consultarSaldoCards = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.ColorGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BackColor = System.Drawing.Color.White
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.btn_MantPINCards)
        Me.ColorGroupBox1.Controls.Add(Me.btn_consultarSaldoCards)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(3, 2)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(338, 120)
        Me.ColorGroupBox1.TabIndex = 1169
        Me.ColorGroupBox1.TabStop = False
        '
        'btn_MantPINCards
        '
        Me.btn_MantPINCards.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_MantPINCards.BackColor = System.Drawing.Color.Transparent
        Me.btn_MantPINCards.BackgroundColor = System.Drawing.Color.White
        Me.btn_MantPINCards.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_MantPINCards.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_MantPINCards.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_MantPINCards.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_MantPINCards.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_MantPINCards.BorderRadius = 20
        Me.btn_MantPINCards.BorderSize = 1
        Me.btn_MantPINCards.ButtonImage = My.Resources.Resources.Alerta2
        Me.btn_MantPINCards.Checked = False
        Me.btn_MantPINCards.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_MantPINCards.FlatAppearance.BorderSize = 0
        Me.btn_MantPINCards.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_MantPINCards.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_MantPINCards.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_MantPINCards.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_MantPINCards.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_MantPINCards.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.btn_MantPINCards.Location = New System.Drawing.Point(173, 28)
        Me.btn_MantPINCards.MaximumSize = New System.Drawing.Size(150, 70)
        Me.btn_MantPINCards.MinimumSize = New System.Drawing.Size(150, 70)
        Me.btn_MantPINCards.Name = "btn_MantPINCards"
        Me.btn_MantPINCards.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_MantPINCards.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_MantPINCards.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.btn_MantPINCards.ShortcutText = "F2"
        Me.btn_MantPINCards.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_MantPINCards.ShowShortcut = True
        Me.btn_MantPINCards.Size = New System.Drawing.Size(150, 70)
        Me.btn_MantPINCards.TabIndex = 1182
        Me.btn_MantPINCards.Text = "Mantenimiento PIN"
        Me.btn_MantPINCards.TextColor = System.Drawing.Color.Empty
        Me.btn_MantPINCards.TextColorChecked = System.Drawing.Color.White
        Me.btn_MantPINCards.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_MantPINCards.TextColorHover = System.Drawing.Color.Empty
        Me.btn_MantPINCards.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_MantPINCards.UseVisualStyleBackColor = False
        '
        'btn_consultarSaldoCards
        '
        Me.btn_consultarSaldoCards.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_consultarSaldoCards.BackColor = System.Drawing.Color.Transparent
        Me.btn_consultarSaldoCards.BackgroundColor = System.Drawing.Color.White
        Me.btn_consultarSaldoCards.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_consultarSaldoCards.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_consultarSaldoCards.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_consultarSaldoCards.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_consultarSaldoCards.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_consultarSaldoCards.BorderRadius = 20
        Me.btn_consultarSaldoCards.BorderSize = 1
        Me.btn_consultarSaldoCards.ButtonImage = My.Resources.Resources.Lupa2
        Me.btn_consultarSaldoCards.Checked = False
        Me.btn_consultarSaldoCards.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_consultarSaldoCards.FlatAppearance.BorderSize = 0
        Me.btn_consultarSaldoCards.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_consultarSaldoCards.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_consultarSaldoCards.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_consultarSaldoCards.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_consultarSaldoCards.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_consultarSaldoCards.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.btn_consultarSaldoCards.Location = New System.Drawing.Point(17, 28)
        Me.btn_consultarSaldoCards.MaximumSize = New System.Drawing.Size(150, 70)
        Me.btn_consultarSaldoCards.MinimumSize = New System.Drawing.Size(150, 70)
        Me.btn_consultarSaldoCards.Name = "btn_consultarSaldoCards"
        Me.btn_consultarSaldoCards.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_consultarSaldoCards.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_consultarSaldoCards.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.btn_consultarSaldoCards.ShortcutText = "F1"
        Me.btn_consultarSaldoCards.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_consultarSaldoCards.ShowShortcut = True
        Me.btn_consultarSaldoCards.Size = New System.Drawing.Size(150, 70)
        Me.btn_consultarSaldoCards.TabIndex = 1181
        Me.btn_consultarSaldoCards.Text = "Consultar Saldo"
        Me.btn_consultarSaldoCards.TextColor = System.Drawing.Color.Empty
        Me.btn_consultarSaldoCards.TextColorChecked = System.Drawing.Color.White
        Me.btn_consultarSaldoCards.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_consultarSaldoCards.TextColorHover = System.Drawing.Color.Empty
        Me.btn_consultarSaldoCards.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_consultarSaldoCards.UseVisualStyleBackColor = False
        '
        'Frm_Cards
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(343, 125)
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(359, 164)
        Me.MinimumSize = New System.Drawing.Size(359, 164)
        Me.Name = "Frm_Cards"
        Me.Text = "Opciones Cards"
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents btn_MantPINCards As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents btn_consultarSaldoCards As KLK_ComponentesVisuales.Buttons.RJButton
End Class
