<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_OpcionesFidelizacion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_OpcionesFidelizacion))
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_Descuento = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_CashBack = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.ColorGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BackColor = System.Drawing.Color.White
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Descuento)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_CashBack)
        Me.ColorGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColorGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(331, 118)
        Me.ColorGroupBox1.TabIndex = 1179
        Me.ColorGroupBox1.TabStop = False
        '
        'Btn_Descuento
        '
        Me.Btn_Descuento.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Descuento.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Descuento.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Descuento.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Descuento.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Descuento.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Descuento.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Descuento.BorderRadius = 20
        Me.Btn_Descuento.BorderSize = 1
        Me.Btn_Descuento.ButtonImage = My.Resources.Resources.Descuento
        Me.Btn_Descuento.Checked = False
        Me.Btn_Descuento.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Descuento.FlatAppearance.BorderSize = 0
        Me.Btn_Descuento.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Descuento.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Descuento.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Descuento.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Descuento.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_Descuento.Location = New System.Drawing.Point(10, 18)
        Me.Btn_Descuento.MaximumSize = New System.Drawing.Size(149, 82)
        Me.Btn_Descuento.MinimumSize = New System.Drawing.Size(149, 82)
        Me.Btn_Descuento.Name = "Btn_Descuento"
        Me.Btn_Descuento.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Descuento.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Descuento.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Descuento.ShortcutText = "F2"
        Me.Btn_Descuento.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_Descuento.ShowShortcut = True
        Me.Btn_Descuento.Size = New System.Drawing.Size(149, 82)
        Me.Btn_Descuento.TabIndex = 1173
        Me.Btn_Descuento.Text = "Desc. Pts. Fidelidad"
        Me.Btn_Descuento.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Descuento.TextColor = System.Drawing.Color.Empty
        Me.Btn_Descuento.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Descuento.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Descuento.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Descuento.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Descuento.UseVisualStyleBackColor = False
        '
        'Btn_CashBack
        '
        Me.Btn_CashBack.BackColor = System.Drawing.Color.Transparent
        Me.Btn_CashBack.BackgroundColor = System.Drawing.Color.White
        Me.Btn_CashBack.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_CashBack.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_CashBack.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_CashBack.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_CashBack.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CashBack.BorderRadius = 20
        Me.Btn_CashBack.BorderSize = 1
        Me.Btn_CashBack.ButtonImage = My.Resources.Resources.Efectivo
        Me.Btn_CashBack.Checked = False
        Me.Btn_CashBack.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_CashBack.FlatAppearance.BorderSize = 0
        Me.Btn_CashBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_CashBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_CashBack.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CashBack.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_CashBack.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_CashBack.Location = New System.Drawing.Point(165, 18)
        Me.Btn_CashBack.MaximumSize = New System.Drawing.Size(149, 82)
        Me.Btn_CashBack.MinimumSize = New System.Drawing.Size(149, 82)
        Me.Btn_CashBack.Name = "Btn_CashBack"
        Me.Btn_CashBack.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_CashBack.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_CashBack.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_CashBack.ShortcutText = "F3"
        Me.Btn_CashBack.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_CashBack.ShowShortcut = True
        Me.Btn_CashBack.Size = New System.Drawing.Size(149, 82)
        Me.Btn_CashBack.TabIndex = 1174
        Me.Btn_CashBack.Text = "CashBack"
        Me.Btn_CashBack.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_CashBack.TextColor = System.Drawing.Color.Empty
        Me.Btn_CashBack.TextColorChecked = System.Drawing.Color.White
        Me.Btn_CashBack.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_CashBack.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_CashBack.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_CashBack.UseVisualStyleBackColor = False
        '
        'Frm_OpcionesFidelizacion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(331, 118)
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(347, 157)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(347, 157)
        Me.Name = "Frm_OpcionesFidelizacion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Opciones Fidelización"
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Btn_CashBack As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Descuento As KLK_ComponentesVisuales.Buttons.RJButton
End Class
