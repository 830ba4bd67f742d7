<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_OpcionesSupervisor
    Inherits System.Windows.Forms.Form

    'Form invalida a Dispose para limpiar la lista de componentes.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_OpcionesSupervisor))
        Me.Btn_AbrirGaveta = New DevComponents.DotNetBar.ButtonX()
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.btn_ArqueoX = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.btn_corteX = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.btn_cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.btn_abrir = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Chk_Alterna = New System.Windows.Forms.CheckBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuTacladoEnPantalla = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorGroupBox1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Btn_AbrirGaveta
        '
        Me.Btn_AbrirGaveta.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.Btn_AbrirGaveta.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.Btn_AbrirGaveta.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_AbrirGaveta.Image = My.Resources.Resources.Autorizacion2
        Me.Btn_AbrirGaveta.ImageFixedSize = New System.Drawing.Size(40, 40)
        Me.Btn_AbrirGaveta.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.Btn_AbrirGaveta.Location = New System.Drawing.Point(23, 12)
        Me.Btn_AbrirGaveta.Name = "Btn_AbrirGaveta"
        Me.Btn_AbrirGaveta.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(12)
        Me.Btn_AbrirGaveta.Size = New System.Drawing.Size(178, 70)
        Me.Btn_AbrirGaveta.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Btn_AbrirGaveta.TabIndex = 136
        Me.Btn_AbrirGaveta.TabStop = False
        Me.Btn_AbrirGaveta.Text = "F1 -> Abrir Gaveta"
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BackColor = System.Drawing.Color.White
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.btn_ArqueoX)
        Me.ColorGroupBox1.Controls.Add(Me.btn_corteX)
        Me.ColorGroupBox1.Controls.Add(Me.btn_cancelar)
        Me.ColorGroupBox1.Controls.Add(Me.btn_abrir)
        Me.ColorGroupBox1.Controls.Add(Me.Chk_Alterna)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(404, 180)
        Me.ColorGroupBox1.TabIndex = 1184
        Me.ColorGroupBox1.TabStop = False
        '
        'btn_ArqueoX
        '
        Me.btn_ArqueoX.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_ArqueoX.BackColor = System.Drawing.Color.Transparent
        Me.btn_ArqueoX.BackgroundColor = System.Drawing.Color.White
        Me.btn_ArqueoX.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_ArqueoX.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_ArqueoX.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_ArqueoX.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_ArqueoX.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_ArqueoX.BorderRadius = 20
        Me.btn_ArqueoX.BorderSize = 1
        Me.btn_ArqueoX.ButtonImage = My.Resources.Resources.Arqueo
        Me.btn_ArqueoX.Checked = False
        Me.btn_ArqueoX.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_ArqueoX.FlatAppearance.BorderSize = 0
        Me.btn_ArqueoX.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_ArqueoX.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_ArqueoX.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_ArqueoX.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_ArqueoX.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.btn_ArqueoX.Location = New System.Drawing.Point(204, 24)
        Me.btn_ArqueoX.MaximumSize = New System.Drawing.Size(178, 70)
        Me.btn_ArqueoX.MinimumSize = New System.Drawing.Size(178, 70)
        Me.btn_ArqueoX.Name = "btn_ArqueoX"
        Me.btn_ArqueoX.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_ArqueoX.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_ArqueoX.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_ArqueoX.ShortcutText = "F4"
        Me.btn_ArqueoX.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.btn_ArqueoX.ShowShortcut = True
        Me.btn_ArqueoX.Size = New System.Drawing.Size(178, 70)
        Me.btn_ArqueoX.TabIndex = 1183
        Me.btn_ArqueoX.Text = "Arquear Caja"
        Me.btn_ArqueoX.TextColor = System.Drawing.Color.Empty
        Me.btn_ArqueoX.TextColorChecked = System.Drawing.Color.White
        Me.btn_ArqueoX.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_ArqueoX.TextColorHover = System.Drawing.Color.Empty
        Me.btn_ArqueoX.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_ArqueoX.UseVisualStyleBackColor = False
        '
        'btn_corteX
        '
        Me.btn_corteX.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_corteX.BackColor = System.Drawing.Color.Transparent
        Me.btn_corteX.BackgroundColor = System.Drawing.Color.White
        Me.btn_corteX.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_corteX.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_corteX.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_corteX.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_corteX.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_corteX.BorderRadius = 20
        Me.btn_corteX.BorderSize = 1
        Me.btn_corteX.ButtonImage = My.Resources.Resources.Reimprimir
        Me.btn_corteX.Checked = False
        Me.btn_corteX.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_corteX.FlatAppearance.BorderSize = 0
        Me.btn_corteX.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_corteX.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_corteX.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_corteX.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_corteX.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.btn_corteX.Location = New System.Drawing.Point(22, 99)
        Me.btn_corteX.MaximumSize = New System.Drawing.Size(178, 70)
        Me.btn_corteX.MinimumSize = New System.Drawing.Size(178, 70)
        Me.btn_corteX.Name = "btn_corteX"
        Me.btn_corteX.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_corteX.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_corteX.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_corteX.ShortcutText = "F5"
        Me.btn_corteX.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.btn_corteX.ShowShortcut = True
        Me.btn_corteX.Size = New System.Drawing.Size(178, 70)
        Me.btn_corteX.TabIndex = 1182
        Me.btn_corteX.Text = "Reporte X"
        Me.btn_corteX.TextColor = System.Drawing.Color.Empty
        Me.btn_corteX.TextColorChecked = System.Drawing.Color.White
        Me.btn_corteX.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_corteX.TextColorHover = System.Drawing.Color.Empty
        Me.btn_corteX.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_corteX.UseVisualStyleBackColor = False
        '
        'btn_cancelar
        '
        Me.btn_cancelar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_cancelar.BackColor = System.Drawing.Color.Transparent
        Me.btn_cancelar.BackgroundColor = System.Drawing.Color.White
        Me.btn_cancelar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_cancelar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_cancelar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_cancelar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_cancelar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_cancelar.BorderRadius = 20
        Me.btn_cancelar.BorderSize = 1
        Me.btn_cancelar.ButtonImage = My.Resources.Resources.Cancelar
        Me.btn_cancelar.Checked = False
        Me.btn_cancelar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_cancelar.FlatAppearance.BorderSize = 0
        Me.btn_cancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_cancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_cancelar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_cancelar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_cancelar.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.btn_cancelar.Location = New System.Drawing.Point(204, 99)
        Me.btn_cancelar.MaximumSize = New System.Drawing.Size(178, 70)
        Me.btn_cancelar.MinimumSize = New System.Drawing.Size(178, 70)
        Me.btn_cancelar.Name = "btn_cancelar"
        Me.btn_cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_cancelar.ShortcutText = "ESC"
        Me.btn_cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.btn_cancelar.ShowShortcut = True
        Me.btn_cancelar.Size = New System.Drawing.Size(178, 70)
        Me.btn_cancelar.TabIndex = 1181
        Me.btn_cancelar.Text = "Salir"
        Me.btn_cancelar.TextColor = System.Drawing.Color.Empty
        Me.btn_cancelar.TextColorChecked = System.Drawing.Color.White
        Me.btn_cancelar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_cancelar.TextColorHover = System.Drawing.Color.Empty
        Me.btn_cancelar.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_cancelar.UseVisualStyleBackColor = False
        '
        'btn_abrir
        '
        Me.btn_abrir.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_abrir.BackColor = System.Drawing.Color.Transparent
        Me.btn_abrir.BackgroundColor = System.Drawing.Color.White
        Me.btn_abrir.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_abrir.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_abrir.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_abrir.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_abrir.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_abrir.BorderRadius = 20
        Me.btn_abrir.BorderSize = 1
        Me.btn_abrir.ButtonImage = My.Resources.Resources.Autorizacion2
        Me.btn_abrir.Checked = False
        Me.btn_abrir.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_abrir.FlatAppearance.BorderSize = 0
        Me.btn_abrir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_abrir.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_abrir.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_abrir.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_abrir.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.btn_abrir.Location = New System.Drawing.Point(22, 24)
        Me.btn_abrir.MaximumSize = New System.Drawing.Size(178, 70)
        Me.btn_abrir.MinimumSize = New System.Drawing.Size(178, 70)
        Me.btn_abrir.Name = "btn_abrir"
        Me.btn_abrir.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_abrir.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_abrir.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_abrir.ShortcutText = "F1"
        Me.btn_abrir.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.btn_abrir.ShowShortcut = True
        Me.btn_abrir.Size = New System.Drawing.Size(178, 70)
        Me.btn_abrir.TabIndex = 1184
        Me.btn_abrir.Text = "Abrir Gaveta"
        Me.btn_abrir.TextColor = System.Drawing.Color.Empty
        Me.btn_abrir.TextColorChecked = System.Drawing.Color.White
        Me.btn_abrir.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_abrir.TextColorHover = System.Drawing.Color.Empty
        Me.btn_abrir.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_abrir.UseVisualStyleBackColor = False
        '
        'Chk_Alterna
        '
        Me.Chk_Alterna.AutoSize = True
        Me.Chk_Alterna.BackColor = System.Drawing.Color.White
        Me.Chk_Alterna.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Chk_Alterna.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Chk_Alterna.ForeColor = System.Drawing.Color.Red
        Me.Chk_Alterna.Location = New System.Drawing.Point(313, 2)
        Me.Chk_Alterna.Name = "Chk_Alterna"
        Me.Chk_Alterna.Size = New System.Drawing.Size(79, 21)
        Me.Chk_Alterna.TabIndex = 1416
        Me.Chk_Alterna.Text = "Alterna"
        Me.Chk_Alterna.UseVisualStyleBackColor = False
        Me.Chk_Alterna.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuTacladoEnPantalla})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(181, 48)
        '
        'MenuTacladoEnPantalla
        '
        Me.MenuTacladoEnPantalla.Image = My.Resources.Resources.Teclado3
        Me.MenuTacladoEnPantalla.Name = "MenuTacladoEnPantalla"
        Me.MenuTacladoEnPantalla.Size = New System.Drawing.Size(180, 22)
        Me.MenuTacladoEnPantalla.Text = "Teclado en Pantalla"
        '
        'Frm_OpcionesSupervisor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(411, 184)
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Controls.Add(Me.Btn_AbrirGaveta)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(427, 223)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(427, 223)
        Me.Name = "Frm_OpcionesSupervisor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Arquear caja"
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ColorGroupBox1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Btn_AbrirGaveta As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents btn_corteX As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents btn_cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents btn_abrir As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents btn_ArqueoX As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Chk_Alterna As System.Windows.Forms.CheckBox
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents MenuTacladoEnPantalla As ToolStripMenuItem
End Class
