<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_CobroFactura
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_CobroFactura))
        Me.Grd_Facturas = New System.Windows.Forms.DataGridView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Txt_CodCliente = New System.Windows.Forms.TextBox()
        Me.Lbl_nombrecliente = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Txt_aPagar = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Txt_aPagarUSD = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lbl_idcliente = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Txt_aCobrarUsd = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Txt_aCobrar = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Mensaje = New System.Windows.Forms.StatusStrip()
        Me.Etiqueta = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lblfecha = New System.Windows.Forms.Label()
        Me.BunifuPanel11 = New KLK_ComponentesVisuales.CustomPanel()
        Me.Txt_TasaEUR = New DevComponents.DotNetBar.LabelX()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Txt_TasaUsd = New DevComponents.DotNetBar.LabelX()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Txt_tasaCOP = New DevComponents.DotNetBar.LabelX()
        Me.Btn_Buscar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_guardar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        CType(Me.Grd_Facturas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Mensaje.SuspendLayout()
        Me.ColorGroupBox1.SuspendLayout()
        Me.BunifuPanel11.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grd_Facturas
        '
        Me.Grd_Facturas.AllowUserToAddRows = False
        Me.Grd_Facturas.AllowUserToDeleteRows = False
        Me.Grd_Facturas.AllowUserToOrderColumns = True
        Me.Grd_Facturas.AllowUserToResizeColumns = False
        Me.Grd_Facturas.AllowUserToResizeRows = False
        Me.Grd_Facturas.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grd_Facturas.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.Grd_Facturas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Grd_Facturas.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.Grd_Facturas.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grd_Facturas.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.Grd_Facturas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Grd_Facturas.DefaultCellStyle = DataGridViewCellStyle5
        Me.Grd_Facturas.GridColor = System.Drawing.SystemColors.ControlLightLight
        Me.Grd_Facturas.Location = New System.Drawing.Point(5, 139)
        Me.Grd_Facturas.Name = "Grd_Facturas"
        Me.Grd_Facturas.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grd_Facturas.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.Grd_Facturas.RowHeadersVisible = False
        Me.Grd_Facturas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grd_Facturas.Size = New System.Drawing.Size(996, 241)
        Me.Grd_Facturas.TabIndex = 229
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(9, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 15)
        Me.Label5.TabIndex = 231
        Me.Label5.Text = "Cliente"
        '
        'Txt_CodCliente
        '
        Me.Txt_CodCliente.BackColor = System.Drawing.Color.White
        Me.Txt_CodCliente.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Txt_CodCliente.Enabled = False
        Me.Txt_CodCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_CodCliente.Location = New System.Drawing.Point(67, 8)
        Me.Txt_CodCliente.Multiline = True
        Me.Txt_CodCliente.Name = "Txt_CodCliente"
        Me.Txt_CodCliente.ReadOnly = True
        Me.Txt_CodCliente.Size = New System.Drawing.Size(169, 33)
        Me.Txt_CodCliente.TabIndex = 232
        '
        'Lbl_nombrecliente
        '
        Me.Lbl_nombrecliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_nombrecliente.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_nombrecliente.Location = New System.Drawing.Point(8, 44)
        Me.Lbl_nombrecliente.Name = "Lbl_nombrecliente"
        Me.Lbl_nombrecliente.Size = New System.Drawing.Size(686, 92)
        Me.Lbl_nombrecliente.TabIndex = 234
        Me.Lbl_nombrecliente.Text = "Clientes"
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(581, 398)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(84, 24)
        Me.Label8.TabIndex = 236
        Me.Label8.Text = "A Pagar"
        '
        'Txt_aPagar
        '
        Me.Txt_aPagar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_aPagar.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_aPagar.Border.Class = "TextBoxBorder"
        Me.Txt_aPagar.Enabled = False
        Me.Txt_aPagar.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_aPagar.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_aPagar.Location = New System.Drawing.Point(791, 389)
        Me.Txt_aPagar.Name = "Txt_aPagar"
        Me.Txt_aPagar.Size = New System.Drawing.Size(204, 38)
        Me.Txt_aPagar.TabIndex = 235
        Me.Txt_aPagar.Text = "0,00"
        Me.Txt_aPagar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(581, 438)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(131, 24)
        Me.Label1.TabIndex = 240
        Me.Label1.Text = "A Pagar USD"
        '
        'Txt_aPagarUSD
        '
        Me.Txt_aPagarUSD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_aPagarUSD.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_aPagarUSD.Border.Class = "TextBoxBorder"
        Me.Txt_aPagarUSD.Enabled = False
        Me.Txt_aPagarUSD.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_aPagarUSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_aPagarUSD.Location = New System.Drawing.Point(791, 429)
        Me.Txt_aPagarUSD.Name = "Txt_aPagarUSD"
        Me.Txt_aPagarUSD.Size = New System.Drawing.Size(204, 38)
        Me.Txt_aPagarUSD.TabIndex = 239
        Me.Txt_aPagarUSD.Text = "0,00"
        Me.Txt_aPagarUSD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl_idcliente
        '
        Me.lbl_idcliente.AutoSize = True
        Me.lbl_idcliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_idcliente.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.lbl_idcliente.Location = New System.Drawing.Point(354, 17)
        Me.lbl_idcliente.Name = "lbl_idcliente"
        Me.lbl_idcliente.Size = New System.Drawing.Size(68, 16)
        Me.lbl_idcliente.TabIndex = 1038
        Me.lbl_idcliente.Text = "IdCliente"
        Me.lbl_idcliente.Visible = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(581, 518)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(201, 24)
        Me.Label2.TabIndex = 1042
        Me.Label2.Text = "Monto a Cobrar USD"
        '
        'Txt_aCobrarUsd
        '
        Me.Txt_aCobrarUsd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_aCobrarUsd.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_aCobrarUsd.Border.Class = "TextBoxBorder"
        Me.Txt_aCobrarUsd.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_aCobrarUsd.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_aCobrarUsd.Location = New System.Drawing.Point(791, 509)
        Me.Txt_aCobrarUsd.Name = "Txt_aCobrarUsd"
        Me.Txt_aCobrarUsd.Size = New System.Drawing.Size(204, 38)
        Me.Txt_aCobrarUsd.TabIndex = 1041
        Me.Txt_aCobrarUsd.Tag = "MONTO"
        Me.Txt_aCobrarUsd.Text = "0,00"
        Me.Txt_aCobrarUsd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(581, 478)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(154, 24)
        Me.Label3.TabIndex = 1040
        Me.Label3.Text = "Monto a Cobrar"
        '
        'Txt_aCobrar
        '
        Me.Txt_aCobrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_aCobrar.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_aCobrar.Border.Class = "TextBoxBorder"
        Me.Txt_aCobrar.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_aCobrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_aCobrar.Location = New System.Drawing.Point(791, 469)
        Me.Txt_aCobrar.Name = "Txt_aCobrar"
        Me.Txt_aCobrar.Size = New System.Drawing.Size(204, 38)
        Me.Txt_aCobrar.TabIndex = 1039
        Me.Txt_aCobrar.Tag = "MONTO"
        Me.Txt_aCobrar.Text = "0,00"
        Me.Txt_aCobrar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Timer1
        '
        '
        'Mensaje
        '
        Me.Mensaje.AutoSize = False
        Me.Mensaje.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Mensaje.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Etiqueta})
        Me.Mensaje.Location = New System.Drawing.Point(0, 542)
        Me.Mensaje.Name = "Mensaje"
        Me.Mensaje.Size = New System.Drawing.Size(1008, 17)
        Me.Mensaje.TabIndex = 1043
        Me.Mensaje.Text = "StatusStrip2"
        Me.Mensaje.Visible = False
        '
        'Etiqueta
        '
        Me.Etiqueta.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Etiqueta.Name = "Etiqueta"
        Me.Etiqueta.Size = New System.Drawing.Size(119, 12)
        Me.Etiqueta.Text = "ToolStripStatusLabel8"
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BackColor = System.Drawing.Color.White
        Me.ColorGroupBox1.BackgroundImageCustom = Nothing
        Me.ColorGroupBox1.BackgroundImageLayoutCustom = System.Windows.Forms.ImageLayout.Tile
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.Label31)
        Me.ColorGroupBox1.Controls.Add(Me.lblfecha)
        Me.ColorGroupBox1.Controls.Add(Me.BunifuPanel11)
        Me.ColorGroupBox1.Controls.Add(Me.Grd_Facturas)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Buscar)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_guardar)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Cancelar)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_aCobrar)
        Me.ColorGroupBox1.Controls.Add(Me.lbl_idcliente)
        Me.ColorGroupBox1.Controls.Add(Me.Label2)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_nombrecliente)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_aPagar)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_CodCliente)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_aCobrarUsd)
        Me.ColorGroupBox1.Controls.Add(Me.Label5)
        Me.ColorGroupBox1.Controls.Add(Me.Label8)
        Me.ColorGroupBox1.Controls.Add(Me.Label3)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_aPagarUSD)
        Me.ColorGroupBox1.Controls.Add(Me.Label1)
        Me.ColorGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColorGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(1008, 559)
        Me.ColorGroupBox1.TabIndex = 1169
        Me.ColorGroupBox1.TabStop = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label31.Location = New System.Drawing.Point(710, 8)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(160, 16)
        Me.Label31.TabIndex = 1198
        Me.Label31.Text = "Fecha Contabilización"
        '
        'lblfecha
        '
        Me.lblfecha.AutoSize = True
        Me.lblfecha.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblfecha.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.lblfecha.Location = New System.Drawing.Point(893, 7)
        Me.lblfecha.Name = "lblfecha"
        Me.lblfecha.Size = New System.Drawing.Size(81, 16)
        Me.lblfecha.TabIndex = 1199
        Me.lblfecha.Text = "01/01/1900"
        '
        'BunifuPanel11
        '
        Me.BunifuPanel11.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BunifuPanel11.BackgroundImage = CType(resources.GetObject("BunifuPanel11.BackgroundImage"), System.Drawing.Image)
        Me.BunifuPanel11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BunifuPanel11.BorderColor = System.Drawing.Color.Transparent
        Me.BunifuPanel11.BorderRadius = 15
        Me.BunifuPanel11.BorderThickness = 1
        Me.BunifuPanel11.Controls.Add(Me.Txt_TasaEUR)
        Me.BunifuPanel11.Controls.Add(Me.Label28)
        Me.BunifuPanel11.Controls.Add(Me.Label10)
        Me.BunifuPanel11.Controls.Add(Me.Label23)
        Me.BunifuPanel11.Controls.Add(Me.Txt_TasaUsd)
        Me.BunifuPanel11.Controls.Add(Me.Label21)
        Me.BunifuPanel11.Controls.Add(Me.Txt_tasaCOP)
        Me.BunifuPanel11.GradientBottomLeft = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BunifuPanel11.GradientTopLeft = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BunifuPanel11.Location = New System.Drawing.Point(718, 29)
        Me.BunifuPanel11.Name = "BunifuPanel11"
        Me.BunifuPanel11.Size = New System.Drawing.Size(261, 107)
        Me.BunifuPanel11.TabIndex = 1197
        '
        'Txt_TasaEUR
        '
        Me.Txt_TasaEUR.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_TasaEUR.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Txt_TasaEUR.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TasaEUR.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_TasaEUR.Location = New System.Drawing.Point(144, 49)
        Me.Txt_TasaEUR.Name = "Txt_TasaEUR"
        Me.Txt_TasaEUR.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_TasaEUR.Size = New System.Drawing.Size(99, 26)
        Me.Txt_TasaEUR.TabIndex = 1083
        Me.Txt_TasaEUR.Text = "0,00"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label28.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label28.Location = New System.Drawing.Point(5, 54)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(81, 17)
        Me.Label28.TabIndex = 1084
        Me.Label28.Text = "Tasa EUR"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(63, 7)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(147, 17)
        Me.Label10.TabIndex = 1082
        Me.Label10.Text = "TASAS DE CAMBIO"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label23.Location = New System.Drawing.Point(5, 80)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(128, 17)
        Me.Label23.TabIndex = 1081
        Me.Label23.Text = "Tasa COP / USD"
        '
        'Txt_TasaUsd
        '
        Me.Txt_TasaUsd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_TasaUsd.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Txt_TasaUsd.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TasaUsd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_TasaUsd.Location = New System.Drawing.Point(144, 24)
        Me.Txt_TasaUsd.Name = "Txt_TasaUsd"
        Me.Txt_TasaUsd.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_TasaUsd.Size = New System.Drawing.Size(99, 26)
        Me.Txt_TasaUsd.TabIndex = 1075
        Me.Txt_TasaUsd.Text = "0,00"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(5, 29)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(81, 17)
        Me.Label21.TabIndex = 1076
        Me.Label21.Text = "Tasa USD"
        '
        'Txt_tasaCOP
        '
        Me.Txt_tasaCOP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_tasaCOP.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Txt_tasaCOP.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_tasaCOP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_tasaCOP.Location = New System.Drawing.Point(144, 75)
        Me.Txt_tasaCOP.Name = "Txt_tasaCOP"
        Me.Txt_tasaCOP.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_tasaCOP.Size = New System.Drawing.Size(99, 26)
        Me.Txt_tasaCOP.TabIndex = 1080
        Me.Txt_tasaCOP.Text = "0,00"
        '
        'Btn_Buscar
        '
        Me.Btn_Buscar.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Btn_Buscar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Buscar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Buscar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Buscar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Buscar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Buscar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Buscar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Buscar.BorderRadius = 10
        Me.Btn_Buscar.BorderSize = 1
        Me.Btn_Buscar.ButtonImage = Nothing
        Me.Btn_Buscar.Checked = False
        Me.Btn_Buscar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Buscar.FlatAppearance.BorderSize = 0
        Me.Btn_Buscar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Buscar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Buscar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Buscar.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleCenter
        Me.Btn_Buscar.ImageSizeCustom = New System.Drawing.Size(15, 15)
        Me.Btn_Buscar.Location = New System.Drawing.Point(238, 11)
        Me.Btn_Buscar.MaximumSize = New System.Drawing.Size(110, 32)
        Me.Btn_Buscar.MinimumSize = New System.Drawing.Size(110, 32)
        Me.Btn_Buscar.Name = "Btn_Buscar"
        Me.Btn_Buscar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Buscar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Buscar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_Buscar.ShortcutText = "F5"
        Me.Btn_Buscar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Buscar.ShowShortcut = True
        Me.Btn_Buscar.Size = New System.Drawing.Size(110, 32)
        Me.Btn_Buscar.TabIndex = 1196
        Me.Btn_Buscar.Text = "Buscar"
        Me.Btn_Buscar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Buscar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Buscar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Buscar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Buscar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Buscar.UseVisualStyleBackColor = False
        '
        'Btn_guardar
        '
        Me.Btn_guardar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_guardar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_guardar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_guardar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_guardar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_guardar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_guardar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_guardar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_guardar.BorderRadius = 20
        Me.Btn_guardar.BorderSize = 1
        Me.Btn_guardar.ButtonImage = My.Resources.Resources.Aceptar
        Me.Btn_guardar.Checked = False
        Me.Btn_guardar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_guardar.FlatAppearance.BorderSize = 0
        Me.Btn_guardar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_guardar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_guardar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_guardar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_guardar.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_guardar.Location = New System.Drawing.Point(17, 469)
        Me.Btn_guardar.MaximumSize = New System.Drawing.Size(116, 80)
        Me.Btn_guardar.MinimumSize = New System.Drawing.Size(116, 80)
        Me.Btn_guardar.Name = "Btn_guardar"
        Me.Btn_guardar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_guardar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_guardar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_guardar.ShortcutText = "F2"
        Me.Btn_guardar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_guardar.ShowShortcut = True
        Me.Btn_guardar.Size = New System.Drawing.Size(116, 80)
        Me.Btn_guardar.TabIndex = 1184
        Me.Btn_guardar.Text = "Procesar"
        Me.Btn_guardar.TextColor = System.Drawing.Color.Empty
        Me.Btn_guardar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_guardar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_guardar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_guardar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_guardar.UseVisualStyleBackColor = False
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
        Me.Btn_Cancelar.Location = New System.Drawing.Point(139, 469)
        Me.Btn_Cancelar.MaximumSize = New System.Drawing.Size(116, 80)
        Me.Btn_Cancelar.MinimumSize = New System.Drawing.Size(116, 80)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Cancelar.ShortcutText = "F4"
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.Size = New System.Drawing.Size(116, 80)
        Me.Btn_Cancelar.TabIndex = 1183
        Me.Btn_Cancelar.Text = "Cancelar"
        Me.Btn_Cancelar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cancelar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Cancelar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Cancelar.UseVisualStyleBackColor = False
        '
        'Frm_CobroFactura
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1008, 559)
        Me.Controls.Add(Me.Mensaje)
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1024, 528)
        Me.Name = "Frm_CobroFactura"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cobro factura"
        CType(Me.Grd_Facturas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Mensaje.ResumeLayout(False)
        Me.Mensaje.PerformLayout()
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ColorGroupBox1.PerformLayout()
        Me.BunifuPanel11.ResumeLayout(False)
        Me.BunifuPanel11.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Grd_Facturas As System.Windows.Forms.DataGridView
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Txt_CodCliente As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_nombrecliente As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Txt_aPagar As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Txt_aPagarUSD As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lbl_idcliente As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Txt_aCobrarUsd As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Txt_aCobrar As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Mensaje As System.Windows.Forms.StatusStrip
    Friend WithEvents Etiqueta As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Btn_guardar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Buscar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents BunifuPanel11 As KLK_ComponentesVisuales.CustomPanel
    Friend WithEvents Txt_TasaEUR As DevComponents.DotNetBar.LabelX
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Txt_TasaUsd As DevComponents.DotNetBar.LabelX
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Txt_tasaCOP As DevComponents.DotNetBar.LabelX
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents lblfecha As System.Windows.Forms.Label
End Class
