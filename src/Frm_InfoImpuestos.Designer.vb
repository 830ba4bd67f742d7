<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_InfoImpuestos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_InfoImpuestos))
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Lbl_IvaReducido = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Lbl_Exento = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Lbl_BaseGravable = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Lbl_IvaGravable = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Lbl_BaseReducido = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Lbl_BaseAumentado = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Lbl_IvaAumentado = New System.Windows.Forms.Label()
        Me.Lbl_IvaAumentadoUsd = New System.Windows.Forms.Label()
        Me.Lbl_BaseAumentadoUsd = New System.Windows.Forms.Label()
        Me.Lbl_BaseReducidoUsd = New System.Windows.Forms.Label()
        Me.Lbl_IvaGravableUsd = New System.Windows.Forms.Label()
        Me.Lbl_BaseGravableUsd = New System.Windows.Forms.Label()
        Me.Lbl_ExentoUsd = New System.Windows.Forms.Label()
        Me.Lbl_IvaReducidoUsd = New System.Windows.Forms.Label()
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.ColorGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(8, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 20)
        Me.Label5.TabIndex = 1156
        Me.Label5.Text = "IVA 8%:"
        '
        'Lbl_IvaReducido
        '
        Me.Lbl_IvaReducido.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_IvaReducido.ForeColor = System.Drawing.Color.Black
        Me.Lbl_IvaReducido.Location = New System.Drawing.Point(109, 78)
        Me.Lbl_IvaReducido.Name = "Lbl_IvaReducido"
        Me.Lbl_IvaReducido.Size = New System.Drawing.Size(172, 24)
        Me.Lbl_IvaReducido.TabIndex = 1157
        Me.Lbl_IvaReducido.Text = "Bs. 0,00"
        Me.Lbl_IvaReducido.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(8, 152)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 20)
        Me.Label1.TabIndex = 1158
        Me.Label1.Text = "Exento:"
        '
        'Lbl_Exento
        '
        Me.Lbl_Exento.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Exento.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Exento.Location = New System.Drawing.Point(109, 150)
        Me.Lbl_Exento.Name = "Lbl_Exento"
        Me.Lbl_Exento.Size = New System.Drawing.Size(172, 24)
        Me.Lbl_Exento.TabIndex = 1159
        Me.Lbl_Exento.Text = "Bs. 0,00"
        Me.Lbl_Exento.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 20)
        Me.Label3.TabIndex = 1160
        Me.Label3.Text = "B.G.I 16%:"
        '
        'Lbl_BaseGravable
        '
        Me.Lbl_BaseGravable.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_BaseGravable.ForeColor = System.Drawing.Color.Black
        Me.Lbl_BaseGravable.Location = New System.Drawing.Point(109, 6)
        Me.Lbl_BaseGravable.Name = "Lbl_BaseGravable"
        Me.Lbl_BaseGravable.Size = New System.Drawing.Size(172, 24)
        Me.Lbl_BaseGravable.TabIndex = 1161
        Me.Lbl_BaseGravable.Text = "Bs. 0,00"
        Me.Lbl_BaseGravable.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(8, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 20)
        Me.Label6.TabIndex = 1162
        Me.Label6.Text = "IVA 16%:"
        '
        'Lbl_IvaGravable
        '
        Me.Lbl_IvaGravable.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_IvaGravable.ForeColor = System.Drawing.Color.Black
        Me.Lbl_IvaGravable.Location = New System.Drawing.Point(109, 30)
        Me.Lbl_IvaGravable.Name = "Lbl_IvaGravable"
        Me.Lbl_IvaGravable.Size = New System.Drawing.Size(172, 24)
        Me.Lbl_IvaGravable.TabIndex = 1163
        Me.Lbl_IvaGravable.Text = "Bs. 0,00"
        Me.Lbl_IvaGravable.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(8, 56)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(86, 20)
        Me.Label8.TabIndex = 1164
        Me.Label8.Text = "B.G.I 8%:"
        '
        'Lbl_BaseReducido
        '
        Me.Lbl_BaseReducido.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_BaseReducido.ForeColor = System.Drawing.Color.Black
        Me.Lbl_BaseReducido.Location = New System.Drawing.Point(109, 54)
        Me.Lbl_BaseReducido.Name = "Lbl_BaseReducido"
        Me.Lbl_BaseReducido.Size = New System.Drawing.Size(172, 24)
        Me.Lbl_BaseReducido.TabIndex = 1165
        Me.Lbl_BaseReducido.Text = "Bs. 0,00"
        Me.Lbl_BaseReducido.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(8, 104)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 20)
        Me.Label10.TabIndex = 1166
        Me.Label10.Text = "B.G.I 31%:"
        '
        'Lbl_BaseAumentado
        '
        Me.Lbl_BaseAumentado.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_BaseAumentado.ForeColor = System.Drawing.Color.Black
        Me.Lbl_BaseAumentado.Location = New System.Drawing.Point(109, 102)
        Me.Lbl_BaseAumentado.Name = "Lbl_BaseAumentado"
        Me.Lbl_BaseAumentado.Size = New System.Drawing.Size(172, 24)
        Me.Lbl_BaseAumentado.TabIndex = 1167
        Me.Lbl_BaseAumentado.Text = "Bs. 0,00"
        Me.Lbl_BaseAumentado.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(8, 128)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(84, 20)
        Me.Label12.TabIndex = 1168
        Me.Label12.Text = "IVA 31%:"
        '
        'Lbl_IvaAumentado
        '
        Me.Lbl_IvaAumentado.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_IvaAumentado.ForeColor = System.Drawing.Color.Black
        Me.Lbl_IvaAumentado.Location = New System.Drawing.Point(109, 126)
        Me.Lbl_IvaAumentado.Name = "Lbl_IvaAumentado"
        Me.Lbl_IvaAumentado.Size = New System.Drawing.Size(172, 24)
        Me.Lbl_IvaAumentado.TabIndex = 1169
        Me.Lbl_IvaAumentado.Text = "Bs. 0,00"
        Me.Lbl_IvaAumentado.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Lbl_IvaAumentadoUsd
        '
        Me.Lbl_IvaAumentadoUsd.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_IvaAumentadoUsd.ForeColor = System.Drawing.Color.Black
        Me.Lbl_IvaAumentadoUsd.Location = New System.Drawing.Point(292, 126)
        Me.Lbl_IvaAumentadoUsd.Name = "Lbl_IvaAumentadoUsd"
        Me.Lbl_IvaAumentadoUsd.Size = New System.Drawing.Size(155, 24)
        Me.Lbl_IvaAumentadoUsd.TabIndex = 1176
        Me.Lbl_IvaAumentadoUsd.Text = "$ 0,00"
        Me.Lbl_IvaAumentadoUsd.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Lbl_BaseAumentadoUsd
        '
        Me.Lbl_BaseAumentadoUsd.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_BaseAumentadoUsd.ForeColor = System.Drawing.Color.Black
        Me.Lbl_BaseAumentadoUsd.Location = New System.Drawing.Point(292, 102)
        Me.Lbl_BaseAumentadoUsd.Name = "Lbl_BaseAumentadoUsd"
        Me.Lbl_BaseAumentadoUsd.Size = New System.Drawing.Size(155, 24)
        Me.Lbl_BaseAumentadoUsd.TabIndex = 1175
        Me.Lbl_BaseAumentadoUsd.Text = "$ 0,00"
        Me.Lbl_BaseAumentadoUsd.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Lbl_BaseReducidoUsd
        '
        Me.Lbl_BaseReducidoUsd.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_BaseReducidoUsd.ForeColor = System.Drawing.Color.Black
        Me.Lbl_BaseReducidoUsd.Location = New System.Drawing.Point(292, 54)
        Me.Lbl_BaseReducidoUsd.Name = "Lbl_BaseReducidoUsd"
        Me.Lbl_BaseReducidoUsd.Size = New System.Drawing.Size(155, 24)
        Me.Lbl_BaseReducidoUsd.TabIndex = 1174
        Me.Lbl_BaseReducidoUsd.Text = "$ 0,00"
        Me.Lbl_BaseReducidoUsd.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Lbl_IvaGravableUsd
        '
        Me.Lbl_IvaGravableUsd.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_IvaGravableUsd.ForeColor = System.Drawing.Color.Black
        Me.Lbl_IvaGravableUsd.Location = New System.Drawing.Point(292, 30)
        Me.Lbl_IvaGravableUsd.Name = "Lbl_IvaGravableUsd"
        Me.Lbl_IvaGravableUsd.Size = New System.Drawing.Size(155, 24)
        Me.Lbl_IvaGravableUsd.TabIndex = 1173
        Me.Lbl_IvaGravableUsd.Text = "$ 0,00"
        Me.Lbl_IvaGravableUsd.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Lbl_BaseGravableUsd
        '
        Me.Lbl_BaseGravableUsd.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_BaseGravableUsd.ForeColor = System.Drawing.Color.Black
        Me.Lbl_BaseGravableUsd.Location = New System.Drawing.Point(292, 6)
        Me.Lbl_BaseGravableUsd.Name = "Lbl_BaseGravableUsd"
        Me.Lbl_BaseGravableUsd.Size = New System.Drawing.Size(155, 24)
        Me.Lbl_BaseGravableUsd.TabIndex = 1172
        Me.Lbl_BaseGravableUsd.Text = "$ 0,00"
        Me.Lbl_BaseGravableUsd.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Lbl_ExentoUsd
        '
        Me.Lbl_ExentoUsd.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_ExentoUsd.ForeColor = System.Drawing.Color.Black
        Me.Lbl_ExentoUsd.Location = New System.Drawing.Point(292, 150)
        Me.Lbl_ExentoUsd.Name = "Lbl_ExentoUsd"
        Me.Lbl_ExentoUsd.Size = New System.Drawing.Size(155, 24)
        Me.Lbl_ExentoUsd.TabIndex = 1171
        Me.Lbl_ExentoUsd.Text = "$ 0,00"
        Me.Lbl_ExentoUsd.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Lbl_IvaReducidoUsd
        '
        Me.Lbl_IvaReducidoUsd.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_IvaReducidoUsd.ForeColor = System.Drawing.Color.Black
        Me.Lbl_IvaReducidoUsd.Location = New System.Drawing.Point(292, 78)
        Me.Lbl_IvaReducidoUsd.Name = "Lbl_IvaReducidoUsd"
        Me.Lbl_IvaReducidoUsd.Size = New System.Drawing.Size(155, 24)
        Me.Lbl_IvaReducidoUsd.TabIndex = 1170
        Me.Lbl_IvaReducidoUsd.Text = "$ 0,00"
        Me.Lbl_IvaReducidoUsd.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BackColor = System.Drawing.Color.White
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Cancelar)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_BaseGravable)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_IvaAumentadoUsd)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_IvaReducido)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_BaseAumentadoUsd)
        Me.ColorGroupBox1.Controls.Add(Me.Label5)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_BaseReducidoUsd)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_Exento)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_IvaGravableUsd)
        Me.ColorGroupBox1.Controls.Add(Me.Label1)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_BaseGravableUsd)
        Me.ColorGroupBox1.Controls.Add(Me.Label3)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_ExentoUsd)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_IvaGravable)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_IvaReducidoUsd)
        Me.ColorGroupBox1.Controls.Add(Me.Label6)
        Me.ColorGroupBox1.Controls.Add(Me.Label12)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_BaseReducido)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_IvaAumentado)
        Me.ColorGroupBox1.Controls.Add(Me.Label8)
        Me.ColorGroupBox1.Controls.Add(Me.Label10)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_BaseAumentado)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(4, 1)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(464, 248)
        Me.ColorGroupBox1.TabIndex = 1180
        Me.ColorGroupBox1.TabStop = False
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
        Me.Btn_Cancelar.Checked = False
        Me.Btn_Cancelar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Cancelar.FlatAppearance.BorderSize = 0
        Me.Btn_Cancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Cancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Cancelar.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleLeft
        Me.Btn_Cancelar.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_Cancelar.Location = New System.Drawing.Point(8, 184)
        Me.Btn_Cancelar.MaximumSize = New System.Drawing.Size(116, 56)
        Me.Btn_Cancelar.MinimumSize = New System.Drawing.Size(116, 56)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Cancelar.ShortcutText = ""
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_Cancelar.ShowShortcut = False
        Me.Btn_Cancelar.Size = New System.Drawing.Size(116, 56)
        Me.Btn_Cancelar.TabIndex = 1179
        Me.Btn_Cancelar.Text = "Cancelar"
        Me.Btn_Cancelar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cancelar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Cancelar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Cancelar.UseVisualStyleBackColor = False
        '
        'Frm_InfoImpuestos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(469, 252)
        Me.ControlBox = False
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(485, 291)
        Me.MinimumSize = New System.Drawing.Size(485, 291)
        Me.Name = "Frm_InfoImpuestos"
        Me.Text = "Informacón de Impuestos"
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ColorGroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label5 As Label
    Friend WithEvents Lbl_IvaReducido As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Lbl_Exento As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Lbl_BaseGravable As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Lbl_IvaGravable As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Lbl_BaseReducido As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Lbl_BaseAumentado As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Lbl_IvaAumentado As Label
    Friend WithEvents Lbl_IvaAumentadoUsd As Label
    Friend WithEvents Lbl_BaseAumentadoUsd As Label
    Friend WithEvents Lbl_BaseReducidoUsd As Label
    Friend WithEvents Lbl_IvaGravableUsd As Label
    Friend WithEvents Lbl_BaseGravableUsd As Label
    Friend WithEvents Lbl_ExentoUsd As Label
    Friend WithEvents Lbl_IvaReducidoUsd As Label
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
End Class
