<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_PagoAnticipoCliente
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_PagoAnticipoCliente))
        Me.Txt_Montous = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Lbl_montous = New System.Windows.Forms.Label()
        Me.Txt_SaldoUSD = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Txt_SaldoBs = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Txt_MontoBs = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ColorGroupBox3 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_Aceptar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_EntradaMercancia = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.ColorGroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Txt_Montous
        '
        Me.Txt_Montous.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_Montous.Border.Class = "TextBoxBorder"
        Me.Txt_Montous.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_Montous.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Montous.Location = New System.Drawing.Point(136, 76)
        Me.Txt_Montous.MaxLength = 8
        Me.Txt_Montous.Name = "Txt_Montous"
        Me.Txt_Montous.Size = New System.Drawing.Size(189, 31)
        Me.Txt_Montous.TabIndex = 249
        Me.Txt_Montous.Tag = "MONTO"
        Me.Txt_Montous.Text = "0,00"
        Me.Txt_Montous.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_montous
        '
        Me.Lbl_montous.AutoSize = True
        Me.Lbl_montous.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_montous.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_montous.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_montous.Location = New System.Drawing.Point(4, 85)
        Me.Lbl_montous.Name = "Lbl_montous"
        Me.Lbl_montous.Size = New System.Drawing.Size(71, 15)
        Me.Lbl_montous.TabIndex = 250
        Me.Lbl_montous.Text = "Monto USD"
        '
        'Txt_SaldoUSD
        '
        Me.Txt_SaldoUSD.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_SaldoUSD.Border.Class = "TextBoxBorder"
        Me.Txt_SaldoUSD.Enabled = False
        Me.Txt_SaldoUSD.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_SaldoUSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_SaldoUSD.Location = New System.Drawing.Point(136, 10)
        Me.Txt_SaldoUSD.MaxLength = 8
        Me.Txt_SaldoUSD.Name = "Txt_SaldoUSD"
        Me.Txt_SaldoUSD.ReadOnly = True
        Me.Txt_SaldoUSD.Size = New System.Drawing.Size(189, 31)
        Me.Txt_SaldoUSD.TabIndex = 251
        Me.Txt_SaldoUSD.Text = "0,00"
        Me.Txt_SaldoUSD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(4, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(131, 15)
        Me.Label1.TabIndex = 252
        Me.Label1.Text = "Saldo disponible USD:"
        '
        'Txt_SaldoBs
        '
        Me.Txt_SaldoBs.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_SaldoBs.Border.Class = "TextBoxBorder"
        Me.Txt_SaldoBs.Enabled = False
        Me.Txt_SaldoBs.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_SaldoBs.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_SaldoBs.Location = New System.Drawing.Point(136, 43)
        Me.Txt_SaldoBs.MaxLength = 8
        Me.Txt_SaldoBs.Name = "Txt_SaldoBs"
        Me.Txt_SaldoBs.ReadOnly = True
        Me.Txt_SaldoBs.Size = New System.Drawing.Size(189, 31)
        Me.Txt_SaldoBs.TabIndex = 253
        Me.Txt_SaldoBs.Text = "0,00"
        Me.Txt_SaldoBs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(4, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 15)
        Me.Label2.TabIndex = 254
        Me.Label2.Text = "Saldo disponible:"
        '
        'Timer1
        '
        '
        'Txt_MontoBs
        '
        Me.Txt_MontoBs.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_MontoBs.Border.Class = "TextBoxBorder"
        Me.Txt_MontoBs.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_MontoBs.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_MontoBs.Location = New System.Drawing.Point(136, 109)
        Me.Txt_MontoBs.MaxLength = 8
        Me.Txt_MontoBs.Name = "Txt_MontoBs"
        Me.Txt_MontoBs.Size = New System.Drawing.Size(189, 31)
        Me.Txt_MontoBs.TabIndex = 329
        Me.Txt_MontoBs.Tag = "MONTO"
        Me.Txt_MontoBs.Text = "0,00"
        Me.Txt_MontoBs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(4, 118)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 15)
        Me.Label3.TabIndex = 330
        Me.Label3.Text = "Monto"
        '
        'ColorGroupBox3
        '
        Me.ColorGroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColorGroupBox3.BackColor = System.Drawing.Color.White
        Me.ColorGroupBox3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox3.BorderRadius = 15
        Me.ColorGroupBox3.Controls.Add(Me.Btn_Aceptar)
        Me.ColorGroupBox3.Controls.Add(Me.Btn_Cancelar)
        Me.ColorGroupBox3.Controls.Add(Me.Btn_EntradaMercancia)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_MontoBs)
        Me.ColorGroupBox3.Controls.Add(Me.Label3)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_SaldoBs)
        Me.ColorGroupBox3.Controls.Add(Me.Lbl_montous)
        Me.ColorGroupBox3.Controls.Add(Me.Label2)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_Montous)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_SaldoUSD)
        Me.ColorGroupBox3.Controls.Add(Me.Label1)
        Me.ColorGroupBox3.Location = New System.Drawing.Point(4, 1)
        Me.ColorGroupBox3.Name = "ColorGroupBox3"
        Me.ColorGroupBox3.Size = New System.Drawing.Size(369, 226)
        Me.ColorGroupBox3.TabIndex = 1162
        Me.ColorGroupBox3.TabStop = False
        '
        'Btn_Aceptar
        '
        Me.Btn_Aceptar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Aceptar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Aceptar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Aceptar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Aceptar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Aceptar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Aceptar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Aceptar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Aceptar.BorderRadius = 20
        Me.Btn_Aceptar.BorderSize = 1
        Me.Btn_Aceptar.ButtonImage = My.Resources.Resources.Aceptar
        Me.Btn_Aceptar.Checked = False
        Me.Btn_Aceptar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Aceptar.FlatAppearance.BorderSize = 0
        Me.Btn_Aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Aceptar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Aceptar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Aceptar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Aceptar.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_Aceptar.Location = New System.Drawing.Point(8, 163)
        Me.Btn_Aceptar.Name = "Btn_Aceptar"
        Me.Btn_Aceptar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Aceptar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Aceptar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_Aceptar.ShortcutText = "F2"
        Me.Btn_Aceptar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Aceptar.ShowShortcut = True
        Me.Btn_Aceptar.Size = New System.Drawing.Size(98, 57)
        Me.Btn_Aceptar.TabIndex = 1181
        Me.Btn_Aceptar.Text = "Aceptar"
        Me.Btn_Aceptar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Aceptar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Aceptar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Aceptar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Aceptar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Aceptar.UseVisualStyleBackColor = False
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
        Me.Btn_Cancelar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Cancelar.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_Cancelar.Location = New System.Drawing.Point(112, 163)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_Cancelar.ShortcutText = "ESC"
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.Size = New System.Drawing.Size(98, 57)
        Me.Btn_Cancelar.TabIndex = 1180
        Me.Btn_Cancelar.Text = "Cancelar"
        Me.Btn_Cancelar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cancelar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Cancelar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Cancelar.UseVisualStyleBackColor = False
        '
        'Btn_EntradaMercancia
        '
        Me.Btn_EntradaMercancia.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_EntradaMercancia.BackColor = System.Drawing.Color.Transparent
        Me.Btn_EntradaMercancia.BackgroundColor = System.Drawing.Color.White
        Me.Btn_EntradaMercancia.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_EntradaMercancia.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_EntradaMercancia.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_EntradaMercancia.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_EntradaMercancia.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_EntradaMercancia.BorderRadius = 10
        Me.Btn_EntradaMercancia.BorderSize = 1
        Me.Btn_EntradaMercancia.ButtonImage = My.Resources.Resources.Lupa2
        Me.Btn_EntradaMercancia.Checked = False
        Me.Btn_EntradaMercancia.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_EntradaMercancia.FlatAppearance.BorderSize = 0
        Me.Btn_EntradaMercancia.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_EntradaMercancia.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_EntradaMercancia.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_EntradaMercancia.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleCenter
        Me.Btn_EntradaMercancia.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_EntradaMercancia.Location = New System.Drawing.Point(330, 10)
        Me.Btn_EntradaMercancia.MaximumSize = New System.Drawing.Size(30, 29)
        Me.Btn_EntradaMercancia.MinimumSize = New System.Drawing.Size(30, 29)
        Me.Btn_EntradaMercancia.Name = "Btn_EntradaMercancia"
        Me.Btn_EntradaMercancia.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_EntradaMercancia.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_EntradaMercancia.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_EntradaMercancia.ShortcutText = ""
        Me.Btn_EntradaMercancia.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_EntradaMercancia.ShowShortcut = False
        Me.Btn_EntradaMercancia.Size = New System.Drawing.Size(30, 29)
        Me.Btn_EntradaMercancia.TabIndex = 1179
        Me.Btn_EntradaMercancia.TextColor = System.Drawing.Color.Empty
        Me.Btn_EntradaMercancia.TextColorChecked = System.Drawing.Color.White
        Me.Btn_EntradaMercancia.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_EntradaMercancia.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_EntradaMercancia.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_EntradaMercancia.UseVisualStyleBackColor = False
        '
        'Frm_PagoAnticipoCliente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(376, 228)
        Me.ControlBox = False
        Me.Controls.Add(Me.ColorGroupBox3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(392, 267)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(392, 267)
        Me.Name = "Frm_PagoAnticipoCliente"
        Me.Text = "Anticipo Cliente"
        Me.ColorGroupBox3.ResumeLayout(False)
        Me.ColorGroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Txt_Montous As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Lbl_montous As Label
    Friend WithEvents Txt_SaldoUSD As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label1 As Label
    Friend WithEvents Txt_SaldoBs As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label2 As Label
    Friend WithEvents Timer1 As Timer
    Friend WithEvents Txt_MontoBs As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label3 As Label
    Friend WithEvents ColorGroupBox3 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Btn_EntradaMercancia As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Aceptar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
End Class
