<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_OpcionesCompRetencion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_OpcionesCompRetencion))
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_CompRRMM = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_CompRetISLR = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_CompRetIVA = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.ColorGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BackColor = System.Drawing.Color.White
        Me.ColorGroupBox1.BackgroundImageCustom = Nothing
        Me.ColorGroupBox1.BackgroundImageLayoutCustom = System.Windows.Forms.ImageLayout.Tile
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.Btn_CompRRMM)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_CompRetISLR)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_CompRetIVA)
        Me.ColorGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColorGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(489, 124)
        Me.ColorGroupBox1.TabIndex = 1254
        Me.ColorGroupBox1.TabStop = False
        '
        'Btn_CompRRMM
        '
        Me.Btn_CompRRMM.BackColor = System.Drawing.Color.Transparent
        Me.Btn_CompRRMM.BackgroundColor = System.Drawing.Color.White
        Me.Btn_CompRRMM.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_CompRRMM.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_CompRRMM.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_CompRRMM.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_CompRRMM.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CompRRMM.BorderRadius = 20
        Me.Btn_CompRRMM.BorderSize = 1
        Me.Btn_CompRRMM.ButtonImage = My.Resources.Resources.FacturaContingencia
        Me.Btn_CompRRMM.Checked = False
        Me.Btn_CompRRMM.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_CompRRMM.FlatAppearance.BorderSize = 0
        Me.Btn_CompRRMM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_CompRRMM.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_CompRRMM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CompRRMM.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_CompRRMM.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_CompRRMM.Location = New System.Drawing.Point(326, 25)
        Me.Btn_CompRRMM.MaximumSize = New System.Drawing.Size(150, 79)
        Me.Btn_CompRRMM.MinimumSize = New System.Drawing.Size(150, 79)
        Me.Btn_CompRRMM.Name = "Btn_CompRRMM"
        Me.Btn_CompRRMM.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_CompRRMM.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_CompRRMM.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_CompRRMM.ShortcutText = "F3"
        Me.Btn_CompRRMM.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CompRRMM.ShowShortcut = True
        Me.Btn_CompRRMM.Size = New System.Drawing.Size(150, 79)
        Me.Btn_CompRRMM.TabIndex = 1184
        Me.Btn_CompRRMM.Text = "Comprobante   RR.MM."
        Me.Btn_CompRRMM.TextColor = System.Drawing.Color.Empty
        Me.Btn_CompRRMM.TextColorChecked = System.Drawing.Color.White
        Me.Btn_CompRRMM.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_CompRRMM.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_CompRRMM.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_CompRRMM.UseVisualStyleBackColor = False
        '
        'Btn_CompRetISLR
        '
        Me.Btn_CompRetISLR.BackColor = System.Drawing.Color.Transparent
        Me.Btn_CompRetISLR.BackgroundColor = System.Drawing.Color.White
        Me.Btn_CompRetISLR.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_CompRetISLR.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_CompRetISLR.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_CompRetISLR.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_CompRetISLR.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CompRetISLR.BorderRadius = 20
        Me.Btn_CompRetISLR.BorderSize = 1
        Me.Btn_CompRetISLR.ButtonImage = My.Resources.Resources.FacturaContingencia
        Me.Btn_CompRetISLR.Checked = False
        Me.Btn_CompRetISLR.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_CompRetISLR.FlatAppearance.BorderSize = 0
        Me.Btn_CompRetISLR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_CompRetISLR.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_CompRetISLR.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CompRetISLR.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_CompRetISLR.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_CompRetISLR.Location = New System.Drawing.Point(170, 25)
        Me.Btn_CompRetISLR.MaximumSize = New System.Drawing.Size(150, 79)
        Me.Btn_CompRetISLR.MinimumSize = New System.Drawing.Size(150, 79)
        Me.Btn_CompRetISLR.Name = "Btn_CompRetISLR"
        Me.Btn_CompRetISLR.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_CompRetISLR.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_CompRetISLR.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_CompRetISLR.ShortcutText = "F2"
        Me.Btn_CompRetISLR.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CompRetISLR.ShowShortcut = True
        Me.Btn_CompRetISLR.Size = New System.Drawing.Size(150, 79)
        Me.Btn_CompRetISLR.TabIndex = 1183
        Me.Btn_CompRetISLR.Text = "Comprobante Ret. ISLR"
        Me.Btn_CompRetISLR.TextColor = System.Drawing.Color.Empty
        Me.Btn_CompRetISLR.TextColorChecked = System.Drawing.Color.White
        Me.Btn_CompRetISLR.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_CompRetISLR.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_CompRetISLR.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_CompRetISLR.UseVisualStyleBackColor = False
        '
        'Btn_CompRetIVA
        '
        Me.Btn_CompRetIVA.BackColor = System.Drawing.Color.Transparent
        Me.Btn_CompRetIVA.BackgroundColor = System.Drawing.Color.White
        Me.Btn_CompRetIVA.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_CompRetIVA.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_CompRetIVA.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_CompRetIVA.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_CompRetIVA.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CompRetIVA.BorderRadius = 20
        Me.Btn_CompRetIVA.BorderSize = 1
        Me.Btn_CompRetIVA.ButtonImage = My.Resources.Resources.FacturaContingencia
        Me.Btn_CompRetIVA.Checked = False
        Me.Btn_CompRetIVA.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_CompRetIVA.FlatAppearance.BorderSize = 0
        Me.Btn_CompRetIVA.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_CompRetIVA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_CompRetIVA.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CompRetIVA.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_CompRetIVA.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_CompRetIVA.Location = New System.Drawing.Point(13, 25)
        Me.Btn_CompRetIVA.MaximumSize = New System.Drawing.Size(150, 79)
        Me.Btn_CompRetIVA.MinimumSize = New System.Drawing.Size(150, 79)
        Me.Btn_CompRetIVA.Name = "Btn_CompRetIVA"
        Me.Btn_CompRetIVA.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_CompRetIVA.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_CompRetIVA.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_CompRetIVA.ShortcutText = "F1"
        Me.Btn_CompRetIVA.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CompRetIVA.ShowShortcut = True
        Me.Btn_CompRetIVA.Size = New System.Drawing.Size(150, 79)
        Me.Btn_CompRetIVA.TabIndex = 1182
        Me.Btn_CompRetIVA.Text = "Comprobante Ret.    IVA"
        Me.Btn_CompRetIVA.TextColor = System.Drawing.Color.Empty
        Me.Btn_CompRetIVA.TextColorChecked = System.Drawing.Color.White
        Me.Btn_CompRetIVA.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_CompRetIVA.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_CompRetIVA.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_CompRetIVA.UseVisualStyleBackColor = False
        '
        'Frm_OpcionesCompRetencion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(489, 124)
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(505, 163)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(505, 163)
        Me.Name = "Frm_OpcionesCompRetencion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Opciones Comp. Retención"
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Btn_CompRRMM As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_CompRetISLR As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_CompRetIVA As KLK_ComponentesVisuales.Buttons.RJButton
End Class
