<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_PagoRapidoOM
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_PagoRapidoOM))
        Me.Lbl_MontoIGTF = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Lbl_montous = New System.Windows.Forms.Label
        Me.Txt_MontoIGTF = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.Txt_Monto = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.ColorGroupBox3 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_PesoM = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_EuroM = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_DolarM = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Aceptar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.ColorGroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Lbl_MontoIGTF
        '
        Me.Lbl_MontoIGTF.AutoSize = True
        Me.Lbl_MontoIGTF.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Underline)
        Me.Lbl_MontoIGTF.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_MontoIGTF.Location = New System.Drawing.Point(20, 131)
        Me.Lbl_MontoIGTF.Name = "Lbl_MontoIGTF"
        Me.Lbl_MontoIGTF.Size = New System.Drawing.Size(89, 15)
        Me.Lbl_MontoIGTF.TabIndex = 0
        Me.Lbl_MontoIGTF.Text = "A Pagar + IGTF"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Underline)
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(23, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 15)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Moneda"
        '
        'Lbl_montous
        '
        Me.Lbl_montous.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Lbl_montous.AutoSize = True
        Me.Lbl_montous.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Underline)
        Me.Lbl_montous.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_montous.Location = New System.Drawing.Point(21, 94)
        Me.Lbl_montous.Name = "Lbl_montous"
        Me.Lbl_montous.Size = New System.Drawing.Size(42, 15)
        Me.Lbl_montous.TabIndex = 2
        Me.Lbl_montous.Text = "Monto"
        '
        'Txt_MontoIGTF
        '
        Me.Txt_MontoIGTF.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_MontoIGTF.Border.Class = "TextBoxBorder"
        Me.Txt_MontoIGTF.Enabled = False
        Me.Txt_MontoIGTF.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_MontoIGTF.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.Txt_MontoIGTF.Location = New System.Drawing.Point(117, 122)
        Me.Txt_MontoIGTF.MaxLength = 25
        Me.Txt_MontoIGTF.Name = "Txt_MontoIGTF"
        Me.Txt_MontoIGTF.Size = New System.Drawing.Size(180, 31)
        Me.Txt_MontoIGTF.TabIndex = 8
        Me.Txt_MontoIGTF.Text = "0,00"
        Me.Txt_MontoIGTF.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Monto
        '
        Me.Txt_Monto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Txt_Monto.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_Monto.Border.Class = "TextBoxBorder"
        Me.Txt_Monto.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_Monto.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.Txt_Monto.Location = New System.Drawing.Point(117, 85)
        Me.Txt_Monto.MaxLength = 25
        Me.Txt_Monto.Name = "Txt_Monto"
        Me.Txt_Monto.Size = New System.Drawing.Size(180, 31)
        Me.Txt_Monto.TabIndex = 9
        Me.Txt_Monto.Tag = "MONTO"
        Me.Txt_Monto.Text = "0,00"
        Me.Txt_Monto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColorGroupBox3
        '
        Me.ColorGroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColorGroupBox3.BackColor = System.Drawing.Color.White
        Me.ColorGroupBox3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox3.BorderRadius = 15
        Me.ColorGroupBox3.Controls.Add(Me.Btn_PesoM)
        Me.ColorGroupBox3.Controls.Add(Me.Btn_EuroM)
        Me.ColorGroupBox3.Controls.Add(Me.Btn_DolarM)
        Me.ColorGroupBox3.Controls.Add(Me.Btn_Aceptar)
        Me.ColorGroupBox3.Controls.Add(Me.Btn_Cancelar)
        Me.ColorGroupBox3.Controls.Add(Me.Label5)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_Monto)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_MontoIGTF)
        Me.ColorGroupBox3.Controls.Add(Me.Lbl_MontoIGTF)
        Me.ColorGroupBox3.Controls.Add(Me.Lbl_montous)
        Me.ColorGroupBox3.Location = New System.Drawing.Point(2, 3)
        Me.ColorGroupBox3.Name = "ColorGroupBox3"
        Me.ColorGroupBox3.Size = New System.Drawing.Size(323, 224)
        Me.ColorGroupBox3.TabIndex = 1163
        Me.ColorGroupBox3.TabStop = False
        '
        'Btn_PesoM
        '
        Me.Btn_PesoM.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_PesoM.BackColor = System.Drawing.Color.Transparent
        Me.Btn_PesoM.BackgroundColor = System.Drawing.Color.White
        Me.Btn_PesoM.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_PesoM.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_PesoM.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_PesoM.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_PesoM.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_PesoM.BorderRadius = 20
        Me.Btn_PesoM.BorderSize = 1
        Me.Btn_PesoM.ButtonImage = My.Resources.Resources.Pesos
        Me.Btn_PesoM.Checked = False
        Me.Btn_PesoM.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_PesoM.FlatAppearance.BorderSize = 0
        Me.Btn_PesoM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_PesoM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_PesoM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_PesoM.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_PesoM.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_PesoM.Location = New System.Drawing.Point(214, 30)
        Me.Btn_PesoM.MaximumSize = New System.Drawing.Size(95, 46)
        Me.Btn_PesoM.MinimumSize = New System.Drawing.Size(95, 46)
        Me.Btn_PesoM.Name = "Btn_PesoM"
        Me.Btn_PesoM.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_PesoM.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_PesoM.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_PesoM.ShortcutText = ""
        Me.Btn_PesoM.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_PesoM.ShowShortcut = True
        Me.Btn_PesoM.Size = New System.Drawing.Size(95, 46)
        Me.Btn_PesoM.TabIndex = 1199
        Me.Btn_PesoM.Text = "Pesos"
        Me.Btn_PesoM.TextColor = System.Drawing.Color.Empty
        Me.Btn_PesoM.TextColorChecked = System.Drawing.Color.White
        Me.Btn_PesoM.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_PesoM.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_PesoM.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_PesoM.UseVisualStyleBackColor = False
        '
        'Btn_EuroM
        '
        Me.Btn_EuroM.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_EuroM.BackColor = System.Drawing.Color.Transparent
        Me.Btn_EuroM.BackgroundColor = System.Drawing.Color.White
        Me.Btn_EuroM.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_EuroM.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_EuroM.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_EuroM.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_EuroM.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_EuroM.BorderRadius = 20
        Me.Btn_EuroM.BorderSize = 1
        Me.Btn_EuroM.ButtonImage = My.Resources.Resources.Euros
        Me.Btn_EuroM.Checked = False
        Me.Btn_EuroM.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_EuroM.FlatAppearance.BorderSize = 0
        Me.Btn_EuroM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_EuroM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_EuroM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_EuroM.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_EuroM.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_EuroM.Location = New System.Drawing.Point(115, 30)
        Me.Btn_EuroM.MaximumSize = New System.Drawing.Size(95, 46)
        Me.Btn_EuroM.MinimumSize = New System.Drawing.Size(95, 46)
        Me.Btn_EuroM.Name = "Btn_EuroM"
        Me.Btn_EuroM.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_EuroM.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_EuroM.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_EuroM.ShortcutText = ""
        Me.Btn_EuroM.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_EuroM.ShowShortcut = True
        Me.Btn_EuroM.Size = New System.Drawing.Size(95, 46)
        Me.Btn_EuroM.TabIndex = 1198
        Me.Btn_EuroM.Text = "Euros"
        Me.Btn_EuroM.TextColor = System.Drawing.Color.Empty
        Me.Btn_EuroM.TextColorChecked = System.Drawing.Color.White
        Me.Btn_EuroM.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_EuroM.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_EuroM.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_EuroM.UseVisualStyleBackColor = False
        '
        'Btn_DolarM
        '
        Me.Btn_DolarM.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_DolarM.BackColor = System.Drawing.Color.Transparent
        Me.Btn_DolarM.BackgroundColor = System.Drawing.Color.White
        Me.Btn_DolarM.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_DolarM.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_DolarM.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_DolarM.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_DolarM.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_DolarM.BorderRadius = 20
        Me.Btn_DolarM.BorderSize = 1
        Me.Btn_DolarM.ButtonImage = My.Resources.Resources.Dolares
        Me.Btn_DolarM.Checked = False
        Me.Btn_DolarM.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_DolarM.FlatAppearance.BorderSize = 0
        Me.Btn_DolarM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_DolarM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_DolarM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_DolarM.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_DolarM.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_DolarM.Location = New System.Drawing.Point(14, 30)
        Me.Btn_DolarM.MaximumSize = New System.Drawing.Size(95, 46)
        Me.Btn_DolarM.MinimumSize = New System.Drawing.Size(95, 46)
        Me.Btn_DolarM.Name = "Btn_DolarM"
        Me.Btn_DolarM.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_DolarM.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_DolarM.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_DolarM.ShortcutText = ""
        Me.Btn_DolarM.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_DolarM.ShowShortcut = True
        Me.Btn_DolarM.Size = New System.Drawing.Size(95, 46)
        Me.Btn_DolarM.TabIndex = 1197
        Me.Btn_DolarM.Text = "Dólares"
        Me.Btn_DolarM.TextColor = System.Drawing.Color.Empty
        Me.Btn_DolarM.TextColorChecked = System.Drawing.Color.White
        Me.Btn_DolarM.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_DolarM.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_DolarM.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_DolarM.UseVisualStyleBackColor = False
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
        Me.Btn_Aceptar.Location = New System.Drawing.Point(57, 162)
        Me.Btn_Aceptar.Name = "Btn_Aceptar"
        Me.Btn_Aceptar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Aceptar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Aceptar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_Aceptar.ShortcutText = "F2"
        Me.Btn_Aceptar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Aceptar.ShowShortcut = True
        Me.Btn_Aceptar.Size = New System.Drawing.Size(98, 57)
        Me.Btn_Aceptar.TabIndex = 1183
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
        Me.Btn_Cancelar.Location = New System.Drawing.Point(161, 162)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_Cancelar.ShortcutText = "ESC"
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.Size = New System.Drawing.Size(98, 57)
        Me.Btn_Cancelar.TabIndex = 1182
        Me.Btn_Cancelar.Text = "Cancelar"
        Me.Btn_Cancelar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cancelar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Cancelar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Cancelar.UseVisualStyleBackColor = False
        '
        'Frm_PagoRapidoOM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(328, 229)
        Me.ControlBox = False
        Me.Controls.Add(Me.ColorGroupBox3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(344, 268)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(344, 268)
        Me.Name = "Frm_PagoRapidoOM"
        Me.Text = "Pago Rapido OM"
        Me.ColorGroupBox3.ResumeLayout(False)
        Me.ColorGroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Lbl_MontoIGTF As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Lbl_montous As System.Windows.Forms.Label
    Friend WithEvents Txt_MontoIGTF As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_Monto As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ColorGroupBox3 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Btn_Aceptar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_PesoM As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_EuroM As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_DolarM As KLK_ComponentesVisuales.Buttons.RJButton
End Class
