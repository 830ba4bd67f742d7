<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SelectorTipoTranferenciaInternacional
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_SelectorTipoTranferenciaInternacional))
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_PasarelaPago = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Manual = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.ColorGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BackColor = System.Drawing.Color.White
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.Btn_PasarelaPago)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Manual)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(3, 2)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(324, 115)
        Me.ColorGroupBox1.TabIndex = 1176
        Me.ColorGroupBox1.TabStop = False
        '
        'Btn_PasarelaPago
        '
        Me.Btn_PasarelaPago.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_PasarelaPago.BackColor = System.Drawing.Color.Transparent
        Me.Btn_PasarelaPago.BackgroundColor = System.Drawing.Color.White
        Me.Btn_PasarelaPago.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_PasarelaPago.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_PasarelaPago.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_PasarelaPago.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_PasarelaPago.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_PasarelaPago.BorderRadius = 20
        Me.Btn_PasarelaPago.BorderSize = 1
        Me.Btn_PasarelaPago.ButtonImage = My.Resources.Resources.Transferencia3
        Me.Btn_PasarelaPago.Checked = False
        Me.Btn_PasarelaPago.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_PasarelaPago.FlatAppearance.BorderSize = 0
        Me.Btn_PasarelaPago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_PasarelaPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_PasarelaPago.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_PasarelaPago.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_PasarelaPago.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_PasarelaPago.Location = New System.Drawing.Point(163, 18)
        Me.Btn_PasarelaPago.MaximumSize = New System.Drawing.Size(149, 82)
        Me.Btn_PasarelaPago.MinimumSize = New System.Drawing.Size(149, 82)
        Me.Btn_PasarelaPago.Name = "Btn_PasarelaPago"
        Me.Btn_PasarelaPago.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_PasarelaPago.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_PasarelaPago.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.BottomRight
        Me.Btn_PasarelaPago.ShortcutText = "F3"
        Me.Btn_PasarelaPago.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_PasarelaPago.ShowShortcut = True
        Me.Btn_PasarelaPago.Size = New System.Drawing.Size(149, 82)
        Me.Btn_PasarelaPago.TabIndex = 1174
        Me.Btn_PasarelaPago.Text = "Tranferencia OM Merchant"
        Me.Btn_PasarelaPago.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        Me.Btn_Manual.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Manual.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Manual.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Manual.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Manual.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Manual.BorderRadius = 20
        Me.Btn_Manual.BorderSize = 1
        Me.Btn_Manual.ButtonImage = My.Resources.Resources.Transferencia4
        Me.Btn_Manual.Checked = False
        Me.Btn_Manual.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Manual.FlatAppearance.BorderSize = 0
        Me.Btn_Manual.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Manual.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Manual.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Manual.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Manual.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_Manual.Location = New System.Drawing.Point(8, 18)
        Me.Btn_Manual.MaximumSize = New System.Drawing.Size(149, 82)
        Me.Btn_Manual.MinimumSize = New System.Drawing.Size(149, 82)
        Me.Btn_Manual.Name = "Btn_Manual"
        Me.Btn_Manual.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Manual.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Manual.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.BottomRight
        Me.Btn_Manual.ShortcutText = "F2"
        Me.Btn_Manual.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_Manual.ShowShortcut = True
        Me.Btn_Manual.Size = New System.Drawing.Size(149, 82)
        Me.Btn_Manual.TabIndex = 1173
        Me.Btn_Manual.Text = "Tranferencia OM Manual"
        Me.Btn_Manual.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Manual.TextColor = System.Drawing.Color.Empty
        Me.Btn_Manual.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Manual.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Manual.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Manual.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Manual.UseVisualStyleBackColor = False
        '
        'Frm_SelectorTipoTranferenciaInternacional
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(331, 118)
        Me.ControlBox = False
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(347, 157)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(347, 157)
        Me.Name = "Frm_SelectorTipoTranferenciaInternacional"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tranferencias Internacionales"
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Btn_PasarelaPago As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Manual As KLK_ComponentesVisuales.Buttons.RJButton
End Class
