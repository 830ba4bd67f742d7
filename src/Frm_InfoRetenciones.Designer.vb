<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_InfoRetenciones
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_InfoRetenciones))
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Lbl_RetencionIVA = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Lbl_RetencionISLR = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Lbl_RetencionMunicipal = New System.Windows.Forms.Label()
        Me.Lbl_RetencionMunicipalUsd = New System.Windows.Forms.Label()
        Me.Lbl_RetencionISLRUsd = New System.Windows.Forms.Label()
        Me.Lbl_RetencionIVAUsd = New System.Windows.Forms.Label()
        Me.btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.ColorGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(11, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(131, 20)
        Me.Label3.TabIndex = 1160
        Me.Label3.Text = "Retención IVA:"
        '
        'Lbl_RetencionIVA
        '
        Me.Lbl_RetencionIVA.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_RetencionIVA.ForeColor = System.Drawing.Color.Black
        Me.Lbl_RetencionIVA.Location = New System.Drawing.Point(154, 7)
        Me.Lbl_RetencionIVA.Name = "Lbl_RetencionIVA"
        Me.Lbl_RetencionIVA.Size = New System.Drawing.Size(172, 24)
        Me.Lbl_RetencionIVA.TabIndex = 1161
        Me.Lbl_RetencionIVA.Text = "Bs. 0,00"
        Me.Lbl_RetencionIVA.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(11, 33)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(142, 20)
        Me.Label6.TabIndex = 1162
        Me.Label6.Text = "Retención ISLR:"
        '
        'Lbl_RetencionISLR
        '
        Me.Lbl_RetencionISLR.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_RetencionISLR.ForeColor = System.Drawing.Color.Black
        Me.Lbl_RetencionISLR.Location = New System.Drawing.Point(154, 31)
        Me.Lbl_RetencionISLR.Name = "Lbl_RetencionISLR"
        Me.Lbl_RetencionISLR.Size = New System.Drawing.Size(172, 24)
        Me.Lbl_RetencionISLR.TabIndex = 1163
        Me.Lbl_RetencionISLR.Text = "Bs. 0,00"
        Me.Lbl_RetencionISLR.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(11, 58)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(73, 20)
        Me.Label8.TabIndex = 1164
        Me.Label8.Text = "RR.MM:"
        '
        'Lbl_RetencionMunicipal
        '
        Me.Lbl_RetencionMunicipal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_RetencionMunicipal.ForeColor = System.Drawing.Color.Black
        Me.Lbl_RetencionMunicipal.Location = New System.Drawing.Point(154, 55)
        Me.Lbl_RetencionMunicipal.Name = "Lbl_RetencionMunicipal"
        Me.Lbl_RetencionMunicipal.Size = New System.Drawing.Size(172, 24)
        Me.Lbl_RetencionMunicipal.TabIndex = 1165
        Me.Lbl_RetencionMunicipal.Text = "Bs. 0,00"
        Me.Lbl_RetencionMunicipal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Lbl_RetencionMunicipalUsd
        '
        Me.Lbl_RetencionMunicipalUsd.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_RetencionMunicipalUsd.ForeColor = System.Drawing.Color.Black
        Me.Lbl_RetencionMunicipalUsd.Location = New System.Drawing.Point(337, 55)
        Me.Lbl_RetencionMunicipalUsd.Name = "Lbl_RetencionMunicipalUsd"
        Me.Lbl_RetencionMunicipalUsd.Size = New System.Drawing.Size(155, 24)
        Me.Lbl_RetencionMunicipalUsd.TabIndex = 1174
        Me.Lbl_RetencionMunicipalUsd.Text = "$ 0,00"
        Me.Lbl_RetencionMunicipalUsd.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Lbl_RetencionISLRUsd
        '
        Me.Lbl_RetencionISLRUsd.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_RetencionISLRUsd.ForeColor = System.Drawing.Color.Black
        Me.Lbl_RetencionISLRUsd.Location = New System.Drawing.Point(337, 31)
        Me.Lbl_RetencionISLRUsd.Name = "Lbl_RetencionISLRUsd"
        Me.Lbl_RetencionISLRUsd.Size = New System.Drawing.Size(155, 24)
        Me.Lbl_RetencionISLRUsd.TabIndex = 1173
        Me.Lbl_RetencionISLRUsd.Text = "$ 0,00"
        Me.Lbl_RetencionISLRUsd.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Lbl_RetencionIVAUsd
        '
        Me.Lbl_RetencionIVAUsd.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_RetencionIVAUsd.ForeColor = System.Drawing.Color.Black
        Me.Lbl_RetencionIVAUsd.Location = New System.Drawing.Point(337, 7)
        Me.Lbl_RetencionIVAUsd.Name = "Lbl_RetencionIVAUsd"
        Me.Lbl_RetencionIVAUsd.Size = New System.Drawing.Size(155, 24)
        Me.Lbl_RetencionIVAUsd.TabIndex = 1172
        Me.Lbl_RetencionIVAUsd.Text = "$ 0,00"
        Me.Lbl_RetencionIVAUsd.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btn_Cancelar
        '
        Me.btn_Cancelar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_Cancelar.BackColor = System.Drawing.Color.Transparent
        Me.btn_Cancelar.BackgroundColor = System.Drawing.Color.White
        Me.btn_Cancelar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_Cancelar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_Cancelar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_Cancelar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_Cancelar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_Cancelar.BorderRadius = 20
        Me.btn_Cancelar.BorderSize = 1
        Me.btn_Cancelar.ButtonImage = My.Resources.Resources.Cancelar
        Me.btn_Cancelar.Checked = False
        Me.btn_Cancelar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_Cancelar.FlatAppearance.BorderSize = 0
        Me.btn_Cancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Cancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_Cancelar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_Cancelar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_Cancelar.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Cancelar.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.btn_Cancelar.Location = New System.Drawing.Point(15, 92)
        Me.btn_Cancelar.MaximumSize = New System.Drawing.Size(116, 56)
        Me.btn_Cancelar.MinimumSize = New System.Drawing.Size(116, 56)
        Me.btn_Cancelar.Name = "btn_Cancelar"
        Me.btn_Cancelar.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_Cancelar.ShortcutText = ""
        Me.btn_Cancelar.ShortcutTextColor = System.Drawing.Color.White
        Me.btn_Cancelar.ShowShortcut = False
        Me.btn_Cancelar.Size = New System.Drawing.Size(116, 56)
        Me.btn_Cancelar.TabIndex = 1178
        Me.btn_Cancelar.Text = "Cancelar"
        Me.btn_Cancelar.TextColor = System.Drawing.Color.Empty
        Me.btn_Cancelar.TextColorChecked = System.Drawing.Color.White
        Me.btn_Cancelar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_Cancelar.TextColorHover = System.Drawing.Color.Empty
        Me.btn_Cancelar.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_Cancelar.UseVisualStyleBackColor = False
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.btn_Cancelar)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_RetencionMunicipal)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_RetencionMunicipalUsd)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_RetencionIVA)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_RetencionISLRUsd)
        Me.ColorGroupBox1.Controls.Add(Me.Label3)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_RetencionIVAUsd)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_RetencionISLR)
        Me.ColorGroupBox1.Controls.Add(Me.Label8)
        Me.ColorGroupBox1.Controls.Add(Me.Label6)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(1, 2)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(503, 162)
        Me.ColorGroupBox1.TabIndex = 1179
        Me.ColorGroupBox1.TabStop = False
        '
        'Frm_InfoRetenciones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(504, 167)
        Me.ControlBox = False
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(520, 206)
        Me.MinimumSize = New System.Drawing.Size(520, 206)
        Me.Name = "Frm_InfoRetenciones"
        Me.Text = "Informacón de Retenciones"
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ColorGroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label3 As Label
    Friend WithEvents Lbl_RetencionIVA As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Lbl_RetencionISLR As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Lbl_RetencionMunicipal As Label
    Friend WithEvents Lbl_RetencionMunicipalUsd As Label
    Friend WithEvents Lbl_RetencionISLRUsd As Label
    Friend WithEvents Lbl_RetencionIVAUsd As Label
    Friend WithEvents btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
End Class
