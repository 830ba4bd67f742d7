<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Visor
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Visor))
        Me.lblref = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Lbl_TotalUsd = New System.Windows.Forms.Label()
        Me.Lbl_Total = New System.Windows.Forms.Label()
        Me.TimerCargaInicial = New System.Windows.Forms.Timer(Me.components)
        Me.Timer5 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer6 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PiB_Logo = New System.Windows.Forms.PictureBox()
        Me.ColorGroupBox2 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Lbl_TasaEur = New System.Windows.Forms.Label()
        Me.Lbl_TasaCOP = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Lbl_TasaUsd = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Lbl_Promocion = New System.Windows.Forms.Label()
        Me.grd_articulos = New System.Windows.Forms.DataGridView()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Lbl_Promo2 = New System.Windows.Forms.Label()
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.BunifuPanel1 = New KLK_ComponentesVisuales.CustomPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Txt_Producto = New System.Windows.Forms.TextBox()
        Me.PiB_Carrusel = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Panel1.SuspendLayout()
        CType(Me.PiB_Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ColorGroupBox2.SuspendLayout()
        CType(Me.grd_articulos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ColorGroupBox1.SuspendLayout()
        Me.BunifuPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PiB_Carrusel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblref
        '
        Me.lblref.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblref.AutoSize = True
        Me.lblref.Font = New System.Drawing.Font("Tahoma", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblref.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblref.Location = New System.Drawing.Point(20, 67)
        Me.lblref.Name = "lblref"
        Me.lblref.Size = New System.Drawing.Size(91, 39)
        Me.lblref.TabIndex = 1095
        Me.lblref.Text = "REF:"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(20, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(111, 39)
        Me.Label6.TabIndex = 1094
        Me.Label6.Text = "Total:"
        '
        'Lbl_TotalUsd
        '
        Me.Lbl_TotalUsd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_TotalUsd.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_TotalUsd.Font = New System.Drawing.Font("Tahoma", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_TotalUsd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Lbl_TotalUsd.Location = New System.Drawing.Point(167, 55)
        Me.Lbl_TotalUsd.Name = "Lbl_TotalUsd"
        Me.Lbl_TotalUsd.Size = New System.Drawing.Size(327, 50)
        Me.Lbl_TotalUsd.TabIndex = 1096
        Me.Lbl_TotalUsd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl_Total
        '
        Me.Lbl_Total.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Total.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_Total.Font = New System.Drawing.Font("Tahoma", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Total.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Total.Location = New System.Drawing.Point(175, 8)
        Me.Lbl_Total.Name = "Lbl_Total"
        Me.Lbl_Total.Size = New System.Drawing.Size(319, 50)
        Me.Lbl_Total.TabIndex = 1097
        Me.Lbl_Total.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TimerCargaInicial
        '
        '
        'Timer5
        '
        '
        'Timer6
        '
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Panel1.Controls.Add(Me.PiB_Logo)
        Me.Panel1.Controls.Add(Me.ColorGroupBox2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(784, 128)
        Me.Panel1.TabIndex = 1113
        '
        'PiB_Logo
        '
        Me.PiB_Logo.BackColor = System.Drawing.Color.Transparent
        Me.PiB_Logo.Image = My.Resources.Resources.KLKPOS_PNG1
        Me.PiB_Logo.Location = New System.Drawing.Point(12, 3)
        Me.PiB_Logo.Name = "PiB_Logo"
        Me.PiB_Logo.Size = New System.Drawing.Size(142, 120)
        Me.PiB_Logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PiB_Logo.TabIndex = 9
        Me.PiB_Logo.TabStop = False
        '
        'ColorGroupBox2
        '
        Me.ColorGroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColorGroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.ColorGroupBox2.BackgroundImageCustom = Nothing
        Me.ColorGroupBox2.BackgroundImageLayoutCustom = System.Windows.Forms.ImageLayout.Tile
        Me.ColorGroupBox2.BorderColor = System.Drawing.Color.White
        Me.ColorGroupBox2.BorderRadius = 15
        Me.ColorGroupBox2.Controls.Add(Me.Lbl_TasaEur)
        Me.ColorGroupBox2.Controls.Add(Me.Lbl_TasaCOP)
        Me.ColorGroupBox2.Controls.Add(Me.Label7)
        Me.ColorGroupBox2.Controls.Add(Me.Label4)
        Me.ColorGroupBox2.Controls.Add(Me.Lbl_TasaUsd)
        Me.ColorGroupBox2.Controls.Add(Me.Label5)
        Me.ColorGroupBox2.Location = New System.Drawing.Point(453, 5)
        Me.ColorGroupBox2.Name = "ColorGroupBox2"
        Me.ColorGroupBox2.Size = New System.Drawing.Size(329, 116)
        Me.ColorGroupBox2.TabIndex = 1121
        Me.ColorGroupBox2.TabStop = False
        '
        'Lbl_TasaEur
        '
        Me.Lbl_TasaEur.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_TasaEur.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_TasaEur.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_TasaEur.ForeColor = System.Drawing.Color.White
        Me.Lbl_TasaEur.Location = New System.Drawing.Point(142, 45)
        Me.Lbl_TasaEur.Name = "Lbl_TasaEur"
        Me.Lbl_TasaEur.Size = New System.Drawing.Size(177, 29)
        Me.Lbl_TasaEur.TabIndex = 7
        Me.Lbl_TasaEur.Text = "0,00"
        Me.Lbl_TasaEur.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Lbl_TasaCOP
        '
        Me.Lbl_TasaCOP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_TasaCOP.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_TasaCOP.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_TasaCOP.ForeColor = System.Drawing.Color.White
        Me.Lbl_TasaCOP.Location = New System.Drawing.Point(142, 82)
        Me.Lbl_TasaCOP.Name = "Lbl_TasaCOP"
        Me.Lbl_TasaCOP.Size = New System.Drawing.Size(177, 29)
        Me.Lbl_TasaCOP.TabIndex = 8
        Me.Lbl_TasaCOP.Text = "0,00"
        Me.Lbl_TasaCOP.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(19, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(121, 25)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Tasa USD:"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(19, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 25)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Tasa EUR:"
        '
        'Lbl_TasaUsd
        '
        Me.Lbl_TasaUsd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_TasaUsd.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_TasaUsd.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_TasaUsd.ForeColor = System.Drawing.Color.White
        Me.Lbl_TasaUsd.Location = New System.Drawing.Point(143, 8)
        Me.Lbl_TasaUsd.Name = "Lbl_TasaUsd"
        Me.Lbl_TasaUsd.Size = New System.Drawing.Size(177, 29)
        Me.Lbl_TasaUsd.TabIndex = 6
        Me.Lbl_TasaUsd.Text = "0,00"
        Me.Lbl_TasaUsd.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(19, 82)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 25)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Tasa COP:"
        '
        'Lbl_Promocion
        '
        Me.Lbl_Promocion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Promocion.AutoSize = True
        Me.Lbl_Promocion.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_Promocion.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Promocion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Lbl_Promocion.Location = New System.Drawing.Point(4, 555)
        Me.Lbl_Promocion.Name = "Lbl_Promocion"
        Me.Lbl_Promocion.Size = New System.Drawing.Size(0, 18)
        Me.Lbl_Promocion.TabIndex = 1114
        '
        'grd_articulos
        '
        Me.grd_articulos.AllowUserToAddRows = False
        Me.grd_articulos.AllowUserToDeleteRows = False
        Me.grd_articulos.AllowUserToResizeColumns = False
        Me.grd_articulos.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        Me.grd_articulos.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grd_articulos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd_articulos.BackgroundColor = System.Drawing.Color.White
        Me.grd_articulos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grd_articulos.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd_articulos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grd_articulos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd_articulos.DefaultCellStyle = DataGridViewCellStyle3
        Me.grd_articulos.GridColor = System.Drawing.Color.White
        Me.grd_articulos.Location = New System.Drawing.Point(283, 135)
        Me.grd_articulos.MultiSelect = False
        Me.grd_articulos.Name = "grd_articulos"
        Me.grd_articulos.ReadOnly = True
        Me.grd_articulos.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd_articulos.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grd_articulos.RowHeadersVisible = False
        Me.grd_articulos.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grd_articulos.Size = New System.Drawing.Size(498, 319)
        Me.grd_articulos.TabIndex = 1115
        '
        'Timer1
        '
        '
        'Timer2
        '
        '
        'Lbl_Promo2
        '
        Me.Lbl_Promo2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Promo2.AutoSize = True
        Me.Lbl_Promo2.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_Promo2.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Promo2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Lbl_Promo2.Location = New System.Drawing.Point(12, 555)
        Me.Lbl_Promo2.Name = "Lbl_Promo2"
        Me.Lbl_Promo2.Size = New System.Drawing.Size(0, 18)
        Me.Lbl_Promo2.TabIndex = 1119
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColorGroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.ColorGroupBox1.BackgroundImageCustom = Nothing
        Me.ColorGroupBox1.BackgroundImageLayoutCustom = System.Windows.Forms.ImageLayout.Tile
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_Total)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_TotalUsd)
        Me.ColorGroupBox1.Controls.Add(Me.Label6)
        Me.ColorGroupBox1.Controls.Add(Me.lblref)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(271, 464)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(509, 116)
        Me.ColorGroupBox1.TabIndex = 1120
        Me.ColorGroupBox1.TabStop = False
        '
        'BunifuPanel1
        '
        Me.BunifuPanel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BunifuPanel1.BorderColor = System.Drawing.Color.Transparent
        Me.BunifuPanel1.BorderRadius = 20
        Me.BunifuPanel1.BorderThickness = 1
        Me.BunifuPanel1.Controls.Add(Me.Panel2)
        Me.BunifuPanel1.GradientBottomLeft = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.BunifuPanel1.GradientTopLeft = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.BunifuPanel1.Location = New System.Drawing.Point(2, 130)
        Me.BunifuPanel1.Name = "BunifuPanel1"
        Me.BunifuPanel1.Size = New System.Drawing.Size(285, 335)
        Me.BunifuPanel1.TabIndex = 10
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Txt_Producto)
        Me.Panel2.Controls.Add(Me.PiB_Carrusel)
        Me.Panel2.Location = New System.Drawing.Point(7, 8)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(268, 321)
        Me.Panel2.TabIndex = 1118
        '
        'Txt_Producto
        '
        Me.Txt_Producto.BackColor = System.Drawing.Color.White
        Me.Txt_Producto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Txt_Producto.Enabled = False
        Me.Txt_Producto.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Producto.ForeColor = System.Drawing.Color.Black
        Me.Txt_Producto.Location = New System.Drawing.Point(5, 237)
        Me.Txt_Producto.MaxLength = 99999
        Me.Txt_Producto.Multiline = True
        Me.Txt_Producto.Name = "Txt_Producto"
        Me.Txt_Producto.ReadOnly = True
        Me.Txt_Producto.Size = New System.Drawing.Size(259, 79)
        Me.Txt_Producto.TabIndex = 1117
        '
        'PiB_Carrusel
        '
        Me.PiB_Carrusel.BackColor = System.Drawing.Color.White
        Me.PiB_Carrusel.ErrorImage = CType(resources.GetObject("PiB_Carrusel.ErrorImage"), System.Drawing.Image)
        Me.PiB_Carrusel.InitialImage = My.Resources.Resources.Picture
        Me.PiB_Carrusel.Location = New System.Drawing.Point(5, 3)
        Me.PiB_Carrusel.Name = "PiB_Carrusel"
        Me.PiB_Carrusel.Size = New System.Drawing.Size(259, 230)
        Me.PiB_Carrusel.TabIndex = 1055
        Me.PiB_Carrusel.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox3.Image = My.Resources.Resources.QR_AZUL
        Me.PictureBox3.Location = New System.Drawing.Point(10, 464)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(133, 116)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 1084
        Me.PictureBox3.TabStop = False
        '
        'Frm_Visor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(784, 583)
        Me.ControlBox = False
        Me.Controls.Add(Me.BunifuPanel1)
        Me.Controls.Add(Me.Lbl_Promo2)
        Me.Controls.Add(Me.grd_articulos)
        Me.Controls.Add(Me.Lbl_Promocion)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(800, 599)
        Me.Name = "Frm_Visor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " "
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        CType(Me.PiB_Logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ColorGroupBox2.ResumeLayout(False)
        Me.ColorGroupBox2.PerformLayout()
        CType(Me.grd_articulos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ColorGroupBox1.PerformLayout()
        Me.BunifuPanel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PiB_Carrusel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PiB_Carrusel As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents lblref As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Lbl_TotalUsd As System.Windows.Forms.Label
    Friend WithEvents Lbl_Total As System.Windows.Forms.Label
    Friend WithEvents TimerCargaInicial As System.Windows.Forms.Timer
    Friend WithEvents Timer5 As System.Windows.Forms.Timer
    Friend WithEvents Timer6 As System.Windows.Forms.Timer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PiB_Logo As System.Windows.Forms.PictureBox
    Friend WithEvents Lbl_TasaCOP As System.Windows.Forms.Label
    Friend WithEvents Lbl_TasaEur As System.Windows.Forms.Label
    Friend WithEvents Lbl_TasaUsd As System.Windows.Forms.Label
    Friend WithEvents Lbl_Promocion As System.Windows.Forms.Label
    Friend WithEvents grd_articulos As System.Windows.Forms.DataGridView
    Friend WithEvents Txt_Producto As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Lbl_Promo2 As System.Windows.Forms.Label
    Friend WithEvents BunifuPanel1 As KLK_ComponentesVisuales.CustomPanel
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents ColorGroupBox2 As KLK_ComponentesVisuales.Containers.ColorGroupBox

End Class
