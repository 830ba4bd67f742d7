<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_Opciones_descuento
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Opciones_descuento))
        Me.txt_porc = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_pormonto = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_pormonto_usd = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_guardar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.btn_descuentototal = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_PorLinea = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.ColorGroupBox1.SuspendLayout
        Me.SuspendLayout
        '
        'txt_porc
        '
        Me.txt_porc.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_porc.Border.Class = "TextBoxBorder"
        Me.txt_porc.FocusHighlightColor = System.Drawing.Color.Navy
        Me.txt_porc.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_porc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.txt_porc.Location = New System.Drawing.Point(130, 100)
        Me.txt_porc.MaxLength = 6
        Me.txt_porc.Name = "txt_porc"
        Me.txt_porc.Size = New System.Drawing.Size(204, 38)
        Me.txt_porc.TabIndex = 198
        Me.txt_porc.Tag = "MONTO"
        Me.txt_porc.Text = "0,00"
        Me.txt_porc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_pormonto
        '
        Me.txt_pormonto.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_pormonto.Border.Class = "TextBoxBorder"
        Me.txt_pormonto.FocusHighlightColor = System.Drawing.Color.Navy
        Me.txt_pormonto.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_pormonto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.txt_pormonto.Location = New System.Drawing.Point(130, 142)
        Me.txt_pormonto.MaxLength = 15
        Me.txt_pormonto.Name = "txt_pormonto"
        Me.txt_pormonto.Size = New System.Drawing.Size(204, 38)
        Me.txt_pormonto.TabIndex = 199
        Me.txt_pormonto.Tag = "MONTO"
        Me.txt_pormonto.Text = "0,00"
        Me.txt_pormonto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(12, 109)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(110, 24)
        Me.Label8.TabIndex = 200
        Me.Label8.Text = "Porcentaje"
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(12, 151)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 24)
        Me.Label1.TabIndex = 201
        Me.Label1.Text = "Monto"
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(12, 193)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(115, 24)
        Me.Label2.TabIndex = 205
        Me.Label2.Text = "Monto USD"
        '
        'txt_pormonto_usd
        '
        Me.txt_pormonto_usd.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_pormonto_usd.Border.Class = "TextBoxBorder"
        Me.txt_pormonto_usd.FocusHighlightColor = System.Drawing.Color.Navy
        Me.txt_pormonto_usd.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_pormonto_usd.Location = New System.Drawing.Point(129, 184)
        Me.txt_pormonto_usd.MaxLength = 15
        Me.txt_pormonto_usd.Name = "txt_pormonto_usd"
        Me.txt_pormonto_usd.Size = New System.Drawing.Size(204, 38)
        Me.txt_pormonto_usd.TabIndex = 204
        Me.txt_pormonto_usd.Tag = "MONTO"
        Me.txt_pormonto_usd.Text = "0,00"
        Me.txt_pormonto_usd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        Me.Btn_Cancelar.Checked = false
        Me.Btn_Cancelar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Cancelar.FlatAppearance.BorderSize = 0
        Me.Btn_Cancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Cancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Cancelar.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_Cancelar.Location = New System.Drawing.Point(181, 232)
        Me.Btn_Cancelar.MaximumSize = New System.Drawing.Size(115, 75)
        Me.Btn_Cancelar.MinimumSize = New System.Drawing.Size(115, 75)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.Transparent
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.BottomRight
        Me.Btn_Cancelar.ShortcutText = "ESC"
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ShowShortcut = true
        Me.Btn_Cancelar.Size = New System.Drawing.Size(115, 75)
        Me.Btn_Cancelar.TabIndex = 1176
        Me.Btn_Cancelar.Text = "Cancelar"
        Me.Btn_Cancelar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cancelar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Cancelar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Cancelar.UseVisualStyleBackColor = false
        '
        'Btn_guardar
        '
        Me.Btn_guardar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_guardar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_guardar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_guardar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_guardar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_guardar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_guardar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_guardar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_guardar.BorderRadius = 20
        Me.Btn_guardar.BorderSize = 1
        Me.Btn_guardar.ButtonImage = My.Resources.Resources.Aceptar
        Me.Btn_guardar.Checked = true
        Me.Btn_guardar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_guardar.FlatAppearance.BorderSize = 0
        Me.Btn_guardar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_guardar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!, System.Drawing.FontStyle.Bold)
        Me.Btn_guardar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_guardar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_guardar.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_guardar.Location = New System.Drawing.Point(44, 232)
        Me.Btn_guardar.MaximumSize = New System.Drawing.Size(115, 75)
        Me.Btn_guardar.MinimumSize = New System.Drawing.Size(115, 75)
        Me.Btn_guardar.Name = "Btn_guardar"
        Me.Btn_guardar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_guardar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7!, System.Drawing.FontStyle.Bold)
        Me.Btn_guardar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.BottomRight
        Me.Btn_guardar.ShortcutText = "F3"
        Me.Btn_guardar.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_guardar.ShowShortcut = true
        Me.Btn_guardar.Size = New System.Drawing.Size(115, 75)
        Me.Btn_guardar.TabIndex = 1175
        Me.Btn_guardar.Text = "Aplicar"
        Me.Btn_guardar.TextColor = System.Drawing.Color.Empty
        Me.Btn_guardar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_guardar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_guardar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_guardar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_guardar.UseVisualStyleBackColor = false
        '
        'btn_descuentototal
        '
        Me.btn_descuentototal.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_descuentototal.BackColor = System.Drawing.Color.Transparent
        Me.btn_descuentototal.BackgroundColor = System.Drawing.Color.White
        Me.btn_descuentototal.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_descuentototal.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_descuentototal.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_descuentototal.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_descuentototal.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_descuentototal.BorderRadius = 20
        Me.btn_descuentototal.BorderSize = 1
        Me.btn_descuentototal.ButtonImage = My.Resources.Resources.Descuento
        Me.btn_descuentototal.Checked = true
        Me.btn_descuentototal.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_descuentototal.FlatAppearance.BorderSize = 0
        Me.btn_descuentototal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_descuentototal.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!, System.Drawing.FontStyle.Bold)
        Me.btn_descuentototal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_descuentototal.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_descuentototal.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.btn_descuentototal.Location = New System.Drawing.Point(181, 4)
        Me.btn_descuentototal.Name = "btn_descuentototal"
        Me.btn_descuentototal.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_descuentototal.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7!, System.Drawing.FontStyle.Bold)
        Me.btn_descuentototal.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.BottomRight
        Me.btn_descuentototal.ShortcutText = "F2"
        Me.btn_descuentototal.ShortcutTextColor = System.Drawing.Color.White
        Me.btn_descuentototal.ShowShortcut = true
        Me.btn_descuentototal.Size = New System.Drawing.Size(153, 85)
        Me.btn_descuentototal.TabIndex = 1177
        Me.btn_descuentototal.Text = "Descuento por total"
        Me.btn_descuentototal.TextColor = System.Drawing.Color.Empty
        Me.btn_descuentototal.TextColorChecked = System.Drawing.Color.White
        Me.btn_descuentototal.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_descuentototal.TextColorHover = System.Drawing.Color.Empty
        Me.btn_descuentototal.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_descuentototal.UseVisualStyleBackColor = false
        '
        'Btn_PorLinea
        '
        Me.Btn_PorLinea.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_PorLinea.BackColor = System.Drawing.Color.Transparent
        Me.Btn_PorLinea.BackgroundColor = System.Drawing.Color.White
        Me.Btn_PorLinea.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_PorLinea.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_PorLinea.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_PorLinea.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_PorLinea.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_PorLinea.BorderRadius = 20
        Me.Btn_PorLinea.BorderSize = 1
        Me.Btn_PorLinea.ButtonImage = My.Resources.Resources.Listado4
        Me.Btn_PorLinea.Checked = false
        Me.Btn_PorLinea.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_PorLinea.FlatAppearance.BorderSize = 0
        Me.Btn_PorLinea.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_PorLinea.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!, System.Drawing.FontStyle.Bold)
        Me.Btn_PorLinea.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_PorLinea.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_PorLinea.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_PorLinea.Location = New System.Drawing.Point(9, 4)
        Me.Btn_PorLinea.Name = "Btn_PorLinea"
        Me.Btn_PorLinea.ShortcutBackColor = System.Drawing.Color.Transparent
        Me.Btn_PorLinea.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7!, System.Drawing.FontStyle.Bold)
        Me.Btn_PorLinea.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.BottomRight
        Me.Btn_PorLinea.ShortcutText = "F1"
        Me.Btn_PorLinea.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_PorLinea.ShowShortcut = true
        Me.Btn_PorLinea.Size = New System.Drawing.Size(153, 85)
        Me.Btn_PorLinea.TabIndex = 1178
        Me.Btn_PorLinea.Text = "Descuento por linea"
        Me.Btn_PorLinea.TextColor = System.Drawing.Color.Empty
        Me.Btn_PorLinea.TextColorChecked = System.Drawing.Color.White
        Me.Btn_PorLinea.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_PorLinea.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_PorLinea.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_PorLinea.UseVisualStyleBackColor = false
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.Label2)
        Me.ColorGroupBox1.Controls.Add(Me.txt_pormonto)
        Me.ColorGroupBox1.Controls.Add(Me.txt_pormonto_usd)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_PorLinea)
        Me.ColorGroupBox1.Controls.Add(Me.Label1)
        Me.ColorGroupBox1.Controls.Add(Me.btn_descuentototal)
        Me.ColorGroupBox1.Controls.Add(Me.Label8)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_guardar)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Cancelar)
        Me.ColorGroupBox1.Controls.Add(Me.txt_porc)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(5, 1)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(340, 313)
        Me.ColorGroupBox1.TabIndex = 1179
        Me.ColorGroupBox1.TabStop = false
        '
        'Frm_Opciones_descuento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(346, 317)
        Me.ControlBox = false
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.KeyPreview = true
        Me.MaximizeBox = false
        Me.MaximumSize = New System.Drawing.Size(362, 356)
        Me.MinimizeBox = false
        Me.MinimumSize = New System.Drawing.Size(362, 356)
        Me.Name = "Frm_Opciones_descuento"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Descuento"
        Me.ColorGroupBox1.ResumeLayout(false)
        Me.ColorGroupBox1.PerformLayout
        Me.ResumeLayout(false)

End Sub

    Friend WithEvents txt_porc As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txt_pormonto As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label8 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txt_pormonto_usd As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_guardar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents btn_descuentototal As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_PorLinea As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
End Class
