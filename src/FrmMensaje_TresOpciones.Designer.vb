<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMensaje_TresOpciones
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.RatingItem1 = New DevComponents.DotNetBar.RatingItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LblMensaje = New System.Windows.Forms.Label()
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_Si = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_No = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.ColorGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(268, 24)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "MessageBox Personalizado"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Monitor
        Me.PictureBox1.Location = New System.Drawing.Point(476, 7)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'RatingItem1
        '
        Me.RatingItem1.GlobalItem = False
        Me.RatingItem1.Name = "RatingItem1"
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.LblMensaje)
        Me.Panel1.Location = New System.Drawing.Point(13, 45)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(497, 116)
        Me.Panel1.TabIndex = 11
        '
        'LblMensaje
        '
        Me.LblMensaje.AutoSize = True
        Me.LblMensaje.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMensaje.Location = New System.Drawing.Point(3, 4)
        Me.LblMensaje.MaximumSize = New System.Drawing.Size(470, 0)
        Me.LblMensaje.Name = "LblMensaje"
        Me.LblMensaje.Size = New System.Drawing.Size(0, 20)
        Me.LblMensaje.TabIndex = 9
        Me.LblMensaje.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(29, Byte), Integer), CType(CType(111, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Si)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_No)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Cancelar)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(4, 3)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(512, 235)
        Me.ColorGroupBox1.TabIndex = 16
        Me.ColorGroupBox1.TabStop = False
        '
        'Btn_Si
        '
        Me.Btn_Si.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Si.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Si.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Si.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Si.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Si.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Si.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Si.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Si.BorderRadius = 20
        Me.Btn_Si.BorderSize = 1
        Me.Btn_Si.ButtonImage = My.Resources.Resources.Aceptar
        Me.Btn_Si.Checked = False
        Me.Btn_Si.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Si.FlatAppearance.BorderSize = 0
        Me.Btn_Si.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Si.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Si.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Si.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Si.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Si.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_Si.Location = New System.Drawing.Point(153, 161)
        Me.Btn_Si.Name = "Btn_Si"
        Me.Btn_Si.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Si.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Si.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_Si.ShortcutText = "F2"
        Me.Btn_Si.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Si.ShowShortcut = True
        Me.Btn_Si.Size = New System.Drawing.Size(113, 70)
        Me.Btn_Si.TabIndex = 1173
        Me.Btn_Si.Text = "Si"
        Me.Btn_Si.TextColor = System.Drawing.Color.Empty
        Me.Btn_Si.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Si.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Si.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Si.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Si.UseVisualStyleBackColor = False
        '
        'Btn_No
        '
        Me.Btn_No.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_No.BackColor = System.Drawing.Color.Transparent
        Me.Btn_No.BackgroundColor = System.Drawing.Color.White
        Me.Btn_No.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_No.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_No.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_No.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_No.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_No.BorderRadius = 20
        Me.Btn_No.BorderSize = 1
        Me.Btn_No.ButtonImage = My.Resources.Resources.Cancelar
        Me.Btn_No.Checked = False
        Me.Btn_No.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_No.FlatAppearance.BorderSize = 0
        Me.Btn_No.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_No.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_No.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_No.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_No.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_No.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_No.Location = New System.Drawing.Point(272, 162)
        Me.Btn_No.Name = "Btn_No"
        Me.Btn_No.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_No.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_No.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_No.ShortcutText = "F4"
        Me.Btn_No.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_No.ShowShortcut = True
        Me.Btn_No.Size = New System.Drawing.Size(113, 70)
        Me.Btn_No.TabIndex = 1172
        Me.Btn_No.Text = "No"
        Me.Btn_No.TextColor = System.Drawing.Color.Empty
        Me.Btn_No.TextColorChecked = System.Drawing.Color.White
        Me.Btn_No.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_No.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_No.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_No.UseVisualStyleBackColor = False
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
        Me.Btn_Cancelar.ButtonImage = My.Resources.Resources.Eliminar1
        Me.Btn_Cancelar.Checked = False
        Me.Btn_Cancelar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Cancelar.FlatAppearance.BorderSize = 0
        Me.Btn_Cancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Cancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Cancelar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Cancelar.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_Cancelar.Location = New System.Drawing.Point(391, 161)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_Cancelar.ShortcutText = "ESC"
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.Size = New System.Drawing.Size(113, 70)
        Me.Btn_Cancelar.TabIndex = 1171
        Me.Btn_Cancelar.Text = "Cancelar"
        Me.Btn_Cancelar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cancelar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Cancelar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Cancelar.UseVisualStyleBackColor = False
        '
        'FrmMensaje_TresOpciones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(520, 240)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximumSize = New System.Drawing.Size(520, 240)
        Me.MinimumSize = New System.Drawing.Size(520, 240)
        Me.Name = "FrmMensaje_TresOpciones"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents RatingItem1 As DevComponents.DotNetBar.RatingItem
    Friend WithEvents Panel1 As Panel
    Friend WithEvents LblMensaje As Label
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Si As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_No As KLK_ComponentesVisuales.Buttons.RJButton
End Class
