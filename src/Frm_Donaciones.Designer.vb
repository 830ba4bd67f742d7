<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Donaciones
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Donaciones))
        Me.ColorGroupBox3 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.ColorGroupBox2 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Txt_Monto = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_total = New DevComponents.DotNetBar.LabelX()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Txt_TotalUSD = New DevComponents.DotNetBar.LabelX()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Txt_totalCOP = New DevComponents.DotNetBar.LabelX()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Txt_MontoCOP = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Txt_MontoUsd = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Grd_Campanias = New System.Windows.Forms.DataGridView()
        Me.Btn_Confirmar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.FLPanel_MontosDonaciones = New System.Windows.Forms.FlowLayoutPanel()
        Me.ColorGroupBox3.SuspendLayout()
        Me.ColorGroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.Grd_Campanias, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ColorGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ColorGroupBox3
        '
        Me.ColorGroupBox3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox3.BorderRadius = 15
        Me.ColorGroupBox3.Controls.Add(Me.ColorGroupBox2)
        Me.ColorGroupBox3.Controls.Add(Me.Btn_Cancelar)
        Me.ColorGroupBox3.Controls.Add(Me.Grd_Campanias)
        Me.ColorGroupBox3.Controls.Add(Me.Btn_Confirmar)
        Me.ColorGroupBox3.Controls.Add(Me.ColorGroupBox1)
        Me.ColorGroupBox3.Location = New System.Drawing.Point(4, 3)
        Me.ColorGroupBox3.Name = "ColorGroupBox3"
        Me.ColorGroupBox3.Size = New System.Drawing.Size(783, 491)
        Me.ColorGroupBox3.TabIndex = 1179
        Me.ColorGroupBox3.TabStop = False
        '
        'ColorGroupBox2
        '
        Me.ColorGroupBox2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox2.BorderRadius = 15
        Me.ColorGroupBox2.Controls.Add(Me.Label3)
        Me.ColorGroupBox2.Controls.Add(Me.Txt_Monto)
        Me.ColorGroupBox2.Controls.Add(Me.Label1)
        Me.ColorGroupBox2.Controls.Add(Me.GroupBox4)
        Me.ColorGroupBox2.Controls.Add(Me.Txt_MontoCOP)
        Me.ColorGroupBox2.Controls.Add(Me.Txt_MontoUsd)
        Me.ColorGroupBox2.Controls.Add(Me.Label30)
        Me.ColorGroupBox2.Controls.Add(Me.Label19)
        Me.ColorGroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ColorGroupBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox2.Location = New System.Drawing.Point(476, 126)
        Me.ColorGroupBox2.Name = "ColorGroupBox2"
        Me.ColorGroupBox2.Size = New System.Drawing.Size(299, 278)
        Me.ColorGroupBox2.TabIndex = 1163
        Me.ColorGroupBox2.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(23, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(107, 15)
        Me.Label3.TabIndex = 1162
        Me.Label3.Text = "Monto Donativo"
        '
        'Txt_Monto
        '
        Me.Txt_Monto.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_Monto.Border.Class = "TextBoxBorder"
        Me.Txt_Monto.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_Monto.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Monto.Location = New System.Drawing.Point(136, 15)
        Me.Txt_Monto.MaxLength = 13
        Me.Txt_Monto.Name = "Txt_Monto"
        Me.Txt_Monto.Size = New System.Drawing.Size(157, 35)
        Me.Txt_Monto.TabIndex = 1161
        Me.Txt_Monto.Tag = "MONTO"
        Me.Txt_Monto.Text = "0,00"
        Me.Txt_Monto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(6, 99)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 15)
        Me.Label1.TabIndex = 1160
        Me.Label1.Text = "Monto COP:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.GroupBox4.BorderRadius = 15
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.txt_total)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.Txt_TotalUSD)
        Me.GroupBox4.Controls.Add(Me.Label22)
        Me.GroupBox4.Controls.Add(Me.Txt_totalCOP)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold)
        Me.GroupBox4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.GroupBox4.Location = New System.Drawing.Point(6, 128)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(288, 144)
        Me.GroupBox4.TabIndex = 1154
        Me.GroupBox4.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(11, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(154, 25)
        Me.Label2.TabIndex = 1155
        Me.Label2.Text = "Total a Pagar"
        '
        'txt_total
        '
        Me.txt_total.BackColor = System.Drawing.Color.Transparent
        Me.txt_total.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_total.ForeColor = System.Drawing.Color.Black
        Me.txt_total.Location = New System.Drawing.Point(68, 33)
        Me.txt_total.Name = "txt_total"
        Me.txt_total.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txt_total.Size = New System.Drawing.Size(214, 32)
        Me.txt_total.TabIndex = 110
        Me.txt_total.Text = "0,00"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(6, 33)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(39, 25)
        Me.Label14.TabIndex = 1154
        Me.Label14.Text = "Bs"
        '
        'Txt_TotalUSD
        '
        Me.Txt_TotalUSD.BackColor = System.Drawing.Color.Transparent
        Me.Txt_TotalUSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TotalUSD.ForeColor = System.Drawing.Color.Firebrick
        Me.Txt_TotalUSD.Location = New System.Drawing.Point(68, 67)
        Me.Txt_TotalUSD.Name = "Txt_TotalUSD"
        Me.Txt_TotalUSD.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_TotalUSD.Size = New System.Drawing.Size(214, 32)
        Me.Txt_TotalUSD.TabIndex = 1078
        Me.Txt_TotalUSD.Text = "0,00"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(6, 67)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(59, 25)
        Me.Label22.TabIndex = 1077
        Me.Label22.Text = "USD"
        '
        'Txt_totalCOP
        '
        Me.Txt_totalCOP.BackColor = System.Drawing.Color.Transparent
        Me.Txt_totalCOP.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_totalCOP.ForeColor = System.Drawing.Color.Firebrick
        Me.Txt_totalCOP.Location = New System.Drawing.Point(68, 101)
        Me.Txt_totalCOP.Name = "Txt_totalCOP"
        Me.Txt_totalCOP.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_totalCOP.Size = New System.Drawing.Size(214, 32)
        Me.Txt_totalCOP.TabIndex = 1083
        Me.Txt_totalCOP.Text = "0,00"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label24.Location = New System.Drawing.Point(6, 101)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(60, 25)
        Me.Label24.TabIndex = 1082
        Me.Label24.Text = "COP"
        '
        'Txt_MontoCOP
        '
        Me.Txt_MontoCOP.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_MontoCOP.Border.Class = "TextBoxBorder"
        Me.Txt_MontoCOP.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_MontoCOP.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_MontoCOP.Location = New System.Drawing.Point(136, 87)
        Me.Txt_MontoCOP.MaxLength = 13
        Me.Txt_MontoCOP.Name = "Txt_MontoCOP"
        Me.Txt_MontoCOP.Size = New System.Drawing.Size(157, 35)
        Me.Txt_MontoCOP.TabIndex = 1159
        Me.Txt_MontoCOP.Tag = "MONTO"
        Me.Txt_MontoCOP.Text = "0,00"
        Me.Txt_MontoCOP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_MontoUsd
        '
        Me.Txt_MontoUsd.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_MontoUsd.Border.Class = "TextBoxBorder"
        Me.Txt_MontoUsd.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_MontoUsd.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_MontoUsd.Location = New System.Drawing.Point(136, 51)
        Me.Txt_MontoUsd.MaxLength = 13
        Me.Txt_MontoUsd.Name = "Txt_MontoUsd"
        Me.Txt_MontoUsd.Size = New System.Drawing.Size(157, 35)
        Me.Txt_MontoUsd.TabIndex = 1155
        Me.Txt_MontoUsd.Tag = "MONTO"
        Me.Txt_MontoUsd.Text = "0,00"
        Me.Txt_MontoUsd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label30.Location = New System.Drawing.Point(6, 27)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(71, 15)
        Me.Label30.TabIndex = 1158
        Me.Label30.Text = "Monto Bs:"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(6, 63)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(84, 15)
        Me.Label19.TabIndex = 1156
        Me.Label19.Text = "Monto USD:"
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
        Me.Btn_Cancelar.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_Cancelar.Location = New System.Drawing.Point(164, 406)
        Me.Btn_Cancelar.MaximumSize = New System.Drawing.Size(150, 80)
        Me.Btn_Cancelar.MinimumSize = New System.Drawing.Size(150, 80)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Cancelar.ShortcutText = "ESC"
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.Size = New System.Drawing.Size(150, 80)
        Me.Btn_Cancelar.TabIndex = 1178
        Me.Btn_Cancelar.Text = "Cancelar"
        Me.Btn_Cancelar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cancelar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Cancelar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Cancelar.UseVisualStyleBackColor = False
        '
        'Grd_Campanias
        '
        Me.Grd_Campanias.AllowUserToAddRows = False
        Me.Grd_Campanias.AllowUserToDeleteRows = False
        Me.Grd_Campanias.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grd_Campanias.BackgroundColor = System.Drawing.Color.White
        Me.Grd_Campanias.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grd_Campanias.Location = New System.Drawing.Point(8, 9)
        Me.Grd_Campanias.Name = "Grd_Campanias"
        Me.Grd_Campanias.ReadOnly = True
        Me.Grd_Campanias.RowHeadersWidth = 38
        Me.Grd_Campanias.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grd_Campanias.Size = New System.Drawing.Size(767, 115)
        Me.Grd_Campanias.TabIndex = 43
        '
        'Btn_Confirmar
        '
        Me.Btn_Confirmar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Confirmar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Confirmar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Confirmar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Confirmar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Confirmar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Confirmar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Confirmar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Confirmar.BorderRadius = 20
        Me.Btn_Confirmar.BorderSize = 1
        Me.Btn_Confirmar.ButtonImage = My.Resources.Resources.Aceptar
        Me.Btn_Confirmar.Checked = False
        Me.Btn_Confirmar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Confirmar.FlatAppearance.BorderSize = 0
        Me.Btn_Confirmar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Confirmar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Confirmar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Confirmar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Confirmar.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_Confirmar.Location = New System.Drawing.Point(8, 406)
        Me.Btn_Confirmar.MaximumSize = New System.Drawing.Size(150, 80)
        Me.Btn_Confirmar.MinimumSize = New System.Drawing.Size(150, 80)
        Me.Btn_Confirmar.Name = "Btn_Confirmar"
        Me.Btn_Confirmar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Confirmar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Confirmar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Confirmar.ShortcutText = "F2"
        Me.Btn_Confirmar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Confirmar.ShowShortcut = True
        Me.Btn_Confirmar.Size = New System.Drawing.Size(150, 80)
        Me.Btn_Confirmar.TabIndex = 1177
        Me.Btn_Confirmar.Text = "Confirmar"
        Me.Btn_Confirmar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Confirmar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Confirmar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Confirmar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Confirmar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Confirmar.UseVisualStyleBackColor = False
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.FLPanel_MontosDonaciones)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(8, 126)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(464, 278)
        Me.ColorGroupBox1.TabIndex = 1162
        Me.ColorGroupBox1.TabStop = False
        '
        'FLPanel_MontosDonaciones
        '
        Me.FLPanel_MontosDonaciones.AutoScroll = True
        Me.FLPanel_MontosDonaciones.Location = New System.Drawing.Point(7, 4)
        Me.FLPanel_MontosDonaciones.MaximumSize = New System.Drawing.Size(781, 335)
        Me.FLPanel_MontosDonaciones.Name = "FLPanel_MontosDonaciones"
        Me.FLPanel_MontosDonaciones.Size = New System.Drawing.Size(449, 268)
        Me.FLPanel_MontosDonaciones.TabIndex = 42
        '
        'Frm_Donaciones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(788, 497)
        Me.Controls.Add(Me.ColorGroupBox3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximumSize = New System.Drawing.Size(804, 536)
        Me.MinimumSize = New System.Drawing.Size(804, 536)
        Me.Name = "Frm_Donaciones"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Campañas de Donaciones"
        Me.ColorGroupBox3.ResumeLayout(False)
        Me.ColorGroupBox2.ResumeLayout(False)
        Me.ColorGroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.Grd_Campanias, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents FLPanel_MontosDonaciones As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Grd_Campanias As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox4 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents txt_total As DevComponents.DotNetBar.LabelX
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Txt_TotalUSD As DevComponents.DotNetBar.LabelX
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Txt_totalCOP As DevComponents.DotNetBar.LabelX
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Txt_MontoUsd As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Txt_MontoCOP As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_Monto As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents ColorGroupBox2 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Confirmar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ColorGroupBox3 As KLK_ComponentesVisuales.Containers.ColorGroupBox
End Class
