Partial Class Frm_ReintegroEfectivoOM
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ReintegroEfectivoOM))
        Me.Txt_Montous = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Grd_Pagos2 = New System.Windows.Forms.DataGridView()
        Me.Txt_serial = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txt_Restan = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txt_Pagado = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txt_aPagar = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Cbo_denominacion = New System.Windows.Forms.ComboBox()
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_Eliminar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Agregar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_d100 = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_PesoM = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_EuroM = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_DolarM = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_d50 = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_d20 = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_d10 = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_d5 = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_d2 = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_d1 = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_p500 = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_p200 = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_p100 = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_p50 = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Aceptar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Btn_e500 = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_e200 = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_e100 = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_e50 = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_e20 = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_e10 = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_e5 = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_p100mil = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_p50mil = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_p20mil = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_p10mil = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_p5000 = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_p2000 = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_p1000 = New KLK_ComponentesVisuales.Buttons.RJButton()
        CType(Me.Grd_Pagos2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ColorGroupBox1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Txt_Montous.Location = New System.Drawing.Point(544, 77)
        Me.Txt_Montous.MaxLength = 8
        Me.Txt_Montous.Name = "Txt_Montous"
        Me.Txt_Montous.Size = New System.Drawing.Size(206, 31)
        Me.Txt_Montous.TabIndex = 2
        Me.Txt_Montous.Tag = "MONTO"
        Me.Txt_Montous.Text = "0,00"
        Me.Txt_Montous.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_Montous.Visible = False
        '
        'Grd_Pagos2
        '
        Me.Grd_Pagos2.AllowUserToAddRows = False
        Me.Grd_Pagos2.AllowUserToDeleteRows = False
        Me.Grd_Pagos2.AllowUserToOrderColumns = True
        Me.Grd_Pagos2.AllowUserToResizeColumns = False
        Me.Grd_Pagos2.AllowUserToResizeRows = False
        Me.Grd_Pagos2.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.Grd_Pagos2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Grd_Pagos2.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Grd_Pagos2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.Grd_Pagos2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Grd_Pagos2.DefaultCellStyle = DataGridViewCellStyle2
        Me.Grd_Pagos2.GridColor = System.Drawing.SystemColors.ControlLightLight
        Me.Grd_Pagos2.Location = New System.Drawing.Point(9, 272)
        Me.Grd_Pagos2.Name = "Grd_Pagos2"
        Me.Grd_Pagos2.ReadOnly = True
        Me.Grd_Pagos2.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grd_Pagos2.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.Grd_Pagos2.RowHeadersVisible = False
        Me.Grd_Pagos2.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grd_Pagos2.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.Grd_Pagos2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grd_Pagos2.Size = New System.Drawing.Size(638, 98)
        Me.Grd_Pagos2.TabIndex = 203
        '
        'Txt_serial
        '
        Me.Txt_serial.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_serial.Border.Class = "TextBoxBorder"
        Me.Txt_serial.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_serial.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_serial.Location = New System.Drawing.Point(539, 220)
        Me.Txt_serial.MaxLength = 15
        Me.Txt_serial.Name = "Txt_serial"
        Me.Txt_serial.Size = New System.Drawing.Size(207, 31)
        Me.Txt_serial.TabIndex = 5
        Me.Txt_serial.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(484, 234)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 15)
        Me.Label1.TabIndex = 207
        Me.Label1.Text = "Serial"
        Me.Label1.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(15, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 15)
        Me.Label5.TabIndex = 214
        Me.Label5.Text = "Moneda"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(480, 51)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(91, 15)
        Me.Label6.TabIndex = 215
        Me.Label6.Text = "Denominación "
        Me.Label6.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.25!, System.Drawing.FontStyle.Bold)
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(462, 472)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(68, 20)
        Me.Label10.TabIndex = 227
        Me.Label10.Text = "Restan"
        '
        'txt_Restan
        '
        Me.txt_Restan.BackColor = System.Drawing.Color.Navy
        '
        '
        '
        Me.txt_Restan.Border.Class = "TextBoxBorder"
        Me.txt_Restan.FocusHighlightColor = System.Drawing.Color.White
        Me.txt_Restan.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold)
        Me.txt_Restan.ForeColor = System.Drawing.Color.White
        Me.txt_Restan.Location = New System.Drawing.Point(543, 461)
        Me.txt_Restan.Multiline = True
        Me.txt_Restan.Name = "txt_Restan"
        Me.txt_Restan.ReadOnly = True
        Me.txt_Restan.Size = New System.Drawing.Size(205, 31)
        Me.txt_Restan.TabIndex = 228
        Me.txt_Restan.TabStop = False
        Me.txt_Restan.Text = "0,00"
        Me.txt_Restan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.25!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(480, 439)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(51, 20)
        Me.Label9.TabIndex = 226
        Me.Label9.Text = "Pago"
        '
        'txt_Pagado
        '
        Me.txt_Pagado.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_Pagado.Border.Class = "TextBoxBorder"
        Me.txt_Pagado.FocusHighlightColor = System.Drawing.Color.Navy
        Me.txt_Pagado.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold)
        Me.txt_Pagado.ForeColor = System.Drawing.Color.Black
        Me.txt_Pagado.Location = New System.Drawing.Point(544, 428)
        Me.txt_Pagado.Multiline = True
        Me.txt_Pagado.Name = "txt_Pagado"
        Me.txt_Pagado.ReadOnly = True
        Me.txt_Pagado.Size = New System.Drawing.Size(204, 31)
        Me.txt_Pagado.TabIndex = 225
        Me.txt_Pagado.Text = "0,00"
        Me.txt_Pagado.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.25!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(456, 406)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(76, 20)
        Me.Label8.TabIndex = 224
        Me.Label8.Text = "A Pagar"
        '
        'txt_aPagar
        '
        Me.txt_aPagar.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_aPagar.Border.Class = "TextBoxBorder"
        Me.txt_aPagar.Enabled = False
        Me.txt_aPagar.FocusHighlightColor = System.Drawing.Color.Navy
        Me.txt_aPagar.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold)
        Me.txt_aPagar.Location = New System.Drawing.Point(543, 395)
        Me.txt_aPagar.Multiline = True
        Me.txt_aPagar.Name = "txt_aPagar"
        Me.txt_aPagar.Size = New System.Drawing.Size(205, 31)
        Me.txt_aPagar.TabIndex = 223
        Me.txt_aPagar.Text = "0,00"
        Me.txt_aPagar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(484, 88)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 15)
        Me.Label7.TabIndex = 236
        Me.Label7.Text = "Monto"
        Me.Label7.Visible = False
        '
        'Timer1
        '
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(619, 50)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(39, 21)
        Me.ComboBox1.TabIndex = 0
        Me.ComboBox1.Visible = False
        '
        'Cbo_denominacion
        '
        Me.Cbo_denominacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_denominacion.FormattingEnabled = True
        Me.Cbo_denominacion.Location = New System.Drawing.Point(574, 50)
        Me.Cbo_denominacion.Name = "Cbo_denominacion"
        Me.Cbo_denominacion.Size = New System.Drawing.Size(39, 21)
        Me.Cbo_denominacion.TabIndex = 284
        Me.Cbo_denominacion.Visible = False
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BackColor = System.Drawing.Color.White
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.Label10)
        Me.ColorGroupBox1.Controls.Add(Me.Cbo_denominacion)
        Me.ColorGroupBox1.Controls.Add(Me.txt_Restan)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Eliminar)
        Me.ColorGroupBox1.Controls.Add(Me.Label9)
        Me.ColorGroupBox1.Controls.Add(Me.Label7)
        Me.ColorGroupBox1.Controls.Add(Me.txt_Pagado)
        Me.ColorGroupBox1.Controls.Add(Me.Label8)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Agregar)
        Me.ColorGroupBox1.Controls.Add(Me.txt_aPagar)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_d100)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_PesoM)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_serial)
        Me.ColorGroupBox1.Controls.Add(Me.Label1)
        Me.ColorGroupBox1.Controls.Add(Me.Label5)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_EuroM)
        Me.ColorGroupBox1.Controls.Add(Me.Grd_Pagos2)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_DolarM)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_d50)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_d20)
        Me.ColorGroupBox1.Controls.Add(Me.Label6)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_d10)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_d5)
        Me.ColorGroupBox1.Controls.Add(Me.ComboBox1)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_d2)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_d1)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_p500)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_p200)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_p100)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_Montous)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_p50)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Aceptar)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Cancelar)
        Me.ColorGroupBox1.Controls.Add(Me.DataGridView1)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_e500)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_e200)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_e100)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_e50)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_e20)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_e10)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_e5)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_p100mil)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_p50mil)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_p20mil)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_p10mil)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_p5000)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_p2000)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_p1000)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(766, 505)
        Me.ColorGroupBox1.TabIndex = 1188
        Me.ColorGroupBox1.TabStop = False
        '
        'Btn_Eliminar
        '
        Me.Btn_Eliminar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Eliminar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Eliminar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Eliminar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Eliminar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Eliminar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Eliminar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Eliminar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Eliminar.BorderRadius = 20
        Me.Btn_Eliminar.BorderSize = 1
        Me.Btn_Eliminar.ButtonImage = My.Resources.Resources.Eliminar
        Me.Btn_Eliminar.Checked = False
        Me.Btn_Eliminar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Eliminar.FlatAppearance.BorderSize = 0
        Me.Btn_Eliminar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Eliminar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Eliminar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Eliminar.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleLeft
        Me.Btn_Eliminar.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_Eliminar.Location = New System.Drawing.Point(653, 272)
        Me.Btn_Eliminar.MaximumSize = New System.Drawing.Size(103, 40)
        Me.Btn_Eliminar.MinimumSize = New System.Drawing.Size(103, 40)
        Me.Btn_Eliminar.Name = "Btn_Eliminar"
        Me.Btn_Eliminar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Eliminar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Eliminar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRigth
        Me.Btn_Eliminar.ShortcutText = "F6"
        Me.Btn_Eliminar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Eliminar.ShowShortcut = True
        Me.Btn_Eliminar.Size = New System.Drawing.Size(103, 40)
        Me.Btn_Eliminar.TabIndex = 1212
        Me.Btn_Eliminar.Text = "Eliminar"
        Me.Btn_Eliminar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Eliminar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Eliminar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Eliminar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Eliminar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Eliminar.UseVisualStyleBackColor = False
        '
        'Btn_Agregar
        '
        Me.Btn_Agregar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Agregar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Agregar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Agregar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Agregar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Agregar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Agregar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Agregar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Agregar.BorderRadius = 20
        Me.Btn_Agregar.BorderSize = 1
        Me.Btn_Agregar.ButtonImage = My.Resources.Resources.Agregar
        Me.Btn_Agregar.Checked = True
        Me.Btn_Agregar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Agregar.FlatAppearance.BorderSize = 0
        Me.Btn_Agregar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Agregar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Agregar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Agregar.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleLeft
        Me.Btn_Agregar.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_Agregar.Location = New System.Drawing.Point(653, 320)
        Me.Btn_Agregar.MaximumSize = New System.Drawing.Size(103, 40)
        Me.Btn_Agregar.MinimumSize = New System.Drawing.Size(103, 40)
        Me.Btn_Agregar.Name = "Btn_Agregar"
        Me.Btn_Agregar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Agregar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Agregar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRigth
        Me.Btn_Agregar.ShortcutText = "F5"
        Me.Btn_Agregar.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_Agregar.ShowShortcut = True
        Me.Btn_Agregar.Size = New System.Drawing.Size(103, 40)
        Me.Btn_Agregar.TabIndex = 1211
        Me.Btn_Agregar.Text = "Agregar"
        Me.Btn_Agregar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Agregar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Agregar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Agregar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Agregar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Agregar.UseVisualStyleBackColor = False
        '
        'Btn_d100
        '
        Me.Btn_d100.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_d100.BackColor = System.Drawing.Color.Transparent
        Me.Btn_d100.BackgroundColor = System.Drawing.Color.White
        Me.Btn_d100.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_d100.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_d100.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_d100.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_d100.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_d100.BorderRadius = 20
        Me.Btn_d100.BorderSize = 1
        Me.Btn_d100.ButtonImage = Nothing
        Me.Btn_d100.Checked = False
        Me.Btn_d100.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_d100.FlatAppearance.BorderSize = 0
        Me.Btn_d100.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_d100.Font = New System.Drawing.Font("Arial Black", 15.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_d100.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_d100.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_d100.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_d100.Location = New System.Drawing.Point(640, 155)
        Me.Btn_d100.MaximumSize = New System.Drawing.Size(100, 57)
        Me.Btn_d100.MinimumSize = New System.Drawing.Size(100, 57)
        Me.Btn_d100.Name = "Btn_d100"
        Me.Btn_d100.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_d100.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_d100.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_d100.ShortcutText = "Alt+J"
        Me.Btn_d100.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_d100.ShowShortcut = True
        Me.Btn_d100.Size = New System.Drawing.Size(100, 57)
        Me.Btn_d100.TabIndex = 1192
        Me.Btn_d100.Text = "100"
        Me.Btn_d100.TextColor = System.Drawing.Color.Empty
        Me.Btn_d100.TextColorChecked = System.Drawing.Color.White
        Me.Btn_d100.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_d100.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_d100.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_d100.UseVisualStyleBackColor = False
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
        Me.Btn_PesoM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_PesoM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_PesoM.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_PesoM.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_PesoM.Location = New System.Drawing.Point(217, 31)
        Me.Btn_PesoM.MaximumSize = New System.Drawing.Size(100, 57)
        Me.Btn_PesoM.MinimumSize = New System.Drawing.Size(100, 57)
        Me.Btn_PesoM.Name = "Btn_PesoM"
        Me.Btn_PesoM.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_PesoM.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_PesoM.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_PesoM.ShortcutText = ""
        Me.Btn_PesoM.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_PesoM.ShowShortcut = True
        Me.Btn_PesoM.Size = New System.Drawing.Size(100, 57)
        Me.Btn_PesoM.TabIndex = 1196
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
        Me.Btn_EuroM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_EuroM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_EuroM.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_EuroM.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_EuroM.Location = New System.Drawing.Point(112, 31)
        Me.Btn_EuroM.MaximumSize = New System.Drawing.Size(100, 57)
        Me.Btn_EuroM.MinimumSize = New System.Drawing.Size(100, 57)
        Me.Btn_EuroM.Name = "Btn_EuroM"
        Me.Btn_EuroM.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_EuroM.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_EuroM.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_EuroM.ShortcutText = ""
        Me.Btn_EuroM.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_EuroM.ShowShortcut = True
        Me.Btn_EuroM.Size = New System.Drawing.Size(100, 57)
        Me.Btn_EuroM.TabIndex = 1195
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
        Me.Btn_DolarM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_DolarM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_DolarM.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_DolarM.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_DolarM.Location = New System.Drawing.Point(6, 31)
        Me.Btn_DolarM.MaximumSize = New System.Drawing.Size(100, 57)
        Me.Btn_DolarM.MinimumSize = New System.Drawing.Size(100, 57)
        Me.Btn_DolarM.Name = "Btn_DolarM"
        Me.Btn_DolarM.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_DolarM.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_DolarM.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_DolarM.ShortcutText = ""
        Me.Btn_DolarM.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_DolarM.ShowShortcut = True
        Me.Btn_DolarM.Size = New System.Drawing.Size(100, 57)
        Me.Btn_DolarM.TabIndex = 1194
        Me.Btn_DolarM.Text = "Dólares"
        Me.Btn_DolarM.TextColor = System.Drawing.Color.Empty
        Me.Btn_DolarM.TextColorChecked = System.Drawing.Color.White
        Me.Btn_DolarM.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_DolarM.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_DolarM.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_DolarM.UseVisualStyleBackColor = False
        '
        'Btn_d50
        '
        Me.Btn_d50.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_d50.BackColor = System.Drawing.Color.Transparent
        Me.Btn_d50.BackgroundColor = System.Drawing.Color.White
        Me.Btn_d50.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_d50.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_d50.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_d50.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_d50.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_d50.BorderRadius = 20
        Me.Btn_d50.BorderSize = 1
        Me.Btn_d50.ButtonImage = Nothing
        Me.Btn_d50.Checked = False
        Me.Btn_d50.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_d50.FlatAppearance.BorderSize = 0
        Me.Btn_d50.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_d50.Font = New System.Drawing.Font("Arial Black", 15.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_d50.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_d50.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_d50.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_d50.Location = New System.Drawing.Point(534, 155)
        Me.Btn_d50.MaximumSize = New System.Drawing.Size(100, 57)
        Me.Btn_d50.MinimumSize = New System.Drawing.Size(100, 57)
        Me.Btn_d50.Name = "Btn_d50"
        Me.Btn_d50.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_d50.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_d50.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_d50.ShortcutText = "Alt+H"
        Me.Btn_d50.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_d50.ShowShortcut = True
        Me.Btn_d50.Size = New System.Drawing.Size(100, 57)
        Me.Btn_d50.TabIndex = 1193
        Me.Btn_d50.Text = "50"
        Me.Btn_d50.TextColor = System.Drawing.Color.Empty
        Me.Btn_d50.TextColorChecked = System.Drawing.Color.White
        Me.Btn_d50.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_d50.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_d50.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_d50.UseVisualStyleBackColor = False
        '
        'Btn_d20
        '
        Me.Btn_d20.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_d20.BackColor = System.Drawing.Color.Transparent
        Me.Btn_d20.BackgroundColor = System.Drawing.Color.White
        Me.Btn_d20.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_d20.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_d20.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_d20.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_d20.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_d20.BorderRadius = 20
        Me.Btn_d20.BorderSize = 1
        Me.Btn_d20.ButtonImage = Nothing
        Me.Btn_d20.Checked = False
        Me.Btn_d20.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_d20.FlatAppearance.BorderSize = 0
        Me.Btn_d20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_d20.Font = New System.Drawing.Font("Arial Black", 15.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_d20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_d20.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_d20.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_d20.Location = New System.Drawing.Point(428, 155)
        Me.Btn_d20.MaximumSize = New System.Drawing.Size(100, 57)
        Me.Btn_d20.MinimumSize = New System.Drawing.Size(100, 57)
        Me.Btn_d20.Name = "Btn_d20"
        Me.Btn_d20.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_d20.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_d20.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_d20.ShortcutText = "Alt+G"
        Me.Btn_d20.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_d20.ShowShortcut = True
        Me.Btn_d20.Size = New System.Drawing.Size(100, 57)
        Me.Btn_d20.TabIndex = 1192
        Me.Btn_d20.Text = "20"
        Me.Btn_d20.TextColor = System.Drawing.Color.Empty
        Me.Btn_d20.TextColorChecked = System.Drawing.Color.White
        Me.Btn_d20.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_d20.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_d20.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_d20.UseVisualStyleBackColor = False
        '
        'Btn_d10
        '
        Me.Btn_d10.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_d10.BackColor = System.Drawing.Color.Transparent
        Me.Btn_d10.BackgroundColor = System.Drawing.Color.White
        Me.Btn_d10.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_d10.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_d10.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_d10.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_d10.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_d10.BorderRadius = 20
        Me.Btn_d10.BorderSize = 1
        Me.Btn_d10.ButtonImage = Nothing
        Me.Btn_d10.Checked = False
        Me.Btn_d10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_d10.FlatAppearance.BorderSize = 0
        Me.Btn_d10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_d10.Font = New System.Drawing.Font("Arial Black", 15.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_d10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_d10.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_d10.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_d10.Location = New System.Drawing.Point(322, 155)
        Me.Btn_d10.MaximumSize = New System.Drawing.Size(100, 57)
        Me.Btn_d10.MinimumSize = New System.Drawing.Size(100, 57)
        Me.Btn_d10.Name = "Btn_d10"
        Me.Btn_d10.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_d10.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_d10.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_d10.ShortcutText = "Alt+F"
        Me.Btn_d10.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_d10.ShowShortcut = True
        Me.Btn_d10.Size = New System.Drawing.Size(100, 57)
        Me.Btn_d10.TabIndex = 1191
        Me.Btn_d10.Text = "10"
        Me.Btn_d10.TextColor = System.Drawing.Color.Empty
        Me.Btn_d10.TextColorChecked = System.Drawing.Color.White
        Me.Btn_d10.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_d10.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_d10.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_d10.UseVisualStyleBackColor = False
        '
        'Btn_d5
        '
        Me.Btn_d5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_d5.BackColor = System.Drawing.Color.Transparent
        Me.Btn_d5.BackgroundColor = System.Drawing.Color.White
        Me.Btn_d5.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_d5.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_d5.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_d5.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_d5.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_d5.BorderRadius = 20
        Me.Btn_d5.BorderSize = 1
        Me.Btn_d5.ButtonImage = Nothing
        Me.Btn_d5.Checked = False
        Me.Btn_d5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_d5.FlatAppearance.BorderSize = 0
        Me.Btn_d5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_d5.Font = New System.Drawing.Font("Arial Black", 15.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_d5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_d5.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_d5.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_d5.Location = New System.Drawing.Point(217, 155)
        Me.Btn_d5.MaximumSize = New System.Drawing.Size(100, 57)
        Me.Btn_d5.MinimumSize = New System.Drawing.Size(100, 57)
        Me.Btn_d5.Name = "Btn_d5"
        Me.Btn_d5.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_d5.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_d5.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_d5.ShortcutText = "Alt+D"
        Me.Btn_d5.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_d5.ShowShortcut = True
        Me.Btn_d5.Size = New System.Drawing.Size(100, 57)
        Me.Btn_d5.TabIndex = 1190
        Me.Btn_d5.Text = "5"
        Me.Btn_d5.TextColor = System.Drawing.Color.Empty
        Me.Btn_d5.TextColorChecked = System.Drawing.Color.White
        Me.Btn_d5.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_d5.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_d5.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_d5.UseVisualStyleBackColor = False
        '
        'Btn_d2
        '
        Me.Btn_d2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_d2.BackColor = System.Drawing.Color.Transparent
        Me.Btn_d2.BackgroundColor = System.Drawing.Color.White
        Me.Btn_d2.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_d2.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_d2.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_d2.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_d2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_d2.BorderRadius = 20
        Me.Btn_d2.BorderSize = 1
        Me.Btn_d2.ButtonImage = Nothing
        Me.Btn_d2.Checked = False
        Me.Btn_d2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_d2.FlatAppearance.BorderSize = 0
        Me.Btn_d2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_d2.Font = New System.Drawing.Font("Arial Black", 15.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_d2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_d2.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_d2.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_d2.Location = New System.Drawing.Point(112, 155)
        Me.Btn_d2.MaximumSize = New System.Drawing.Size(100, 57)
        Me.Btn_d2.MinimumSize = New System.Drawing.Size(100, 57)
        Me.Btn_d2.Name = "Btn_d2"
        Me.Btn_d2.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_d2.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_d2.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_d2.ShortcutText = "Alt+S"
        Me.Btn_d2.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_d2.ShowShortcut = True
        Me.Btn_d2.Size = New System.Drawing.Size(100, 57)
        Me.Btn_d2.TabIndex = 1189
        Me.Btn_d2.Text = "2"
        Me.Btn_d2.TextColor = System.Drawing.Color.Empty
        Me.Btn_d2.TextColorChecked = System.Drawing.Color.White
        Me.Btn_d2.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_d2.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_d2.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_d2.UseVisualStyleBackColor = False
        '
        'Btn_d1
        '
        Me.Btn_d1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_d1.BackColor = System.Drawing.Color.Transparent
        Me.Btn_d1.BackgroundColor = System.Drawing.Color.White
        Me.Btn_d1.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_d1.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_d1.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_d1.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_d1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_d1.BorderRadius = 20
        Me.Btn_d1.BorderSize = 1
        Me.Btn_d1.ButtonImage = Nothing
        Me.Btn_d1.Checked = False
        Me.Btn_d1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_d1.FlatAppearance.BorderSize = 0
        Me.Btn_d1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_d1.Font = New System.Drawing.Font("Arial Black", 15.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_d1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_d1.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_d1.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_d1.Location = New System.Drawing.Point(6, 155)
        Me.Btn_d1.MaximumSize = New System.Drawing.Size(100, 57)
        Me.Btn_d1.MinimumSize = New System.Drawing.Size(100, 57)
        Me.Btn_d1.Name = "Btn_d1"
        Me.Btn_d1.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_d1.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_d1.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_d1.ShortcutText = "Alt+A"
        Me.Btn_d1.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_d1.ShowShortcut = True
        Me.Btn_d1.Size = New System.Drawing.Size(100, 57)
        Me.Btn_d1.TabIndex = 1188
        Me.Btn_d1.Text = "1"
        Me.Btn_d1.TextColor = System.Drawing.Color.Empty
        Me.Btn_d1.TextColorChecked = System.Drawing.Color.White
        Me.Btn_d1.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_d1.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_d1.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_d1.UseVisualStyleBackColor = False
        '
        'Btn_p500
        '
        Me.Btn_p500.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_p500.BackColor = System.Drawing.Color.Transparent
        Me.Btn_p500.BackgroundColor = System.Drawing.Color.White
        Me.Btn_p500.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_p500.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_p500.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_p500.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_p500.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p500.BorderRadius = 20
        Me.Btn_p500.BorderSize = 1
        Me.Btn_p500.ButtonImage = My.Resources.Resources.Monedas2
        Me.Btn_p500.Checked = False
        Me.Btn_p500.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_p500.FlatAppearance.BorderSize = 0
        Me.Btn_p500.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_p500.Font = New System.Drawing.Font("Arial Black", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_p500.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p500.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_p500.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_p500.Location = New System.Drawing.Point(322, 92)
        Me.Btn_p500.MaximumSize = New System.Drawing.Size(100, 57)
        Me.Btn_p500.MinimumSize = New System.Drawing.Size(100, 57)
        Me.Btn_p500.Name = "Btn_p500"
        Me.Btn_p500.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_p500.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_p500.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_p500.ShortcutText = "Alt+R"
        Me.Btn_p500.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p500.ShowShortcut = True
        Me.Btn_p500.Size = New System.Drawing.Size(100, 57)
        Me.Btn_p500.TabIndex = 1187
        Me.Btn_p500.Text = "500"
        Me.Btn_p500.TextColor = System.Drawing.Color.Empty
        Me.Btn_p500.TextColorChecked = System.Drawing.Color.White
        Me.Btn_p500.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_p500.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_p500.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_p500.UseVisualStyleBackColor = False
        '
        'Btn_p200
        '
        Me.Btn_p200.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_p200.BackColor = System.Drawing.Color.Transparent
        Me.Btn_p200.BackgroundColor = System.Drawing.Color.White
        Me.Btn_p200.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_p200.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_p200.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_p200.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_p200.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p200.BorderRadius = 20
        Me.Btn_p200.BorderSize = 1
        Me.Btn_p200.ButtonImage = My.Resources.Resources.Monedas2
        Me.Btn_p200.Checked = False
        Me.Btn_p200.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_p200.FlatAppearance.BorderSize = 0
        Me.Btn_p200.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_p200.Font = New System.Drawing.Font("Arial Black", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_p200.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p200.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_p200.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_p200.Location = New System.Drawing.Point(217, 92)
        Me.Btn_p200.MaximumSize = New System.Drawing.Size(100, 57)
        Me.Btn_p200.MinimumSize = New System.Drawing.Size(100, 57)
        Me.Btn_p200.Name = "Btn_p200"
        Me.Btn_p200.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_p200.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_p200.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_p200.ShortcutText = "Alt+E"
        Me.Btn_p200.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p200.ShowShortcut = True
        Me.Btn_p200.Size = New System.Drawing.Size(100, 57)
        Me.Btn_p200.TabIndex = 1186
        Me.Btn_p200.Text = "200"
        Me.Btn_p200.TextColor = System.Drawing.Color.Empty
        Me.Btn_p200.TextColorChecked = System.Drawing.Color.White
        Me.Btn_p200.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_p200.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_p200.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_p200.UseVisualStyleBackColor = False
        '
        'Btn_p100
        '
        Me.Btn_p100.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_p100.BackColor = System.Drawing.Color.Transparent
        Me.Btn_p100.BackgroundColor = System.Drawing.Color.White
        Me.Btn_p100.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_p100.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_p100.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_p100.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_p100.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p100.BorderRadius = 20
        Me.Btn_p100.BorderSize = 1
        Me.Btn_p100.ButtonImage = My.Resources.Resources.Monedas2
        Me.Btn_p100.Checked = False
        Me.Btn_p100.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_p100.FlatAppearance.BorderSize = 0
        Me.Btn_p100.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_p100.Font = New System.Drawing.Font("Arial Black", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_p100.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p100.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_p100.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_p100.Location = New System.Drawing.Point(112, 92)
        Me.Btn_p100.MaximumSize = New System.Drawing.Size(100, 57)
        Me.Btn_p100.MinimumSize = New System.Drawing.Size(100, 57)
        Me.Btn_p100.Name = "Btn_p100"
        Me.Btn_p100.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_p100.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_p100.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_p100.ShortcutText = "Alt+W"
        Me.Btn_p100.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p100.ShowShortcut = True
        Me.Btn_p100.Size = New System.Drawing.Size(100, 57)
        Me.Btn_p100.TabIndex = 1185
        Me.Btn_p100.Text = "100"
        Me.Btn_p100.TextColor = System.Drawing.Color.Empty
        Me.Btn_p100.TextColorChecked = System.Drawing.Color.White
        Me.Btn_p100.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_p100.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_p100.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_p100.UseVisualStyleBackColor = False
        '
        'Btn_p50
        '
        Me.Btn_p50.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_p50.BackColor = System.Drawing.Color.Transparent
        Me.Btn_p50.BackgroundColor = System.Drawing.Color.White
        Me.Btn_p50.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_p50.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_p50.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_p50.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_p50.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p50.BorderRadius = 20
        Me.Btn_p50.BorderSize = 1
        Me.Btn_p50.ButtonImage = My.Resources.Resources.Monedas2
        Me.Btn_p50.Checked = False
        Me.Btn_p50.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_p50.FlatAppearance.BorderSize = 0
        Me.Btn_p50.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_p50.Font = New System.Drawing.Font("Arial Black", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_p50.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p50.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_p50.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_p50.Location = New System.Drawing.Point(6, 92)
        Me.Btn_p50.MaximumSize = New System.Drawing.Size(100, 57)
        Me.Btn_p50.MinimumSize = New System.Drawing.Size(100, 57)
        Me.Btn_p50.Name = "Btn_p50"
        Me.Btn_p50.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_p50.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_p50.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_p50.ShortcutText = "Alt+Q"
        Me.Btn_p50.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p50.ShowShortcut = True
        Me.Btn_p50.Size = New System.Drawing.Size(100, 57)
        Me.Btn_p50.TabIndex = 1184
        Me.Btn_p50.Text = "50"
        Me.Btn_p50.TextColor = System.Drawing.Color.Empty
        Me.Btn_p50.TextColorChecked = System.Drawing.Color.White
        Me.Btn_p50.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_p50.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_p50.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_p50.UseVisualStyleBackColor = False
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
        Me.Btn_Aceptar.Location = New System.Drawing.Point(13, 439)
        Me.Btn_Aceptar.MaximumSize = New System.Drawing.Size(107, 57)
        Me.Btn_Aceptar.MinimumSize = New System.Drawing.Size(107, 57)
        Me.Btn_Aceptar.Name = "Btn_Aceptar"
        Me.Btn_Aceptar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Aceptar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Aceptar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Aceptar.ShortcutText = "F2"
        Me.Btn_Aceptar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Aceptar.ShowShortcut = True
        Me.Btn_Aceptar.Size = New System.Drawing.Size(107, 57)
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
        Me.Btn_Cancelar.Location = New System.Drawing.Point(126, 439)
        Me.Btn_Cancelar.MaximumSize = New System.Drawing.Size(107, 57)
        Me.Btn_Cancelar.MinimumSize = New System.Drawing.Size(107, 57)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Cancelar.ShortcutText = "ESC"
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.Size = New System.Drawing.Size(107, 57)
        Me.Btn_Cancelar.TabIndex = 1182
        Me.Btn_Cancelar.Text = "Cancelar"
        Me.Btn_Cancelar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cancelar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Cancelar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Cancelar.UseVisualStyleBackColor = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridView1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridView1.GridColor = System.Drawing.SystemColors.ControlLightLight
        Me.DataGridView1.Location = New System.Drawing.Point(10, 255)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridView1.RowsDefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(638, 131)
        Me.DataGridView1.TabIndex = 203
        '
        'Btn_e500
        '
        Me.Btn_e500.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_e500.BackColor = System.Drawing.Color.Transparent
        Me.Btn_e500.BackgroundColor = System.Drawing.Color.White
        Me.Btn_e500.BackgroundColorChecked = System.Drawing.Color.MediumSeaGreen
        Me.Btn_e500.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_e500.BackgroundColorHover = System.Drawing.Color.White
        Me.Btn_e500.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_e500.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_e500.BorderRadius = 20
        Me.Btn_e500.BorderSize = 1
        Me.Btn_e500.ButtonImage = Nothing
        Me.Btn_e500.Checked = False
        Me.Btn_e500.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_e500.FlatAppearance.BorderSize = 0
        Me.Btn_e500.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_e500.Font = New System.Drawing.Font("Arial Black", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_e500.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_e500.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_e500.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_e500.Location = New System.Drawing.Point(640, 155)
        Me.Btn_e500.MaximumSize = New System.Drawing.Size(100, 57)
        Me.Btn_e500.MinimumSize = New System.Drawing.Size(100, 57)
        Me.Btn_e500.Name = "Btn_e500"
        Me.Btn_e500.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_e500.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_e500.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_e500.ShortcutText = ""
        Me.Btn_e500.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_e500.ShowShortcut = True
        Me.Btn_e500.Size = New System.Drawing.Size(100, 57)
        Me.Btn_e500.TabIndex = 1209
        Me.Btn_e500.Text = "500"
        Me.Btn_e500.TextColor = System.Drawing.Color.Empty
        Me.Btn_e500.TextColorChecked = System.Drawing.Color.White
        Me.Btn_e500.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_e500.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_e500.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_e500.UseVisualStyleBackColor = False
        '
        'Btn_e200
        '
        Me.Btn_e200.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_e200.BackColor = System.Drawing.Color.Transparent
        Me.Btn_e200.BackgroundColor = System.Drawing.Color.White
        Me.Btn_e200.BackgroundColorChecked = System.Drawing.Color.MediumSeaGreen
        Me.Btn_e200.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_e200.BackgroundColorHover = System.Drawing.Color.White
        Me.Btn_e200.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_e200.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_e200.BorderRadius = 20
        Me.Btn_e200.BorderSize = 1
        Me.Btn_e200.ButtonImage = Nothing
        Me.Btn_e200.Checked = False
        Me.Btn_e200.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_e200.FlatAppearance.BorderSize = 0
        Me.Btn_e200.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_e200.Font = New System.Drawing.Font("Arial Black", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_e200.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_e200.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_e200.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_e200.Location = New System.Drawing.Point(534, 155)
        Me.Btn_e200.MaximumSize = New System.Drawing.Size(100, 57)
        Me.Btn_e200.MinimumSize = New System.Drawing.Size(100, 57)
        Me.Btn_e200.Name = "Btn_e200"
        Me.Btn_e200.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_e200.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_e200.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_e200.ShortcutText = ""
        Me.Btn_e200.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_e200.ShowShortcut = True
        Me.Btn_e200.Size = New System.Drawing.Size(100, 57)
        Me.Btn_e200.TabIndex = 1210
        Me.Btn_e200.Text = "200"
        Me.Btn_e200.TextColor = System.Drawing.Color.Empty
        Me.Btn_e200.TextColorChecked = System.Drawing.Color.White
        Me.Btn_e200.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_e200.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_e200.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_e200.UseVisualStyleBackColor = False
        '
        'Btn_e100
        '
        Me.Btn_e100.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_e100.BackColor = System.Drawing.Color.Transparent
        Me.Btn_e100.BackgroundColor = System.Drawing.Color.White
        Me.Btn_e100.BackgroundColorChecked = System.Drawing.Color.MediumSeaGreen
        Me.Btn_e100.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_e100.BackgroundColorHover = System.Drawing.Color.White
        Me.Btn_e100.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_e100.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_e100.BorderRadius = 20
        Me.Btn_e100.BorderSize = 1
        Me.Btn_e100.ButtonImage = Nothing
        Me.Btn_e100.Checked = False
        Me.Btn_e100.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_e100.FlatAppearance.BorderSize = 0
        Me.Btn_e100.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_e100.Font = New System.Drawing.Font("Arial Black", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_e100.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_e100.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_e100.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_e100.Location = New System.Drawing.Point(428, 155)
        Me.Btn_e100.MaximumSize = New System.Drawing.Size(100, 57)
        Me.Btn_e100.MinimumSize = New System.Drawing.Size(100, 57)
        Me.Btn_e100.Name = "Btn_e100"
        Me.Btn_e100.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_e100.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_e100.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_e100.ShortcutText = ""
        Me.Btn_e100.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_e100.ShowShortcut = True
        Me.Btn_e100.Size = New System.Drawing.Size(100, 57)
        Me.Btn_e100.TabIndex = 1208
        Me.Btn_e100.Text = "100"
        Me.Btn_e100.TextColor = System.Drawing.Color.Empty
        Me.Btn_e100.TextColorChecked = System.Drawing.Color.White
        Me.Btn_e100.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_e100.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_e100.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_e100.UseVisualStyleBackColor = False
        '
        'Btn_e50
        '
        Me.Btn_e50.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_e50.BackColor = System.Drawing.Color.Transparent
        Me.Btn_e50.BackgroundColor = System.Drawing.Color.White
        Me.Btn_e50.BackgroundColorChecked = System.Drawing.Color.MediumSeaGreen
        Me.Btn_e50.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_e50.BackgroundColorHover = System.Drawing.Color.White
        Me.Btn_e50.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_e50.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_e50.BorderRadius = 20
        Me.Btn_e50.BorderSize = 1
        Me.Btn_e50.ButtonImage = Nothing
        Me.Btn_e50.Checked = False
        Me.Btn_e50.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_e50.FlatAppearance.BorderSize = 0
        Me.Btn_e50.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_e50.Font = New System.Drawing.Font("Arial Black", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_e50.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_e50.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_e50.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_e50.Location = New System.Drawing.Point(322, 155)
        Me.Btn_e50.MaximumSize = New System.Drawing.Size(100, 57)
        Me.Btn_e50.MinimumSize = New System.Drawing.Size(100, 57)
        Me.Btn_e50.Name = "Btn_e50"
        Me.Btn_e50.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_e50.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_e50.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_e50.ShortcutText = ""
        Me.Btn_e50.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_e50.ShowShortcut = True
        Me.Btn_e50.Size = New System.Drawing.Size(100, 57)
        Me.Btn_e50.TabIndex = 1207
        Me.Btn_e50.Text = "50"
        Me.Btn_e50.TextColor = System.Drawing.Color.Empty
        Me.Btn_e50.TextColorChecked = System.Drawing.Color.White
        Me.Btn_e50.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_e50.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_e50.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_e50.UseVisualStyleBackColor = False
        '
        'Btn_e20
        '
        Me.Btn_e20.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_e20.BackColor = System.Drawing.Color.Transparent
        Me.Btn_e20.BackgroundColor = System.Drawing.Color.White
        Me.Btn_e20.BackgroundColorChecked = System.Drawing.Color.MediumSeaGreen
        Me.Btn_e20.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_e20.BackgroundColorHover = System.Drawing.Color.White
        Me.Btn_e20.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_e20.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_e20.BorderRadius = 20
        Me.Btn_e20.BorderSize = 1
        Me.Btn_e20.ButtonImage = Nothing
        Me.Btn_e20.Checked = False
        Me.Btn_e20.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_e20.FlatAppearance.BorderSize = 0
        Me.Btn_e20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_e20.Font = New System.Drawing.Font("Arial Black", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_e20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_e20.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_e20.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_e20.Location = New System.Drawing.Point(217, 155)
        Me.Btn_e20.MaximumSize = New System.Drawing.Size(100, 57)
        Me.Btn_e20.MinimumSize = New System.Drawing.Size(100, 57)
        Me.Btn_e20.Name = "Btn_e20"
        Me.Btn_e20.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_e20.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_e20.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_e20.ShortcutText = ""
        Me.Btn_e20.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_e20.ShowShortcut = True
        Me.Btn_e20.Size = New System.Drawing.Size(100, 57)
        Me.Btn_e20.TabIndex = 1206
        Me.Btn_e20.Text = "20"
        Me.Btn_e20.TextColor = System.Drawing.Color.Empty
        Me.Btn_e20.TextColorChecked = System.Drawing.Color.White
        Me.Btn_e20.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_e20.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_e20.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_e20.UseVisualStyleBackColor = False
        '
        'Btn_e10
        '
        Me.Btn_e10.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_e10.BackColor = System.Drawing.Color.Transparent
        Me.Btn_e10.BackgroundColor = System.Drawing.Color.White
        Me.Btn_e10.BackgroundColorChecked = System.Drawing.Color.MediumSeaGreen
        Me.Btn_e10.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_e10.BackgroundColorHover = System.Drawing.Color.White
        Me.Btn_e10.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_e10.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_e10.BorderRadius = 20
        Me.Btn_e10.BorderSize = 1
        Me.Btn_e10.ButtonImage = Nothing
        Me.Btn_e10.Checked = False
        Me.Btn_e10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_e10.FlatAppearance.BorderSize = 0
        Me.Btn_e10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_e10.Font = New System.Drawing.Font("Arial Black", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_e10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_e10.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_e10.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_e10.Location = New System.Drawing.Point(112, 155)
        Me.Btn_e10.MaximumSize = New System.Drawing.Size(100, 57)
        Me.Btn_e10.MinimumSize = New System.Drawing.Size(100, 57)
        Me.Btn_e10.Name = "Btn_e10"
        Me.Btn_e10.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_e10.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_e10.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_e10.ShortcutText = ""
        Me.Btn_e10.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_e10.ShowShortcut = True
        Me.Btn_e10.Size = New System.Drawing.Size(100, 57)
        Me.Btn_e10.TabIndex = 1205
        Me.Btn_e10.Text = "10"
        Me.Btn_e10.TextColor = System.Drawing.Color.Empty
        Me.Btn_e10.TextColorChecked = System.Drawing.Color.White
        Me.Btn_e10.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_e10.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_e10.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_e10.UseVisualStyleBackColor = False
        '
        'Btn_e5
        '
        Me.Btn_e5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_e5.BackColor = System.Drawing.Color.Transparent
        Me.Btn_e5.BackgroundColor = System.Drawing.Color.White
        Me.Btn_e5.BackgroundColorChecked = System.Drawing.Color.MediumSeaGreen
        Me.Btn_e5.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_e5.BackgroundColorHover = System.Drawing.Color.White
        Me.Btn_e5.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_e5.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_e5.BorderRadius = 20
        Me.Btn_e5.BorderSize = 1
        Me.Btn_e5.ButtonImage = Nothing
        Me.Btn_e5.Checked = False
        Me.Btn_e5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_e5.FlatAppearance.BorderSize = 0
        Me.Btn_e5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_e5.Font = New System.Drawing.Font("Arial Black", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_e5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_e5.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_e5.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_e5.Location = New System.Drawing.Point(6, 155)
        Me.Btn_e5.MaximumSize = New System.Drawing.Size(100, 57)
        Me.Btn_e5.MinimumSize = New System.Drawing.Size(100, 57)
        Me.Btn_e5.Name = "Btn_e5"
        Me.Btn_e5.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_e5.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_e5.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_e5.ShortcutText = ""
        Me.Btn_e5.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_e5.ShowShortcut = True
        Me.Btn_e5.Size = New System.Drawing.Size(100, 57)
        Me.Btn_e5.TabIndex = 1204
        Me.Btn_e5.Text = "5"
        Me.Btn_e5.TextColor = System.Drawing.Color.Empty
        Me.Btn_e5.TextColorChecked = System.Drawing.Color.White
        Me.Btn_e5.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_e5.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_e5.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_e5.UseVisualStyleBackColor = False
        '
        'Btn_p100mil
        '
        Me.Btn_p100mil.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_p100mil.BackColor = System.Drawing.Color.Transparent
        Me.Btn_p100mil.BackgroundColor = System.Drawing.Color.White
        Me.Btn_p100mil.BackgroundColorChecked = System.Drawing.Color.MediumSeaGreen
        Me.Btn_p100mil.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_p100mil.BackgroundColorHover = System.Drawing.Color.White
        Me.Btn_p100mil.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_p100mil.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p100mil.BorderRadius = 20
        Me.Btn_p100mil.BorderSize = 1
        Me.Btn_p100mil.ButtonImage = Nothing
        Me.Btn_p100mil.Checked = False
        Me.Btn_p100mil.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_p100mil.FlatAppearance.BorderSize = 0
        Me.Btn_p100mil.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_p100mil.Font = New System.Drawing.Font("Arial Black", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_p100mil.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p100mil.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_p100mil.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_p100mil.Location = New System.Drawing.Point(640, 155)
        Me.Btn_p100mil.MaximumSize = New System.Drawing.Size(100, 57)
        Me.Btn_p100mil.MinimumSize = New System.Drawing.Size(100, 57)
        Me.Btn_p100mil.Name = "Btn_p100mil"
        Me.Btn_p100mil.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_p100mil.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_p100mil.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_p100mil.ShortcutText = ""
        Me.Btn_p100mil.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p100mil.ShowShortcut = True
        Me.Btn_p100mil.Size = New System.Drawing.Size(100, 57)
        Me.Btn_p100mil.TabIndex = 1202
        Me.Btn_p100mil.Text = "100 MIL"
        Me.Btn_p100mil.TextColor = System.Drawing.Color.Empty
        Me.Btn_p100mil.TextColorChecked = System.Drawing.Color.White
        Me.Btn_p100mil.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_p100mil.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_p100mil.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_p100mil.UseVisualStyleBackColor = False
        '
        'Btn_p50mil
        '
        Me.Btn_p50mil.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_p50mil.BackColor = System.Drawing.Color.Transparent
        Me.Btn_p50mil.BackgroundColor = System.Drawing.Color.White
        Me.Btn_p50mil.BackgroundColorChecked = System.Drawing.Color.MediumSeaGreen
        Me.Btn_p50mil.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_p50mil.BackgroundColorHover = System.Drawing.Color.White
        Me.Btn_p50mil.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_p50mil.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p50mil.BorderRadius = 20
        Me.Btn_p50mil.BorderSize = 1
        Me.Btn_p50mil.ButtonImage = Nothing
        Me.Btn_p50mil.Checked = False
        Me.Btn_p50mil.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_p50mil.FlatAppearance.BorderSize = 0
        Me.Btn_p50mil.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_p50mil.Font = New System.Drawing.Font("Arial Black", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_p50mil.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p50mil.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_p50mil.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_p50mil.Location = New System.Drawing.Point(534, 155)
        Me.Btn_p50mil.MaximumSize = New System.Drawing.Size(100, 57)
        Me.Btn_p50mil.MinimumSize = New System.Drawing.Size(100, 57)
        Me.Btn_p50mil.Name = "Btn_p50mil"
        Me.Btn_p50mil.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_p50mil.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_p50mil.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_p50mil.ShortcutText = ""
        Me.Btn_p50mil.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p50mil.ShowShortcut = True
        Me.Btn_p50mil.Size = New System.Drawing.Size(100, 57)
        Me.Btn_p50mil.TabIndex = 1203
        Me.Btn_p50mil.Text = "50 MIL"
        Me.Btn_p50mil.TextColor = System.Drawing.Color.Empty
        Me.Btn_p50mil.TextColorChecked = System.Drawing.Color.White
        Me.Btn_p50mil.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_p50mil.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_p50mil.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_p50mil.UseVisualStyleBackColor = False
        '
        'Btn_p20mil
        '
        Me.Btn_p20mil.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_p20mil.BackColor = System.Drawing.Color.Transparent
        Me.Btn_p20mil.BackgroundColor = System.Drawing.Color.White
        Me.Btn_p20mil.BackgroundColorChecked = System.Drawing.Color.MediumSeaGreen
        Me.Btn_p20mil.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_p20mil.BackgroundColorHover = System.Drawing.Color.White
        Me.Btn_p20mil.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_p20mil.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p20mil.BorderRadius = 20
        Me.Btn_p20mil.BorderSize = 1
        Me.Btn_p20mil.ButtonImage = Nothing
        Me.Btn_p20mil.Checked = False
        Me.Btn_p20mil.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_p20mil.FlatAppearance.BorderSize = 0
        Me.Btn_p20mil.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_p20mil.Font = New System.Drawing.Font("Arial Black", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_p20mil.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p20mil.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_p20mil.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_p20mil.Location = New System.Drawing.Point(428, 155)
        Me.Btn_p20mil.MaximumSize = New System.Drawing.Size(100, 57)
        Me.Btn_p20mil.MinimumSize = New System.Drawing.Size(100, 57)
        Me.Btn_p20mil.Name = "Btn_p20mil"
        Me.Btn_p20mil.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_p20mil.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_p20mil.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_p20mil.ShortcutText = ""
        Me.Btn_p20mil.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p20mil.ShowShortcut = True
        Me.Btn_p20mil.Size = New System.Drawing.Size(100, 57)
        Me.Btn_p20mil.TabIndex = 1201
        Me.Btn_p20mil.Text = "20 MIL"
        Me.Btn_p20mil.TextColor = System.Drawing.Color.Empty
        Me.Btn_p20mil.TextColorChecked = System.Drawing.Color.White
        Me.Btn_p20mil.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_p20mil.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_p20mil.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_p20mil.UseVisualStyleBackColor = False
        '
        'Btn_p10mil
        '
        Me.Btn_p10mil.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_p10mil.BackColor = System.Drawing.Color.Transparent
        Me.Btn_p10mil.BackgroundColor = System.Drawing.Color.White
        Me.Btn_p10mil.BackgroundColorChecked = System.Drawing.Color.MediumSeaGreen
        Me.Btn_p10mil.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_p10mil.BackgroundColorHover = System.Drawing.Color.White
        Me.Btn_p10mil.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_p10mil.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p10mil.BorderRadius = 20
        Me.Btn_p10mil.BorderSize = 1
        Me.Btn_p10mil.ButtonImage = Nothing
        Me.Btn_p10mil.Checked = False
        Me.Btn_p10mil.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_p10mil.FlatAppearance.BorderSize = 0
        Me.Btn_p10mil.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_p10mil.Font = New System.Drawing.Font("Arial Black", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_p10mil.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p10mil.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_p10mil.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_p10mil.Location = New System.Drawing.Point(322, 155)
        Me.Btn_p10mil.MaximumSize = New System.Drawing.Size(100, 57)
        Me.Btn_p10mil.MinimumSize = New System.Drawing.Size(100, 57)
        Me.Btn_p10mil.Name = "Btn_p10mil"
        Me.Btn_p10mil.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_p10mil.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_p10mil.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_p10mil.ShortcutText = ""
        Me.Btn_p10mil.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p10mil.ShowShortcut = True
        Me.Btn_p10mil.Size = New System.Drawing.Size(100, 57)
        Me.Btn_p10mil.TabIndex = 1200
        Me.Btn_p10mil.Text = "10 MIL"
        Me.Btn_p10mil.TextColor = System.Drawing.Color.Empty
        Me.Btn_p10mil.TextColorChecked = System.Drawing.Color.White
        Me.Btn_p10mil.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_p10mil.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_p10mil.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_p10mil.UseVisualStyleBackColor = False
        '
        'Btn_p5000
        '
        Me.Btn_p5000.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_p5000.BackColor = System.Drawing.Color.Transparent
        Me.Btn_p5000.BackgroundColor = System.Drawing.Color.White
        Me.Btn_p5000.BackgroundColorChecked = System.Drawing.Color.MediumSeaGreen
        Me.Btn_p5000.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_p5000.BackgroundColorHover = System.Drawing.Color.White
        Me.Btn_p5000.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_p5000.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p5000.BorderRadius = 20
        Me.Btn_p5000.BorderSize = 1
        Me.Btn_p5000.ButtonImage = Nothing
        Me.Btn_p5000.Checked = False
        Me.Btn_p5000.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_p5000.FlatAppearance.BorderSize = 0
        Me.Btn_p5000.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_p5000.Font = New System.Drawing.Font("Arial Black", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_p5000.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p5000.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_p5000.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_p5000.Location = New System.Drawing.Point(217, 155)
        Me.Btn_p5000.MaximumSize = New System.Drawing.Size(100, 57)
        Me.Btn_p5000.MinimumSize = New System.Drawing.Size(100, 57)
        Me.Btn_p5000.Name = "Btn_p5000"
        Me.Btn_p5000.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_p5000.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_p5000.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_p5000.ShortcutText = ""
        Me.Btn_p5000.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p5000.ShowShortcut = True
        Me.Btn_p5000.Size = New System.Drawing.Size(100, 57)
        Me.Btn_p5000.TabIndex = 1199
        Me.Btn_p5000.Text = "5 MIL"
        Me.Btn_p5000.TextColor = System.Drawing.Color.Empty
        Me.Btn_p5000.TextColorChecked = System.Drawing.Color.White
        Me.Btn_p5000.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_p5000.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_p5000.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_p5000.UseVisualStyleBackColor = False
        '
        'Btn_p2000
        '
        Me.Btn_p2000.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_p2000.BackColor = System.Drawing.Color.Transparent
        Me.Btn_p2000.BackgroundColor = System.Drawing.Color.White
        Me.Btn_p2000.BackgroundColorChecked = System.Drawing.Color.MediumSeaGreen
        Me.Btn_p2000.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_p2000.BackgroundColorHover = System.Drawing.Color.White
        Me.Btn_p2000.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_p2000.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p2000.BorderRadius = 20
        Me.Btn_p2000.BorderSize = 1
        Me.Btn_p2000.ButtonImage = Nothing
        Me.Btn_p2000.Checked = False
        Me.Btn_p2000.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_p2000.FlatAppearance.BorderSize = 0
        Me.Btn_p2000.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_p2000.Font = New System.Drawing.Font("Arial Black", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_p2000.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p2000.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_p2000.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_p2000.Location = New System.Drawing.Point(112, 155)
        Me.Btn_p2000.MaximumSize = New System.Drawing.Size(100, 57)
        Me.Btn_p2000.MinimumSize = New System.Drawing.Size(100, 57)
        Me.Btn_p2000.Name = "Btn_p2000"
        Me.Btn_p2000.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_p2000.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_p2000.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_p2000.ShortcutText = ""
        Me.Btn_p2000.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p2000.ShowShortcut = True
        Me.Btn_p2000.Size = New System.Drawing.Size(100, 57)
        Me.Btn_p2000.TabIndex = 1198
        Me.Btn_p2000.Text = "2000"
        Me.Btn_p2000.TextColor = System.Drawing.Color.Empty
        Me.Btn_p2000.TextColorChecked = System.Drawing.Color.White
        Me.Btn_p2000.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_p2000.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_p2000.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_p2000.UseVisualStyleBackColor = False
        '
        'Btn_p1000
        '
        Me.Btn_p1000.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_p1000.BackColor = System.Drawing.Color.Transparent
        Me.Btn_p1000.BackgroundColor = System.Drawing.Color.White
        Me.Btn_p1000.BackgroundColorChecked = System.Drawing.Color.MediumSeaGreen
        Me.Btn_p1000.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_p1000.BackgroundColorHover = System.Drawing.Color.White
        Me.Btn_p1000.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_p1000.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p1000.BorderRadius = 20
        Me.Btn_p1000.BorderSize = 1
        Me.Btn_p1000.ButtonImage = Nothing
        Me.Btn_p1000.Checked = False
        Me.Btn_p1000.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_p1000.FlatAppearance.BorderSize = 0
        Me.Btn_p1000.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_p1000.Font = New System.Drawing.Font("Arial Black", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_p1000.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p1000.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_p1000.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_p1000.Location = New System.Drawing.Point(6, 155)
        Me.Btn_p1000.MaximumSize = New System.Drawing.Size(100, 57)
        Me.Btn_p1000.MinimumSize = New System.Drawing.Size(100, 57)
        Me.Btn_p1000.Name = "Btn_p1000"
        Me.Btn_p1000.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_p1000.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_p1000.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_p1000.ShortcutText = ""
        Me.Btn_p1000.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_p1000.ShowShortcut = True
        Me.Btn_p1000.Size = New System.Drawing.Size(100, 57)
        Me.Btn_p1000.TabIndex = 1197
        Me.Btn_p1000.Text = "1000"
        Me.Btn_p1000.TextColor = System.Drawing.Color.Empty
        Me.Btn_p1000.TextColorChecked = System.Drawing.Color.White
        Me.Btn_p1000.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_p1000.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_p1000.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_p1000.UseVisualStyleBackColor = False
        '
        'Frm_ReintegroEfectivoOM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(773, 511)
        Me.ControlBox = False
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(789, 550)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(789, 550)
        Me.Name = "Frm_ReintegroEfectivoOM"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Efectivo otras monedas"
        CType(Me.Grd_Pagos2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ColorGroupBox1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
