<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_InfoDescuento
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_InfoDescuento))
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Lbl_PorcDescFidel = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Lbl_dscto_Art = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Lbl_DsctoFidel = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Lbl_TotalDscto = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Lbl_subtotal = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Lbl_SubTotalDespDscto = New System.Windows.Forms.Label()
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Fidelizacion = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.ColorGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(4, 106)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(130, 20)
        Me.Label11.TabIndex = 1144
        Me.Label11.Text = "% Dscto Fidel.:"
        '
        'Lbl_PorcDescFidel
        '
        Me.Lbl_PorcDescFidel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_PorcDescFidel.ForeColor = System.Drawing.Color.Black
        Me.Lbl_PorcDescFidel.Location = New System.Drawing.Point(170, 104)
        Me.Lbl_PorcDescFidel.Name = "Lbl_PorcDescFidel"
        Me.Lbl_PorcDescFidel.Size = New System.Drawing.Size(153, 24)
        Me.Lbl_PorcDescFidel.TabIndex = 1145
        Me.Lbl_PorcDescFidel.Text = "0,00"
        Me.Lbl_PorcDescFidel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(4, 44)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(160, 20)
        Me.Label13.TabIndex = 1146
        Me.Label13.Text = "Descuento en Art.:"
        '
        'Lbl_dscto_Art
        '
        Me.Lbl_dscto_Art.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_dscto_Art.ForeColor = System.Drawing.Color.Black
        Me.Lbl_dscto_Art.Location = New System.Drawing.Point(170, 42)
        Me.Lbl_dscto_Art.Name = "Lbl_dscto_Art"
        Me.Lbl_dscto_Art.Size = New System.Drawing.Size(153, 24)
        Me.Lbl_dscto_Art.TabIndex = 1147
        Me.Lbl_dscto_Art.Text = "0,00"
        Me.Lbl_dscto_Art.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(4, 137)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(150, 20)
        Me.Label1.TabIndex = 1148
        Me.Label1.Text = "Descuento Fidel.:"
        '
        'Lbl_DsctoFidel
        '
        Me.Lbl_DsctoFidel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_DsctoFidel.ForeColor = System.Drawing.Color.Black
        Me.Lbl_DsctoFidel.Location = New System.Drawing.Point(170, 135)
        Me.Lbl_DsctoFidel.Name = "Lbl_DsctoFidel"
        Me.Lbl_DsctoFidel.Size = New System.Drawing.Size(153, 24)
        Me.Lbl_DsctoFidel.TabIndex = 1149
        Me.Lbl_DsctoFidel.Text = "0,00"
        Me.Lbl_DsctoFidel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(4, 168)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(146, 20)
        Me.Label3.TabIndex = 1150
        Me.Label3.Text = "Total Descuento:"
        '
        'Lbl_TotalDscto
        '
        Me.Lbl_TotalDscto.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_TotalDscto.ForeColor = System.Drawing.Color.Black
        Me.Lbl_TotalDscto.Location = New System.Drawing.Point(170, 166)
        Me.Lbl_TotalDscto.Name = "Lbl_TotalDscto"
        Me.Lbl_TotalDscto.Size = New System.Drawing.Size(153, 24)
        Me.Lbl_TotalDscto.TabIndex = 1151
        Me.Lbl_TotalDscto.Text = "0,00"
        Me.Lbl_TotalDscto.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(4, 13)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(82, 20)
        Me.Label9.TabIndex = 1152
        Me.Label9.Text = "Subtotal:"
        '
        'Lbl_subtotal
        '
        Me.Lbl_subtotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_subtotal.ForeColor = System.Drawing.Color.Black
        Me.Lbl_subtotal.Location = New System.Drawing.Point(170, 11)
        Me.Lbl_subtotal.Name = "Lbl_subtotal"
        Me.Lbl_subtotal.Size = New System.Drawing.Size(153, 24)
        Me.Lbl_subtotal.TabIndex = 1153
        Me.Lbl_subtotal.Text = "0,00"
        Me.Lbl_subtotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(4, 75)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 20)
        Me.Label5.TabIndex = 1154
        Me.Label5.Text = "Base:"
        '
        'Lbl_SubTotalDespDscto
        '
        Me.Lbl_SubTotalDespDscto.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_SubTotalDespDscto.ForeColor = System.Drawing.Color.Black
        Me.Lbl_SubTotalDespDscto.Location = New System.Drawing.Point(170, 73)
        Me.Lbl_SubTotalDespDscto.Name = "Lbl_SubTotalDespDscto"
        Me.Lbl_SubTotalDespDscto.Size = New System.Drawing.Size(153, 24)
        Me.Lbl_SubTotalDespDscto.TabIndex = 1155
        Me.Lbl_SubTotalDespDscto.Text = "0,00"
        Me.Lbl_SubTotalDespDscto.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BackColor = System.Drawing.Color.White
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Cancelar)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Fidelizacion)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_SubTotalDespDscto)
        Me.ColorGroupBox1.Controls.Add(Me.Label5)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_dscto_Art)
        Me.ColorGroupBox1.Controls.Add(Me.Label13)
        Me.ColorGroupBox1.Controls.Add(Me.Label9)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_PorcDescFidel)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_subtotal)
        Me.ColorGroupBox1.Controls.Add(Me.Label11)
        Me.ColorGroupBox1.Controls.Add(Me.Label3)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_DsctoFidel)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_TotalDscto)
        Me.ColorGroupBox1.Controls.Add(Me.Label1)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(333, 264)
        Me.ColorGroupBox1.TabIndex = 1181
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
        Me.Btn_Cancelar.Location = New System.Drawing.Point(9, 198)
        Me.Btn_Cancelar.MaximumSize = New System.Drawing.Size(132, 59)
        Me.Btn_Cancelar.MinimumSize = New System.Drawing.Size(132, 59)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_Cancelar.ShortcutText = ""
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_Cancelar.ShowShortcut = False
        Me.Btn_Cancelar.Size = New System.Drawing.Size(132, 59)
        Me.Btn_Cancelar.TabIndex = 1181
        Me.Btn_Cancelar.Text = "Cancelar"
        Me.Btn_Cancelar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cancelar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Cancelar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Cancelar.UseVisualStyleBackColor = False
        '
        'Btn_Fidelizacion
        '
        Me.Btn_Fidelizacion.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Fidelizacion.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Fidelizacion.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Fidelizacion.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Fidelizacion.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Fidelizacion.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Fidelizacion.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Fidelizacion.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Fidelizacion.BorderRadius = 20
        Me.Btn_Fidelizacion.BorderSize = 1
        Me.Btn_Fidelizacion.ButtonImage = My.Resources.Resources.PuntosFidelidad
        Me.Btn_Fidelizacion.Checked = False
        Me.Btn_Fidelizacion.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Fidelizacion.FlatAppearance.BorderSize = 0
        Me.Btn_Fidelizacion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Fidelizacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Fidelizacion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Fidelizacion.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Fidelizacion.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleLeft
        Me.Btn_Fidelizacion.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_Fidelizacion.Location = New System.Drawing.Point(147, 198)
        Me.Btn_Fidelizacion.MaximumSize = New System.Drawing.Size(132, 59)
        Me.Btn_Fidelizacion.MinimumSize = New System.Drawing.Size(132, 59)
        Me.Btn_Fidelizacion.Name = "Btn_Fidelizacion"
        Me.Btn_Fidelizacion.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Fidelizacion.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Fidelizacion.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_Fidelizacion.ShortcutText = ""
        Me.Btn_Fidelizacion.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_Fidelizacion.ShowShortcut = False
        Me.Btn_Fidelizacion.Size = New System.Drawing.Size(132, 59)
        Me.Btn_Fidelizacion.TabIndex = 1180
        Me.Btn_Fidelizacion.Text = "Fidelización"
        Me.Btn_Fidelizacion.TextColor = System.Drawing.Color.Empty
        Me.Btn_Fidelizacion.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Fidelizacion.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Fidelizacion.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Fidelizacion.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Fidelizacion.UseVisualStyleBackColor = False
        '
        'Frm_InfoDescuento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(338, 270)
        Me.ControlBox = False
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(354, 309)
        Me.MinimumSize = New System.Drawing.Size(354, 309)
        Me.Name = "Frm_InfoDescuento"
        Me.Text = "Informacion del Descuento"
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ColorGroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label11 As Label
    Friend WithEvents Lbl_PorcDescFidel As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Lbl_dscto_Art As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Lbl_DsctoFidel As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Lbl_TotalDscto As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Lbl_subtotal As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Lbl_SubTotalDespDscto As Label
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Fidelizacion As KLK_ComponentesVisuales.Buttons.RJButton
End Class
