Partial Class Frm_NotaDebito
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_NotaDebito))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Mensaje = New System.Windows.Forms.StatusStrip()
        Me.Etiqueta = New System.Windows.Forms.ToolStripStatusLabel()
        Me.grd_articulos = New System.Windows.Forms.DataGridView()
        Me.TimerFocoAutomaticoCodBarra = New System.Windows.Forms.Timer(Me.components)
        Me.TimerNotificacionBallon = New System.Windows.Forms.Timer(Me.components)
        Me.ColorGroupBox5 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_BuscarVendedor = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Cbo_MonedaVisualizacion = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Lbl_NumNotaDebito = New System.Windows.Forms.Label()
        Me.lblfecha = New System.Windows.Forms.Label()
        Me.lblhora = New System.Windows.Forms.Label()
        Me.Chk_NDManual = New System.Windows.Forms.CheckBox()
        Me.Lbl_NumNotaDebitoFiscal = New System.Windows.Forms.Label()
        Me.Txt_Vendedor = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ColorGroupBox4 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.txt_cedula = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_nombre = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_direccion = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lbl_idcliente = New System.Windows.Forms.Label()
        Me.txt_telefono = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Btn_Buscarproducto = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.ColorGroupBox3 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Txt_Descuento = New DevComponents.DotNetBar.LabelX()
        Me.Txt_DescuentoUSD = New DevComponents.DotNetBar.LabelX()
        Me.Txt_subtotal = New DevComponents.DotNetBar.LabelX()
        Me.Txt_subtotalUSD = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Iva = New DevComponents.DotNetBar.LabelX()
        Me.Txt_IvaUSD = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Retencion = New DevComponents.DotNetBar.LabelX()
        Me.Txt_RetencionUSD = New DevComponents.DotNetBar.LabelX()
        Me.ColorGroupBox2 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Txt_totalCOP = New DevComponents.DotNetBar.LabelX()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Txt_BaseIGTF = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Total = New DevComponents.DotNetBar.LabelX()
        Me.Txt_TotalUSD = New DevComponents.DotNetBar.LabelX()
        Me.Txt_TotalIGTF_USD = New DevComponents.DotNetBar.LabelX()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Txt_TotalIGTF = New DevComponents.DotNetBar.LabelX()
        Me.GroupBox5 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_borrar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Descuento = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_guardar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Cbo_MotivosNDebito = New System.Windows.Forms.ComboBox()
        Me.txt_comentario = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Lbl_Motivo = New System.Windows.Forms.Label()
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_CambiarListaPrecios = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Cbo_TipoNotaDebito = New System.Windows.Forms.ComboBox()
        Me.Cmb_Alm = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Txt_NombreListaPrecios = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txt_factura = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_barra = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuTacladoEnPantalla = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mensaje.SuspendLayout()
        CType(Me.grd_articulos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ColorGroupBox5.SuspendLayout()
        Me.ColorGroupBox4.SuspendLayout()
        Me.ColorGroupBox3.SuspendLayout()
        Me.ColorGroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.ColorGroupBox1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Mensaje
        '
        Me.Mensaje.AutoSize = False
        Me.Mensaje.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Mensaje.Dock = System.Windows.Forms.DockStyle.None
        Me.Mensaje.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.Mensaje.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Etiqueta})
        Me.Mensaje.Location = New System.Drawing.Point(0, 624)
        Me.Mensaje.Name = "Mensaje"
        Me.Mensaje.Size = New System.Drawing.Size(1362, 23)
        Me.Mensaje.TabIndex = 1072
        Me.Mensaje.Text = "StatusStrip2"
        Me.Mensaje.Visible = False
        '
        'Etiqueta
        '
        Me.Etiqueta.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Etiqueta.Name = "Etiqueta"
        Me.Etiqueta.Size = New System.Drawing.Size(119, 18)
        Me.Etiqueta.Text = "ToolStripStatusLabel8"
        '
        'grd_articulos
        '
        Me.grd_articulos.AllowUserToAddRows = False
        Me.grd_articulos.AllowUserToDeleteRows = False
        Me.grd_articulos.AllowUserToResizeColumns = False
        Me.grd_articulos.AllowUserToResizeRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        Me.grd_articulos.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.grd_articulos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd_articulos.BackgroundColor = System.Drawing.Color.White
        Me.grd_articulos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grd_articulos.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd_articulos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.grd_articulos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd_articulos.DefaultCellStyle = DataGridViewCellStyle6
        Me.grd_articulos.GridColor = System.Drawing.Color.White
        Me.grd_articulos.Location = New System.Drawing.Point(3, 181)
        Me.grd_articulos.MultiSelect = False
        Me.grd_articulos.Name = "grd_articulos"
        Me.grd_articulos.ReadOnly = True
        Me.grd_articulos.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.grd_articulos.RowHeadersVisible = False
        Me.grd_articulos.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grd_articulos.Size = New System.Drawing.Size(1003, 337)
        Me.grd_articulos.TabIndex = 1073
        '
        'ColorGroupBox5
        '
        Me.ColorGroupBox5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColorGroupBox5.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox5.BorderRadius = 15
        Me.ColorGroupBox5.Controls.Add(Me.Btn_BuscarVendedor)
        Me.ColorGroupBox5.Controls.Add(Me.Cbo_MonedaVisualizacion)
        Me.ColorGroupBox5.Controls.Add(Me.Label25)
        Me.ColorGroupBox5.Controls.Add(Me.Label26)
        Me.ColorGroupBox5.Controls.Add(Me.Label11)
        Me.ColorGroupBox5.Controls.Add(Me.Label12)
        Me.ColorGroupBox5.Controls.Add(Me.Label13)
        Me.ColorGroupBox5.Controls.Add(Me.Lbl_NumNotaDebito)
        Me.ColorGroupBox5.Controls.Add(Me.lblfecha)
        Me.ColorGroupBox5.Controls.Add(Me.lblhora)
        Me.ColorGroupBox5.Controls.Add(Me.Chk_NDManual)
        Me.ColorGroupBox5.Controls.Add(Me.Lbl_NumNotaDebitoFiscal)
        Me.ColorGroupBox5.Controls.Add(Me.Txt_Vendedor)
        Me.ColorGroupBox5.Controls.Add(Me.Label7)
        Me.ColorGroupBox5.Location = New System.Drawing.Point(755, 3)
        Me.ColorGroupBox5.Name = "ColorGroupBox5"
        Me.ColorGroupBox5.Size = New System.Drawing.Size(251, 173)
        Me.ColorGroupBox5.TabIndex = 1162
        Me.ColorGroupBox5.TabStop = False
        '
        'Btn_BuscarVendedor
        '
        Me.Btn_BuscarVendedor.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_BuscarVendedor.BackColor = System.Drawing.Color.Transparent
        Me.Btn_BuscarVendedor.BackgroundColor = System.Drawing.Color.White
        Me.Btn_BuscarVendedor.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_BuscarVendedor.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_BuscarVendedor.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_BuscarVendedor.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_BuscarVendedor.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_BuscarVendedor.BorderRadius = 5
        Me.Btn_BuscarVendedor.BorderSize = 1
        Me.Btn_BuscarVendedor.ButtonImage = CType(resources.GetObject("Btn_BuscarVendedor.ButtonImage"), System.Drawing.Image)
        Me.Btn_BuscarVendedor.Checked = False
        Me.Btn_BuscarVendedor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_BuscarVendedor.FlatAppearance.BorderSize = 0
        Me.Btn_BuscarVendedor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_BuscarVendedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_BuscarVendedor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_BuscarVendedor.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleCenter
        Me.Btn_BuscarVendedor.ImageSizeCustom = New System.Drawing.Size(18, 18)
        Me.Btn_BuscarVendedor.Location = New System.Drawing.Point(113, 115)
        Me.Btn_BuscarVendedor.MaximumSize = New System.Drawing.Size(25, 25)
        Me.Btn_BuscarVendedor.MinimumSize = New System.Drawing.Size(25, 25)
        Me.Btn_BuscarVendedor.Name = "Btn_BuscarVendedor"
        Me.Btn_BuscarVendedor.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_BuscarVendedor.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_BuscarVendedor.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_BuscarVendedor.ShortcutText = ""
        Me.Btn_BuscarVendedor.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_BuscarVendedor.ShowShortcut = False
        Me.Btn_BuscarVendedor.Size = New System.Drawing.Size(25, 25)
        Me.Btn_BuscarVendedor.TabIndex = 1199
        Me.Btn_BuscarVendedor.TextColor = System.Drawing.Color.Empty
        Me.Btn_BuscarVendedor.TextColorChecked = System.Drawing.Color.White
        Me.Btn_BuscarVendedor.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_BuscarVendedor.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_BuscarVendedor.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_BuscarVendedor.UseVisualStyleBackColor = False
        Me.Btn_BuscarVendedor.Visible = False
        '
        'Cbo_MonedaVisualizacion
        '
        Me.Cbo_MonedaVisualizacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_MonedaVisualizacion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cbo_MonedaVisualizacion.FormattingEnabled = True
        Me.Cbo_MonedaVisualizacion.Items.AddRange(New Object() {"Bs", "USD"})
        Me.Cbo_MonedaVisualizacion.Location = New System.Drawing.Point(174, 146)
        Me.Cbo_MonedaVisualizacion.Name = "Cbo_MonedaVisualizacion"
        Me.Cbo_MonedaVisualizacion.Size = New System.Drawing.Size(71, 21)
        Me.Cbo_MonedaVisualizacion.TabIndex = 1107
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label25.Location = New System.Drawing.Point(9, 148)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(159, 16)
        Me.Label25.TabIndex = 1106
        Me.Label25.Text = "Moneda Visualización"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label26.Location = New System.Drawing.Point(6, 8)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(132, 16)
        Me.Label26.TabIndex = 1087
        Me.Label26.Text = "Nota de Débito N°"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(6, 29)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(128, 16)
        Me.Label11.TabIndex = 1048
        Me.Label11.Text = "Nota Déb.POS N°"
        Me.Label11.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(6, 52)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(50, 16)
        Me.Label12.TabIndex = 1049
        Me.Label12.Text = "Fecha"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(6, 73)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 16)
        Me.Label13.TabIndex = 1050
        Me.Label13.Text = "Hora"
        '
        'Lbl_NumNotaDebito
        '
        Me.Lbl_NumNotaDebito.AutoSize = True
        Me.Lbl_NumNotaDebito.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_NumNotaDebito.ForeColor = System.Drawing.Color.Red
        Me.Lbl_NumNotaDebito.Location = New System.Drawing.Point(136, 29)
        Me.Lbl_NumNotaDebito.Name = "Lbl_NumNotaDebito"
        Me.Lbl_NumNotaDebito.Size = New System.Drawing.Size(71, 16)
        Me.Lbl_NumNotaDebito.TabIndex = 1051
        Me.Lbl_NumNotaDebito.Text = "00000001"
        Me.Lbl_NumNotaDebito.Visible = False
        '
        'lblfecha
        '
        Me.lblfecha.AutoSize = True
        Me.lblfecha.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblfecha.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.lblfecha.Location = New System.Drawing.Point(58, 49)
        Me.lblfecha.Name = "lblfecha"
        Me.lblfecha.Size = New System.Drawing.Size(62, 16)
        Me.lblfecha.TabIndex = 1052
        Me.lblfecha.Text = "Nombre"
        '
        'lblhora
        '
        Me.lblhora.AutoSize = True
        Me.lblhora.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhora.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.lblhora.Location = New System.Drawing.Point(52, 71)
        Me.lblhora.Name = "lblhora"
        Me.lblhora.Size = New System.Drawing.Size(62, 16)
        Me.lblhora.TabIndex = 1053
        Me.lblhora.Text = "Nombre"
        '
        'Chk_NDManual
        '
        Me.Chk_NDManual.AutoSize = True
        Me.Chk_NDManual.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Chk_NDManual.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Chk_NDManual.ForeColor = System.Drawing.Color.Red
        Me.Chk_NDManual.Location = New System.Drawing.Point(6, 94)
        Me.Chk_NDManual.Name = "Chk_NDManual"
        Me.Chk_NDManual.Size = New System.Drawing.Size(175, 20)
        Me.Chk_NDManual.TabIndex = 1077
        Me.Chk_NDManual.Text = "Nota Débito manual   "
        Me.Chk_NDManual.UseVisualStyleBackColor = True
        Me.Chk_NDManual.Visible = False
        '
        'Lbl_NumNotaDebitoFiscal
        '
        Me.Lbl_NumNotaDebitoFiscal.AutoSize = True
        Me.Lbl_NumNotaDebitoFiscal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_NumNotaDebitoFiscal.ForeColor = System.Drawing.Color.Red
        Me.Lbl_NumNotaDebitoFiscal.Location = New System.Drawing.Point(140, 8)
        Me.Lbl_NumNotaDebitoFiscal.Name = "Lbl_NumNotaDebitoFiscal"
        Me.Lbl_NumNotaDebitoFiscal.Size = New System.Drawing.Size(71, 16)
        Me.Lbl_NumNotaDebitoFiscal.TabIndex = 1088
        Me.Lbl_NumNotaDebitoFiscal.Text = "00000001"
        '
        'Txt_Vendedor
        '
        '
        '
        '
        Me.Txt_Vendedor.Border.Class = "TextBoxBorder"
        Me.Txt_Vendedor.Enabled = False
        Me.Txt_Vendedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Vendedor.ForeColor = System.Drawing.Color.Black
        Me.Txt_Vendedor.Location = New System.Drawing.Point(88, 117)
        Me.Txt_Vendedor.MaxLength = 50
        Me.Txt_Vendedor.Name = "Txt_Vendedor"
        Me.Txt_Vendedor.Size = New System.Drawing.Size(19, 21)
        Me.Txt_Vendedor.TabIndex = 1107
        Me.Txt_Vendedor.Visible = False
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(24, 119)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 15)
        Me.Label7.TabIndex = 1108
        Me.Label7.Text = "Vendedor [Alt+V]"
        Me.Label7.Visible = False
        '
        'ColorGroupBox4
        '
        Me.ColorGroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColorGroupBox4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox4.BorderRadius = 15
        Me.ColorGroupBox4.Controls.Add(Me.txt_cedula)
        Me.ColorGroupBox4.Controls.Add(Me.Label2)
        Me.ColorGroupBox4.Controls.Add(Me.txt_nombre)
        Me.ColorGroupBox4.Controls.Add(Me.txt_direccion)
        Me.ColorGroupBox4.Controls.Add(Me.Label3)
        Me.ColorGroupBox4.Controls.Add(Me.Label5)
        Me.ColorGroupBox4.Controls.Add(Me.lbl_idcliente)
        Me.ColorGroupBox4.Controls.Add(Me.txt_telefono)
        Me.ColorGroupBox4.Controls.Add(Me.Label4)
        Me.ColorGroupBox4.Location = New System.Drawing.Point(357, 3)
        Me.ColorGroupBox4.Name = "ColorGroupBox4"
        Me.ColorGroupBox4.Size = New System.Drawing.Size(396, 173)
        Me.ColorGroupBox4.TabIndex = 1161
        Me.ColorGroupBox4.TabStop = False
        '
        'txt_cedula
        '
        Me.txt_cedula.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_cedula.Border.Class = "TextBoxBorder"
        Me.txt_cedula.Enabled = False
        Me.txt_cedula.FocusHighlightColor = System.Drawing.Color.Navy
        Me.txt_cedula.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_cedula.Location = New System.Drawing.Point(89, 5)
        Me.txt_cedula.MaxLength = 11
        Me.txt_cedula.Name = "txt_cedula"
        Me.txt_cedula.ReadOnly = True
        Me.txt_cedula.ShortcutsEnabled = False
        Me.txt_cedula.Size = New System.Drawing.Size(150, 26)
        Me.txt_cedula.TabIndex = 1038
        Me.txt_cedula.TabStop = False
        Me.txt_cedula.Text = " "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(7, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 1041
        Me.Label2.Text = "Cédula/Rif"
        '
        'txt_nombre
        '
        Me.txt_nombre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_nombre.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_nombre.Border.Class = "TextBoxBorder"
        Me.txt_nombre.Enabled = False
        Me.txt_nombre.FocusHighlightColor = System.Drawing.Color.Navy
        Me.txt_nombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_nombre.Location = New System.Drawing.Point(89, 32)
        Me.txt_nombre.Multiline = True
        Me.txt_nombre.Name = "txt_nombre"
        Me.txt_nombre.ReadOnly = True
        Me.txt_nombre.ShortcutsEnabled = False
        Me.txt_nombre.Size = New System.Drawing.Size(301, 52)
        Me.txt_nombre.TabIndex = 1045
        Me.txt_nombre.WatermarkColor = System.Drawing.SystemColors.ButtonHighlight
        '
        'txt_direccion
        '
        Me.txt_direccion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_direccion.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_direccion.Border.Class = "TextBoxBorder"
        Me.txt_direccion.Enabled = False
        Me.txt_direccion.FocusHighlightColor = System.Drawing.Color.Navy
        Me.txt_direccion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_direccion.Location = New System.Drawing.Point(89, 85)
        Me.txt_direccion.Multiline = True
        Me.txt_direccion.Name = "txt_direccion"
        Me.txt_direccion.ReadOnly = True
        Me.txt_direccion.Size = New System.Drawing.Size(301, 56)
        Me.txt_direccion.TabIndex = 1046
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(7, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 16)
        Me.Label3.TabIndex = 1042
        Me.Label3.Text = "Nombre"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(7, 90)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 16)
        Me.Label5.TabIndex = 1044
        Me.Label5.Text = "Dirección"
        '
        'lbl_idcliente
        '
        Me.lbl_idcliente.AutoSize = True
        Me.lbl_idcliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_idcliente.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.lbl_idcliente.Location = New System.Drawing.Point(245, 8)
        Me.lbl_idcliente.Name = "lbl_idcliente"
        Me.lbl_idcliente.Size = New System.Drawing.Size(55, 16)
        Me.lbl_idcliente.TabIndex = 1054
        Me.lbl_idcliente.Text = "Cliente"
        Me.lbl_idcliente.Visible = False
        '
        'txt_telefono
        '
        Me.txt_telefono.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_telefono.Border.Class = "TextBoxBorder"
        Me.txt_telefono.Enabled = False
        Me.txt_telefono.FocusHighlightColor = System.Drawing.Color.Navy
        Me.txt_telefono.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_telefono.Location = New System.Drawing.Point(89, 143)
        Me.txt_telefono.Multiline = True
        Me.txt_telefono.Name = "txt_telefono"
        Me.txt_telefono.ReadOnly = True
        Me.txt_telefono.Size = New System.Drawing.Size(150, 26)
        Me.txt_telefono.TabIndex = 1047
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(7, 152)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 16)
        Me.Label4.TabIndex = 1043
        Me.Label4.Text = "Teléfono"
        '
        'Btn_Buscarproducto
        '
        Me.Btn_Buscarproducto.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Btn_Buscarproducto.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Buscarproducto.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Buscarproducto.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Buscarproducto.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Buscarproducto.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Buscarproducto.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Buscarproducto.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Buscarproducto.BorderRadius = 5
        Me.Btn_Buscarproducto.BorderSize = 1
        Me.Btn_Buscarproducto.ButtonImage = Nothing
        Me.Btn_Buscarproducto.Checked = False
        Me.Btn_Buscarproducto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Buscarproducto.FlatAppearance.BorderSize = 0
        Me.Btn_Buscarproducto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Buscarproducto.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Buscarproducto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Buscarproducto.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleCenter
        Me.Btn_Buscarproducto.ImageSizeCustom = New System.Drawing.Size(15, 15)
        Me.Btn_Buscarproducto.Location = New System.Drawing.Point(213, 109)
        Me.Btn_Buscarproducto.Name = "Btn_Buscarproducto"
        Me.Btn_Buscarproducto.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Buscarproducto.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Buscarproducto.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_Buscarproducto.ShortcutText = "Alt+B"
        Me.Btn_Buscarproducto.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Buscarproducto.ShowShortcut = True
        Me.Btn_Buscarproducto.Size = New System.Drawing.Size(135, 28)
        Me.Btn_Buscarproducto.TabIndex = 1196
        Me.Btn_Buscarproducto.Text = "Productos"
        Me.Btn_Buscarproducto.TextColor = System.Drawing.Color.Empty
        Me.Btn_Buscarproducto.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Buscarproducto.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Buscarproducto.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Buscarproducto.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Buscarproducto.UseVisualStyleBackColor = False
        '
        'ColorGroupBox3
        '
        Me.ColorGroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColorGroupBox3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox3.BorderRadius = 15
        Me.ColorGroupBox3.Controls.Add(Me.Label18)
        Me.ColorGroupBox3.Controls.Add(Me.Label19)
        Me.ColorGroupBox3.Controls.Add(Me.Label21)
        Me.ColorGroupBox3.Controls.Add(Me.Label23)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_Descuento)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_DescuentoUSD)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_subtotal)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_subtotalUSD)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_Iva)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_IvaUSD)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_Retencion)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_RetencionUSD)
        Me.ColorGroupBox3.Location = New System.Drawing.Point(509, 520)
        Me.ColorGroupBox3.Name = "ColorGroupBox3"
        Me.ColorGroupBox3.Size = New System.Drawing.Size(199, 201)
        Me.ColorGroupBox3.TabIndex = 1160
        Me.ColorGroupBox3.TabStop = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(6, 11)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(70, 18)
        Me.Label18.TabIndex = 1058
        Me.Label18.Text = "Subtotal"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(6, 122)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(84, 18)
        Me.Label19.TabIndex = 1100
        Me.Label19.Text = "Retención"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(6, 48)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(89, 18)
        Me.Label21.TabIndex = 1060
        Me.Label21.Text = "Descuento"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label23.Location = New System.Drawing.Point(6, 85)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(32, 18)
        Me.Label23.TabIndex = 1062
        Me.Label23.Text = "IVA"
        '
        'Txt_Descuento
        '
        Me.Txt_Descuento.BackColor = System.Drawing.Color.Transparent
        Me.Txt_Descuento.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Txt_Descuento.ForeColor = System.Drawing.Color.Black
        Me.Txt_Descuento.Location = New System.Drawing.Point(6, 66)
        Me.Txt_Descuento.Name = "Txt_Descuento"
        Me.Txt_Descuento.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_Descuento.Size = New System.Drawing.Size(183, 19)
        Me.Txt_Descuento.TabIndex = 1059
        Me.Txt_Descuento.Text = "0,00"
        '
        'Txt_DescuentoUSD
        '
        Me.Txt_DescuentoUSD.BackColor = System.Drawing.Color.Transparent
        Me.Txt_DescuentoUSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Txt_DescuentoUSD.ForeColor = System.Drawing.Color.Black
        Me.Txt_DescuentoUSD.Location = New System.Drawing.Point(6, 66)
        Me.Txt_DescuentoUSD.Name = "Txt_DescuentoUSD"
        Me.Txt_DescuentoUSD.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_DescuentoUSD.Size = New System.Drawing.Size(183, 19)
        Me.Txt_DescuentoUSD.TabIndex = 1108
        Me.Txt_DescuentoUSD.Text = "0,00"
        '
        'Txt_subtotal
        '
        Me.Txt_subtotal.BackColor = System.Drawing.Color.Transparent
        Me.Txt_subtotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Txt_subtotal.ForeColor = System.Drawing.Color.Black
        Me.Txt_subtotal.Location = New System.Drawing.Point(6, 29)
        Me.Txt_subtotal.Name = "Txt_subtotal"
        Me.Txt_subtotal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_subtotal.Size = New System.Drawing.Size(183, 19)
        Me.Txt_subtotal.TabIndex = 1107
        Me.Txt_subtotal.Text = "0,00"
        '
        'Txt_subtotalUSD
        '
        Me.Txt_subtotalUSD.BackColor = System.Drawing.Color.Transparent
        Me.Txt_subtotalUSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Txt_subtotalUSD.ForeColor = System.Drawing.Color.Black
        Me.Txt_subtotalUSD.Location = New System.Drawing.Point(6, 29)
        Me.Txt_subtotalUSD.Name = "Txt_subtotalUSD"
        Me.Txt_subtotalUSD.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_subtotalUSD.Size = New System.Drawing.Size(183, 19)
        Me.Txt_subtotalUSD.TabIndex = 1057
        Me.Txt_subtotalUSD.Text = "0,00"
        '
        'Txt_Iva
        '
        Me.Txt_Iva.BackColor = System.Drawing.Color.Transparent
        Me.Txt_Iva.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Txt_Iva.ForeColor = System.Drawing.Color.Black
        Me.Txt_Iva.Location = New System.Drawing.Point(6, 103)
        Me.Txt_Iva.Name = "Txt_Iva"
        Me.Txt_Iva.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_Iva.Size = New System.Drawing.Size(183, 19)
        Me.Txt_Iva.TabIndex = 1061
        Me.Txt_Iva.Text = "0,00"
        '
        'Txt_IvaUSD
        '
        Me.Txt_IvaUSD.BackColor = System.Drawing.Color.Transparent
        Me.Txt_IvaUSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Txt_IvaUSD.ForeColor = System.Drawing.Color.Black
        Me.Txt_IvaUSD.Location = New System.Drawing.Point(6, 103)
        Me.Txt_IvaUSD.Name = "Txt_IvaUSD"
        Me.Txt_IvaUSD.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_IvaUSD.Size = New System.Drawing.Size(183, 19)
        Me.Txt_IvaUSD.TabIndex = 1109
        Me.Txt_IvaUSD.Text = "0,00"
        '
        'Txt_Retencion
        '
        Me.Txt_Retencion.BackColor = System.Drawing.Color.Transparent
        Me.Txt_Retencion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Txt_Retencion.ForeColor = System.Drawing.Color.Black
        Me.Txt_Retencion.Location = New System.Drawing.Point(6, 142)
        Me.Txt_Retencion.Name = "Txt_Retencion"
        Me.Txt_Retencion.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_Retencion.Size = New System.Drawing.Size(183, 19)
        Me.Txt_Retencion.TabIndex = 1099
        Me.Txt_Retencion.Text = "0,00"
        '
        'Txt_RetencionUSD
        '
        Me.Txt_RetencionUSD.BackColor = System.Drawing.Color.Transparent
        Me.Txt_RetencionUSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Txt_RetencionUSD.ForeColor = System.Drawing.Color.Black
        Me.Txt_RetencionUSD.Location = New System.Drawing.Point(6, 142)
        Me.Txt_RetencionUSD.Name = "Txt_RetencionUSD"
        Me.Txt_RetencionUSD.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_RetencionUSD.Size = New System.Drawing.Size(183, 19)
        Me.Txt_RetencionUSD.TabIndex = 1113
        Me.Txt_RetencionUSD.Text = "0,00"
        '
        'ColorGroupBox2
        '
        Me.ColorGroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColorGroupBox2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox2.BorderRadius = 15
        Me.ColorGroupBox2.Controls.Add(Me.Label9)
        Me.ColorGroupBox2.Controls.Add(Me.Label24)
        Me.ColorGroupBox2.Controls.Add(Me.Txt_totalCOP)
        Me.ColorGroupBox2.Controls.Add(Me.Label14)
        Me.ColorGroupBox2.Controls.Add(Me.Txt_BaseIGTF)
        Me.ColorGroupBox2.Controls.Add(Me.Txt_Total)
        Me.ColorGroupBox2.Controls.Add(Me.Txt_TotalUSD)
        Me.ColorGroupBox2.Controls.Add(Me.Txt_TotalIGTF_USD)
        Me.ColorGroupBox2.Controls.Add(Me.Label17)
        Me.ColorGroupBox2.Controls.Add(Me.Txt_TotalIGTF)
        Me.ColorGroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold)
        Me.ColorGroupBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox2.Location = New System.Drawing.Point(713, 520)
        Me.ColorGroupBox2.Name = "ColorGroupBox2"
        Me.ColorGroupBox2.Size = New System.Drawing.Size(288, 200)
        Me.ColorGroupBox2.TabIndex = 1159
        Me.ColorGroupBox2.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(6, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(65, 25)
        Me.Label9.TabIndex = 1116
        Me.Label9.Text = "Total"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label24.Location = New System.Drawing.Point(6, 127)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(60, 25)
        Me.Label24.TabIndex = 1114
        Me.Label24.Text = "COP"
        '
        'Txt_totalCOP
        '
        Me.Txt_totalCOP.BackColor = System.Drawing.Color.Transparent
        Me.Txt_totalCOP.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_totalCOP.ForeColor = System.Drawing.Color.Firebrick
        Me.Txt_totalCOP.Location = New System.Drawing.Point(68, 127)
        Me.Txt_totalCOP.Name = "Txt_totalCOP"
        Me.Txt_totalCOP.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_totalCOP.Size = New System.Drawing.Size(214, 32)
        Me.Txt_totalCOP.TabIndex = 1115
        Me.Txt_totalCOP.Text = "0,00"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold)
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(6, 89)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(59, 25)
        Me.Label14.TabIndex = 1113
        Me.Label14.Text = "USD"
        '
        'Txt_BaseIGTF
        '
        Me.Txt_BaseIGTF.BackColor = System.Drawing.Color.Transparent
        Me.Txt_BaseIGTF.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_BaseIGTF.ForeColor = System.Drawing.Color.Firebrick
        Me.Txt_BaseIGTF.Location = New System.Drawing.Point(268, 166)
        Me.Txt_BaseIGTF.Name = "Txt_BaseIGTF"
        Me.Txt_BaseIGTF.Size = New System.Drawing.Size(10, 26)
        Me.Txt_BaseIGTF.TabIndex = 1078
        Me.Txt_BaseIGTF.Text = "0.00"
        Me.Txt_BaseIGTF.Visible = False
        '
        'Txt_Total
        '
        Me.Txt_Total.BackColor = System.Drawing.Color.Transparent
        Me.Txt_Total.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Total.ForeColor = System.Drawing.Color.Firebrick
        Me.Txt_Total.Location = New System.Drawing.Point(68, 51)
        Me.Txt_Total.Name = "Txt_Total"
        Me.Txt_Total.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_Total.Size = New System.Drawing.Size(214, 32)
        Me.Txt_Total.TabIndex = 1064
        Me.Txt_Total.Text = "0,00"
        '
        'Txt_TotalUSD
        '
        Me.Txt_TotalUSD.BackColor = System.Drawing.Color.Transparent
        Me.Txt_TotalUSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TotalUSD.ForeColor = System.Drawing.Color.Firebrick
        Me.Txt_TotalUSD.Location = New System.Drawing.Point(68, 89)
        Me.Txt_TotalUSD.Name = "Txt_TotalUSD"
        Me.Txt_TotalUSD.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_TotalUSD.Size = New System.Drawing.Size(214, 32)
        Me.Txt_TotalUSD.TabIndex = 1110
        Me.Txt_TotalUSD.Text = "0,00"
        '
        'Txt_TotalIGTF_USD
        '
        Me.Txt_TotalIGTF_USD.BackColor = System.Drawing.Color.Transparent
        Me.Txt_TotalIGTF_USD.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TotalIGTF_USD.ForeColor = System.Drawing.Color.Firebrick
        Me.Txt_TotalIGTF_USD.Location = New System.Drawing.Point(68, 49)
        Me.Txt_TotalIGTF_USD.Name = "Txt_TotalIGTF_USD"
        Me.Txt_TotalIGTF_USD.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_TotalIGTF_USD.Size = New System.Drawing.Size(214, 32)
        Me.Txt_TotalIGTF_USD.TabIndex = 1112
        Me.Txt_TotalIGTF_USD.Text = "0,00"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold)
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(6, 51)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(39, 25)
        Me.Label17.TabIndex = 1063
        Me.Label17.Text = "Bs"
        '
        'Txt_TotalIGTF
        '
        Me.Txt_TotalIGTF.BackColor = System.Drawing.Color.Transparent
        Me.Txt_TotalIGTF.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TotalIGTF.ForeColor = System.Drawing.Color.Firebrick
        Me.Txt_TotalIGTF.Location = New System.Drawing.Point(68, 86)
        Me.Txt_TotalIGTF.Name = "Txt_TotalIGTF"
        Me.Txt_TotalIGTF.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_TotalIGTF.Size = New System.Drawing.Size(214, 32)
        Me.Txt_TotalIGTF.TabIndex = 1082
        Me.Txt_TotalIGTF.Text = "0,00"
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.GroupBox5.BorderRadius = 15
        Me.GroupBox5.Controls.Add(Me.Btn_Cancelar)
        Me.GroupBox5.Controls.Add(Me.Btn_borrar)
        Me.GroupBox5.Controls.Add(Me.Btn_Descuento)
        Me.GroupBox5.Controls.Add(Me.Btn_guardar)
        Me.GroupBox5.Controls.Add(Me.Cbo_MotivosNDebito)
        Me.GroupBox5.Controls.Add(Me.txt_comentario)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.Lbl_Motivo)
        Me.GroupBox5.Location = New System.Drawing.Point(4, 520)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(499, 200)
        Me.GroupBox5.TabIndex = 1158
        Me.GroupBox5.TabStop = False
        '
        'Btn_Cancelar
        '
        Me.Btn_Cancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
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
        Me.Btn_Cancelar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Cancelar.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_Cancelar.Location = New System.Drawing.Point(373, 124)
        Me.Btn_Cancelar.MaximumSize = New System.Drawing.Size(116, 70)
        Me.Btn_Cancelar.MinimumSize = New System.Drawing.Size(116, 70)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Cancelar.ShortcutText = "ESC"
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.Size = New System.Drawing.Size(116, 70)
        Me.Btn_Cancelar.TabIndex = 1191
        Me.Btn_Cancelar.Text = "Cancelar"
        Me.Btn_Cancelar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cancelar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Cancelar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Cancelar.UseVisualStyleBackColor = False
        '
        'Btn_borrar
        '
        Me.Btn_borrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Btn_borrar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_borrar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_borrar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_borrar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_borrar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_borrar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_borrar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_borrar.BorderRadius = 20
        Me.Btn_borrar.BorderSize = 1
        Me.Btn_borrar.ButtonImage = My.Resources.Resources.EliminarLinea
        Me.Btn_borrar.Checked = False
        Me.Btn_borrar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_borrar.FlatAppearance.BorderSize = 0
        Me.Btn_borrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_borrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_borrar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_borrar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_borrar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_borrar.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_borrar.Location = New System.Drawing.Point(129, 124)
        Me.Btn_borrar.MaximumSize = New System.Drawing.Size(116, 70)
        Me.Btn_borrar.MinimumSize = New System.Drawing.Size(116, 70)
        Me.Btn_borrar.Name = "Btn_borrar"
        Me.Btn_borrar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_borrar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_borrar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_borrar.ShortcutText = "F4"
        Me.Btn_borrar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_borrar.ShowShortcut = True
        Me.Btn_borrar.Size = New System.Drawing.Size(116, 70)
        Me.Btn_borrar.TabIndex = 1188
        Me.Btn_borrar.Text = "Borrar Linea"
        Me.Btn_borrar.TextColor = System.Drawing.Color.Empty
        Me.Btn_borrar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_borrar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_borrar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_borrar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_borrar.UseVisualStyleBackColor = False
        '
        'Btn_Descuento
        '
        Me.Btn_Descuento.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Btn_Descuento.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Descuento.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Descuento.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Descuento.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Descuento.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Descuento.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Descuento.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Descuento.BorderRadius = 20
        Me.Btn_Descuento.BorderSize = 1
        Me.Btn_Descuento.ButtonImage = My.Resources.Resources.Descuento
        Me.Btn_Descuento.Checked = False
        Me.Btn_Descuento.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Descuento.FlatAppearance.BorderSize = 0
        Me.Btn_Descuento.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Descuento.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Descuento.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Descuento.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Descuento.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Descuento.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_Descuento.Location = New System.Drawing.Point(251, 124)
        Me.Btn_Descuento.MaximumSize = New System.Drawing.Size(116, 70)
        Me.Btn_Descuento.MinimumSize = New System.Drawing.Size(116, 70)
        Me.Btn_Descuento.Name = "Btn_Descuento"
        Me.Btn_Descuento.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Descuento.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Descuento.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Descuento.ShortcutText = "F5"
        Me.Btn_Descuento.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Descuento.ShowShortcut = True
        Me.Btn_Descuento.Size = New System.Drawing.Size(116, 70)
        Me.Btn_Descuento.TabIndex = 1190
        Me.Btn_Descuento.Text = "Aplicar Descuento"
        Me.Btn_Descuento.TextColor = System.Drawing.Color.Empty
        Me.Btn_Descuento.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Descuento.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Descuento.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Descuento.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Descuento.UseVisualStyleBackColor = False
        '
        'Btn_guardar
        '
        Me.Btn_guardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Btn_guardar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_guardar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_guardar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_guardar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_guardar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_guardar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_guardar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_guardar.BorderRadius = 20
        Me.Btn_guardar.BorderSize = 1
        Me.Btn_guardar.ButtonImage = My.Resources.Resources.Guardar
        Me.Btn_guardar.Checked = False
        Me.Btn_guardar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_guardar.FlatAppearance.BorderSize = 0
        Me.Btn_guardar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_guardar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_guardar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_guardar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_guardar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_guardar.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_guardar.Location = New System.Drawing.Point(7, 124)
        Me.Btn_guardar.MaximumSize = New System.Drawing.Size(116, 70)
        Me.Btn_guardar.MinimumSize = New System.Drawing.Size(116, 70)
        Me.Btn_guardar.Name = "Btn_guardar"
        Me.Btn_guardar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_guardar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_guardar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_guardar.ShortcutText = "F2"
        Me.Btn_guardar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_guardar.ShowShortcut = True
        Me.Btn_guardar.Size = New System.Drawing.Size(116, 70)
        Me.Btn_guardar.TabIndex = 1189
        Me.Btn_guardar.Text = "Guardar"
        Me.Btn_guardar.TextColor = System.Drawing.Color.Empty
        Me.Btn_guardar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_guardar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_guardar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_guardar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_guardar.UseVisualStyleBackColor = False
        '
        'Cbo_MotivosNDebito
        '
        Me.Cbo_MotivosNDebito.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_MotivosNDebito.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cbo_MotivosNDebito.FormattingEnabled = True
        Me.Cbo_MotivosNDebito.Location = New System.Drawing.Point(70, 12)
        Me.Cbo_MotivosNDebito.Name = "Cbo_MotivosNDebito"
        Me.Cbo_MotivosNDebito.Size = New System.Drawing.Size(295, 21)
        Me.Cbo_MotivosNDebito.TabIndex = 1102
        '
        'txt_comentario
        '
        '
        '
        '
        Me.txt_comentario.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_comentario.Border.Class = "TextBoxBorder"
        Me.txt_comentario.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_comentario.FocusHighlightColor = System.Drawing.Color.Navy
        Me.txt_comentario.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_comentario.ForeColor = System.Drawing.Color.Black
        Me.txt_comentario.Location = New System.Drawing.Point(7, 59)
        Me.txt_comentario.MaxLength = 100
        Me.txt_comentario.Multiline = True
        Me.txt_comentario.Name = "txt_comentario"
        Me.txt_comentario.Size = New System.Drawing.Size(360, 60)
        Me.txt_comentario.TabIndex = 1114
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(9, 41)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(86, 16)
        Me.Label6.TabIndex = 1115
        Me.Label6.Text = "Comentario"
        '
        'Lbl_Motivo
        '
        Me.Lbl_Motivo.AutoSize = True
        Me.Lbl_Motivo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Motivo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_Motivo.Location = New System.Drawing.Point(11, 13)
        Me.Lbl_Motivo.Name = "Lbl_Motivo"
        Me.Lbl_Motivo.Size = New System.Drawing.Size(53, 16)
        Me.Lbl_Motivo.TabIndex = 1101
        Me.Lbl_Motivo.Text = "Motivo"
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Buscarproducto)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_CambiarListaPrecios)
        Me.ColorGroupBox1.Controls.Add(Me.Label8)
        Me.ColorGroupBox1.Controls.Add(Me.Cbo_TipoNotaDebito)
        Me.ColorGroupBox1.Controls.Add(Me.Cmb_Alm)
        Me.ColorGroupBox1.Controls.Add(Me.Label29)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_NombreListaPrecios)
        Me.ColorGroupBox1.Controls.Add(Me.Label27)
        Me.ColorGroupBox1.Controls.Add(Me.Label16)
        Me.ColorGroupBox1.Controls.Add(Me.txt_factura)
        Me.ColorGroupBox1.Controls.Add(Me.Label1)
        Me.ColorGroupBox1.Controls.Add(Me.txt_barra)
        Me.ColorGroupBox1.Controls.Add(Me.Label15)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(4, 3)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(351, 173)
        Me.ColorGroupBox1.TabIndex = 1116
        Me.ColorGroupBox1.TabStop = False
        '
        'Btn_CambiarListaPrecios
        '
        Me.Btn_CambiarListaPrecios.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_CambiarListaPrecios.BackColor = System.Drawing.Color.Transparent
        Me.Btn_CambiarListaPrecios.BackgroundColor = System.Drawing.Color.White
        Me.Btn_CambiarListaPrecios.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_CambiarListaPrecios.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_CambiarListaPrecios.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_CambiarListaPrecios.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_CambiarListaPrecios.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CambiarListaPrecios.BorderRadius = 5
        Me.Btn_CambiarListaPrecios.BorderSize = 1
        Me.Btn_CambiarListaPrecios.ButtonImage = CType(resources.GetObject("Btn_CambiarListaPrecios.ButtonImage"), System.Drawing.Image)
        Me.Btn_CambiarListaPrecios.Checked = False
        Me.Btn_CambiarListaPrecios.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_CambiarListaPrecios.FlatAppearance.BorderSize = 0
        Me.Btn_CambiarListaPrecios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_CambiarListaPrecios.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_CambiarListaPrecios.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CambiarListaPrecios.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleCenter
        Me.Btn_CambiarListaPrecios.ImageSizeCustom = New System.Drawing.Size(18, 18)
        Me.Btn_CambiarListaPrecios.Location = New System.Drawing.Point(314, 80)
        Me.Btn_CambiarListaPrecios.MaximumSize = New System.Drawing.Size(25, 25)
        Me.Btn_CambiarListaPrecios.MinimumSize = New System.Drawing.Size(25, 25)
        Me.Btn_CambiarListaPrecios.Name = "Btn_CambiarListaPrecios"
        Me.Btn_CambiarListaPrecios.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_CambiarListaPrecios.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_CambiarListaPrecios.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_CambiarListaPrecios.ShortcutText = ""
        Me.Btn_CambiarListaPrecios.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_CambiarListaPrecios.ShowShortcut = False
        Me.Btn_CambiarListaPrecios.Size = New System.Drawing.Size(25, 25)
        Me.Btn_CambiarListaPrecios.TabIndex = 1198
        Me.Btn_CambiarListaPrecios.TextColor = System.Drawing.Color.Empty
        Me.Btn_CambiarListaPrecios.TextColorChecked = System.Drawing.Color.White
        Me.Btn_CambiarListaPrecios.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_CambiarListaPrecios.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_CambiarListaPrecios.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_CambiarListaPrecios.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(5, 10)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(148, 16)
        Me.Label8.TabIndex = 1115
        Me.Label8.Text = "Tipo Nota de Débito"
        '
        'Cbo_TipoNotaDebito
        '
        Me.Cbo_TipoNotaDebito.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Cbo_TipoNotaDebito.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_TipoNotaDebito.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Cbo_TipoNotaDebito.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_TipoNotaDebito.ForeColor = System.Drawing.Color.Black
        Me.Cbo_TipoNotaDebito.FormattingEnabled = True
        Me.Cbo_TipoNotaDebito.Location = New System.Drawing.Point(163, 6)
        Me.Cbo_TipoNotaDebito.Name = "Cbo_TipoNotaDebito"
        Me.Cbo_TipoNotaDebito.Size = New System.Drawing.Size(139, 24)
        Me.Cbo_TipoNotaDebito.TabIndex = 1114
        '
        'Cmb_Alm
        '
        Me.Cmb_Alm.DisplayMember = "Text"
        Me.Cmb_Alm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Alm.DropDownWidth = 268
        Me.Cmb_Alm.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmb_Alm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Cmb_Alm.FormattingEnabled = True
        Me.Cmb_Alm.ItemHeight = 15
        Me.Cmb_Alm.Location = New System.Drawing.Point(163, 56)
        Me.Cmb_Alm.Name = "Cmb_Alm"
        Me.Cmb_Alm.Size = New System.Drawing.Size(176, 23)
        Me.Cmb_Alm.TabIndex = 1113
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label29.Location = New System.Drawing.Point(5, 60)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(106, 15)
        Me.Label29.TabIndex = 1112
        Me.Label29.Text = "Almacen [Alt+A]"
        '
        'Txt_NombreListaPrecios
        '
        '
        '
        '
        Me.Txt_NombreListaPrecios.BackColor = System.Drawing.Color.White
        Me.Txt_NombreListaPrecios.Border.Class = "TextBoxBorder"
        Me.Txt_NombreListaPrecios.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_NombreListaPrecios.Enabled = False
        Me.Txt_NombreListaPrecios.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_NombreListaPrecios.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_NombreListaPrecios.ForeColor = System.Drawing.Color.Black
        Me.Txt_NombreListaPrecios.Location = New System.Drawing.Point(163, 83)
        Me.Txt_NombreListaPrecios.MaxLength = 100
        Me.Txt_NombreListaPrecios.Name = "Txt_NombreListaPrecios"
        Me.Txt_NombreListaPrecios.Size = New System.Drawing.Size(149, 21)
        Me.Txt_NombreListaPrecios.TabIndex = 1109
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label27.Location = New System.Drawing.Point(5, 86)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(156, 15)
        Me.Label27.TabIndex = 1111
        Me.Label27.Text = "Lista de Precios [Crl+L]"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(5, 34)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(145, 16)
        Me.Label16.TabIndex = 1066
        Me.Label16.Text = "Factura Afectada N°"
        '
        'txt_factura
        '
        Me.txt_factura.Border.Class = "TextBoxBorder"
        Me.txt_factura.FocusHighlightColor = System.Drawing.Color.Navy
        Me.txt_factura.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_factura.ForeColor = System.Drawing.Color.Red
        Me.txt_factura.Location = New System.Drawing.Point(163, 33)
        Me.txt_factura.MaxLength = 50
        Me.txt_factura.Name = "txt_factura"
        Me.txt_factura.Size = New System.Drawing.Size(139, 20)
        Me.txt_factura.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(4, 119)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(211, 16)
        Me.Label1.TabIndex = 1040
        Me.Label1.Text = "Cód. de Barra/Cód, Producto/"
        '
        'txt_barra
        '
        Me.txt_barra.Border.Class = "TextBoxBorder"
        Me.txt_barra.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_barra.Location = New System.Drawing.Point(5, 139)
        Me.txt_barra.MaxLength = 16
        Me.txt_barra.Name = "txt_barra"
        Me.txt_barra.ShortcutsEnabled = False
        Me.txt_barra.Size = New System.Drawing.Size(343, 29)
        Me.txt_barra.TabIndex = 1039
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Red
        Me.Label15.Location = New System.Drawing.Point(307, 33)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(32, 13)
        Me.Label15.TabIndex = 1067
        Me.Label15.Text = "<-F5"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuTacladoEnPantalla})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(176, 26)
        '
        'MenuTacladoEnPantalla
        '
        Me.MenuTacladoEnPantalla.Image = My.Resources.Resources.Teclado3
        Me.MenuTacladoEnPantalla.Name = "MenuTacladoEnPantalla"
        Me.MenuTacladoEnPantalla.Size = New System.Drawing.Size(175, 22)
        Me.MenuTacladoEnPantalla.Text = "Teclado en Pantalla"
        '
        'Frm_NotaDebito
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.ColorGroupBox5)
        Me.Controls.Add(Me.ColorGroupBox4)
        Me.Controls.Add(Me.ColorGroupBox3)
        Me.Controls.Add(Me.ColorGroupBox2)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Controls.Add(Me.grd_articulos)
        Me.Controls.Add(Me.Mensaje)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1234, 768)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1024, 768)
        Me.Name = "Frm_NotaDebito"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = "Nota de débito "
        Me.Mensaje.ResumeLayout(False)
        Me.Mensaje.PerformLayout()
        CType(Me.grd_articulos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ColorGroupBox5.ResumeLayout(False)
        Me.ColorGroupBox5.PerformLayout()
        Me.ColorGroupBox4.ResumeLayout(False)
        Me.ColorGroupBox4.PerformLayout()
        Me.ColorGroupBox3.ResumeLayout(False)
        Me.ColorGroupBox3.PerformLayout()
        Me.ColorGroupBox2.ResumeLayout(False)
        Me.ColorGroupBox2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ColorGroupBox1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
