Partial Class Frm_NotaCredito
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_NotaCredito))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Mensaje = New System.Windows.Forms.StatusStrip()
        Me.Etiqueta = New System.Windows.Forms.ToolStripStatusLabel()
        Me.grd_articulos = New System.Windows.Forms.DataGridView()
        Me.ColorGroupBox5 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Lbl_NumNotaCredito = New System.Windows.Forms.Label()
        Me.lblfecha = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.lblhora = New System.Windows.Forms.Label()
        Me.Cbo_MonedaVisualizacion = New System.Windows.Forms.ComboBox()
        Me.Chk_NCManual = New System.Windows.Forms.CheckBox()
        Me.Chk_DevolucionNotaEntrega = New System.Windows.Forms.CheckBox()
        Me.Lbl_NumNCFiscal = New System.Windows.Forms.Label()
        Me.ColorGroupBox4 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_cedula = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_nombre = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_telefono = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_direccion = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lbl_idcliente = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ColorGroupBox3 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_Buscarproducto = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txt_barra = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Cbo_TipoNotaCredito = New System.Windows.Forms.ComboBox()
        Me.txt_factura = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.GroupBox5 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_guardar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Cbo_MotivosNCredito = New System.Windows.Forms.ComboBox()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Lbl_Motivo = New System.Windows.Forms.Label()
        Me.Btn_borrar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txt_comentario = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txt_cantidad = New DevComponents.DotNetBar.LabelX()
        Me.ColorGroupBox2 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Txt_subtotalUSD = New DevComponents.DotNetBar.LabelX()
        Me.Txt_subtotal = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Descuento = New DevComponents.DotNetBar.LabelX()
        Me.Txt_DescuentoUSD = New DevComponents.DotNetBar.LabelX()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Txt_IGTF = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Retencion = New DevComponents.DotNetBar.LabelX()
        Me.Txt_IGTF_USD = New DevComponents.DotNetBar.LabelX()
        Me.Txt_Iva = New DevComponents.DotNetBar.LabelX()
        Me.Txt_IvaUSD = New DevComponents.DotNetBar.LabelX()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Txt_RetencionUSD = New DevComponents.DotNetBar.LabelX()
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Txt_totalCOP = New DevComponents.DotNetBar.LabelX()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Txt_BaseIGTF = New DevComponents.DotNetBar.LabelX()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Txt_Total = New DevComponents.DotNetBar.LabelX()
        Me.Txt_TotalUSD = New DevComponents.DotNetBar.LabelX()
        Me.Txt_TotalIGTF = New DevComponents.DotNetBar.LabelX()
        Me.Txt_TotalIGTF_USD = New DevComponents.DotNetBar.LabelX()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuTacladoEnPantalla = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mensaje.SuspendLayout()
        CType(Me.grd_articulos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ColorGroupBox5.SuspendLayout()
        Me.ColorGroupBox4.SuspendLayout()
        Me.ColorGroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.ColorGroupBox2.SuspendLayout()
        Me.ColorGroupBox1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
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
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        Me.grd_articulos.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grd_articulos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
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
        Me.grd_articulos.Location = New System.Drawing.Point(3, 179)
        Me.grd_articulos.MultiSelect = False
        Me.grd_articulos.Name = "grd_articulos"
        Me.grd_articulos.ReadOnly = True
        Me.grd_articulos.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.grd_articulos.RowHeadersVisible = False
        Me.grd_articulos.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grd_articulos.Size = New System.Drawing.Size(1001, 284)
        Me.grd_articulos.TabIndex = 1073
        '
        'ColorGroupBox5
        '
        Me.ColorGroupBox5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColorGroupBox5.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox5.BorderRadius = 15
        Me.ColorGroupBox5.Controls.Add(Me.Label26)
        Me.ColorGroupBox5.Controls.Add(Me.Label11)
        Me.ColorGroupBox5.Controls.Add(Me.Label12)
        Me.ColorGroupBox5.Controls.Add(Me.Label13)
        Me.ColorGroupBox5.Controls.Add(Me.Lbl_NumNotaCredito)
        Me.ColorGroupBox5.Controls.Add(Me.lblfecha)
        Me.ColorGroupBox5.Controls.Add(Me.Label25)
        Me.ColorGroupBox5.Controls.Add(Me.lblhora)
        Me.ColorGroupBox5.Controls.Add(Me.Cbo_MonedaVisualizacion)
        Me.ColorGroupBox5.Controls.Add(Me.Chk_NCManual)
        Me.ColorGroupBox5.Controls.Add(Me.Chk_DevolucionNotaEntrega)
        Me.ColorGroupBox5.Controls.Add(Me.Lbl_NumNCFiscal)
        Me.ColorGroupBox5.Location = New System.Drawing.Point(755, 2)
        Me.ColorGroupBox5.Name = "ColorGroupBox5"
        Me.ColorGroupBox5.Size = New System.Drawing.Size(251, 173)
        Me.ColorGroupBox5.TabIndex = 1159
        Me.ColorGroupBox5.TabStop = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label26.Location = New System.Drawing.Point(5, 8)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(136, 16)
        Me.Label26.TabIndex = 1087
        Me.Label26.Text = "Nota de Crédito N°"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(5, 29)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(132, 16)
        Me.Label11.TabIndex = 1048
        Me.Label11.Text = "Nota Créd.POS N°"
        Me.Label11.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(5, 50)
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
        Me.Label13.Location = New System.Drawing.Point(5, 71)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 16)
        Me.Label13.TabIndex = 1050
        Me.Label13.Text = "Hora"
        '
        'Lbl_NumNotaCredito
        '
        Me.Lbl_NumNotaCredito.AutoSize = True
        Me.Lbl_NumNotaCredito.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_NumNotaCredito.ForeColor = System.Drawing.Color.Red
        Me.Lbl_NumNotaCredito.Location = New System.Drawing.Point(141, 29)
        Me.Lbl_NumNotaCredito.Name = "Lbl_NumNotaCredito"
        Me.Lbl_NumNotaCredito.Size = New System.Drawing.Size(71, 16)
        Me.Lbl_NumNotaCredito.TabIndex = 1051
        Me.Lbl_NumNotaCredito.Text = "00000001"
        Me.Lbl_NumNotaCredito.Visible = False
        '
        'lblfecha
        '
        Me.lblfecha.AutoSize = True
        Me.lblfecha.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblfecha.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.lblfecha.Location = New System.Drawing.Point(131, 49)
        Me.lblfecha.Name = "lblfecha"
        Me.lblfecha.Size = New System.Drawing.Size(81, 16)
        Me.lblfecha.TabIndex = 1052
        Me.lblfecha.Text = "01/01/1900"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Label25.Location = New System.Drawing.Point(7, 150)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(159, 16)
        Me.Label25.TabIndex = 1106
        Me.Label25.Text = "Moneda Visualización"
        '
        'lblhora
        '
        Me.lblhora.AutoSize = True
        Me.lblhora.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhora.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.lblhora.Location = New System.Drawing.Point(116, 71)
        Me.lblhora.Name = "lblhora"
        Me.lblhora.Size = New System.Drawing.Size(96, 16)
        Me.lblhora.TabIndex = 1053
        Me.lblhora.Text = "12:00:00 p.m."
        '
        'Cbo_MonedaVisualizacion
        '
        Me.Cbo_MonedaVisualizacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_MonedaVisualizacion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cbo_MonedaVisualizacion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Cbo_MonedaVisualizacion.FormattingEnabled = True
        Me.Cbo_MonedaVisualizacion.Items.AddRange(New Object() {"Bs", "USD"})
        Me.Cbo_MonedaVisualizacion.Location = New System.Drawing.Point(172, 148)
        Me.Cbo_MonedaVisualizacion.Name = "Cbo_MonedaVisualizacion"
        Me.Cbo_MonedaVisualizacion.Size = New System.Drawing.Size(71, 21)
        Me.Cbo_MonedaVisualizacion.TabIndex = 1105
        '
        'Chk_NCManual
        '
        Me.Chk_NCManual.AutoSize = True
        Me.Chk_NCManual.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Chk_NCManual.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Chk_NCManual.ForeColor = System.Drawing.Color.Red
        Me.Chk_NCManual.Location = New System.Drawing.Point(5, 94)
        Me.Chk_NCManual.Name = "Chk_NCManual"
        Me.Chk_NCManual.Size = New System.Drawing.Size(179, 20)
        Me.Chk_NCManual.TabIndex = 1077
        Me.Chk_NCManual.Text = "Nota Crédito manual   "
        Me.Chk_NCManual.UseVisualStyleBackColor = True
        Me.Chk_NCManual.Visible = False
        '
        'Chk_DevolucionNotaEntrega
        '
        Me.Chk_DevolucionNotaEntrega.AutoSize = True
        Me.Chk_DevolucionNotaEntrega.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Chk_DevolucionNotaEntrega.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Chk_DevolucionNotaEntrega.ForeColor = System.Drawing.Color.Red
        Me.Chk_DevolucionNotaEntrega.Location = New System.Drawing.Point(2, 94)
        Me.Chk_DevolucionNotaEntrega.Name = "Chk_DevolucionNotaEntrega"
        Me.Chk_DevolucionNotaEntrega.Size = New System.Drawing.Size(199, 20)
        Me.Chk_DevolucionNotaEntrega.TabIndex = 1090
        Me.Chk_DevolucionNotaEntrega.Text = "Devolución Nota Entrega"
        Me.Chk_DevolucionNotaEntrega.UseVisualStyleBackColor = True
        Me.Chk_DevolucionNotaEntrega.Visible = False
        '
        'Lbl_NumNCFiscal
        '
        Me.Lbl_NumNCFiscal.AutoSize = True
        Me.Lbl_NumNCFiscal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_NumNCFiscal.ForeColor = System.Drawing.Color.Red
        Me.Lbl_NumNCFiscal.Location = New System.Drawing.Point(141, 8)
        Me.Lbl_NumNCFiscal.Name = "Lbl_NumNCFiscal"
        Me.Lbl_NumNCFiscal.Size = New System.Drawing.Size(71, 16)
        Me.Lbl_NumNCFiscal.TabIndex = 1088
        Me.Lbl_NumNCFiscal.Text = "00000001"
        '
        'ColorGroupBox4
        '
        Me.ColorGroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColorGroupBox4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox4.BorderRadius = 15
        Me.ColorGroupBox4.Controls.Add(Me.Label2)
        Me.ColorGroupBox4.Controls.Add(Me.txt_cedula)
        Me.ColorGroupBox4.Controls.Add(Me.txt_nombre)
        Me.ColorGroupBox4.Controls.Add(Me.txt_telefono)
        Me.ColorGroupBox4.Controls.Add(Me.txt_direccion)
        Me.ColorGroupBox4.Controls.Add(Me.lbl_idcliente)
        Me.ColorGroupBox4.Controls.Add(Me.Label3)
        Me.ColorGroupBox4.Controls.Add(Me.Label4)
        Me.ColorGroupBox4.Controls.Add(Me.Label5)
        Me.ColorGroupBox4.Location = New System.Drawing.Point(355, 2)
        Me.ColorGroupBox4.Name = "ColorGroupBox4"
        Me.ColorGroupBox4.Size = New System.Drawing.Size(396, 173)
        Me.ColorGroupBox4.TabIndex = 1159
        Me.ColorGroupBox4.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(6, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 1041
        Me.Label2.Text = "Cédula/Rif"
        '
        'txt_cedula
        '
        '
        '
        '
        Me.txt_cedula.Border.Class = "TextBoxBorder"
        Me.txt_cedula.BackColor = System.Drawing.Color.White
        Me.txt_cedula.Enabled = False
        Me.txt_cedula.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_cedula.Location = New System.Drawing.Point(92, 5)
        Me.txt_cedula.MaxLength = 12
        Me.txt_cedula.Name = "txt_cedula"
        Me.txt_cedula.ReadOnly = True
        Me.txt_cedula.ShortcutsEnabled = False
        Me.txt_cedula.Size = New System.Drawing.Size(173, 26)
        Me.txt_cedula.TabIndex = 1038
        Me.txt_cedula.TabStop = False
        Me.txt_cedula.Text = " "
        '
        'txt_nombre
        '
        Me.txt_nombre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txt_nombre.Border.Class = "TextBoxBorder"
        Me.txt_nombre.BackColor = System.Drawing.Color.White
        Me.txt_nombre.Enabled = False
        Me.txt_nombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_nombre.Location = New System.Drawing.Point(92, 32)
        Me.txt_nombre.Multiline = True
        Me.txt_nombre.Name = "txt_nombre"
        Me.txt_nombre.ReadOnly = True
        Me.txt_nombre.ShortcutsEnabled = False
        Me.txt_nombre.Size = New System.Drawing.Size(298, 52)
        Me.txt_nombre.TabIndex = 1045
        Me.txt_nombre.WatermarkColor = System.Drawing.SystemColors.ButtonHighlight
        '
        'txt_telefono
        '
        '
        '
        '
        Me.txt_telefono.Border.Class = "TextBoxBorder"
        Me.txt_telefono.BackColor = System.Drawing.Color.White
        Me.txt_telefono.Enabled = False
        Me.txt_telefono.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_telefono.Location = New System.Drawing.Point(92, 144)
        Me.txt_telefono.Multiline = True
        Me.txt_telefono.Name = "txt_telefono"
        Me.txt_telefono.ReadOnly = True
        Me.txt_telefono.Size = New System.Drawing.Size(150, 26)
        Me.txt_telefono.TabIndex = 1047
        Me.txt_telefono.Visible = False
        '
        'txt_direccion
        '
        Me.txt_direccion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txt_direccion.Border.Class = "TextBoxBorder"
        Me.txt_direccion.BackColor = System.Drawing.Color.White
        Me.txt_direccion.Enabled = False
        Me.txt_direccion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_direccion.Location = New System.Drawing.Point(92, 85)
        Me.txt_direccion.Multiline = True
        Me.txt_direccion.Name = "txt_direccion"
        Me.txt_direccion.ReadOnly = True
        Me.txt_direccion.Size = New System.Drawing.Size(298, 58)
        Me.txt_direccion.TabIndex = 1046
        '
        'lbl_idcliente
        '
        Me.lbl_idcliente.AutoSize = True
        Me.lbl_idcliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_idcliente.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.lbl_idcliente.Location = New System.Drawing.Point(271, 10)
        Me.lbl_idcliente.Name = "lbl_idcliente"
        Me.lbl_idcliente.Size = New System.Drawing.Size(55, 16)
        Me.lbl_idcliente.TabIndex = 1054
        Me.lbl_idcliente.Text = "Cliente"
        Me.lbl_idcliente.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(6, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 16)
        Me.Label3.TabIndex = 1042
        Me.Label3.Text = "Nombre"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(6, 149)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 16)
        Me.Label4.TabIndex = 1043
        Me.Label4.Text = "Teléfono"
        Me.Label4.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(6, 85)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 16)
        Me.Label5.TabIndex = 1044
        Me.Label5.Text = "Dirección"
        '
        'ColorGroupBox3
        '
        Me.ColorGroupBox3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox3.BorderRadius = 15
        Me.ColorGroupBox3.Controls.Add(Me.Btn_Buscarproducto)
        Me.ColorGroupBox3.Controls.Add(Me.Label17)
        Me.ColorGroupBox3.Controls.Add(Me.txt_barra)
        Me.ColorGroupBox3.Controls.Add(Me.Label1)
        Me.ColorGroupBox3.Controls.Add(Me.Label16)
        Me.ColorGroupBox3.Controls.Add(Me.Label15)
        Me.ColorGroupBox3.Controls.Add(Me.Cbo_TipoNotaCredito)
        Me.ColorGroupBox3.Controls.Add(Me.txt_factura)
        Me.ColorGroupBox3.Location = New System.Drawing.Point(3, 2)
        Me.ColorGroupBox3.Name = "ColorGroupBox3"
        Me.ColorGroupBox3.Size = New System.Drawing.Size(350, 173)
        Me.ColorGroupBox3.TabIndex = 1158
        Me.ColorGroupBox3.TabStop = False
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
        Me.Btn_Buscarproducto.Location = New System.Drawing.Point(212, 109)
        Me.Btn_Buscarproducto.Name = "Btn_Buscarproducto"
        Me.Btn_Buscarproducto.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Buscarproducto.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Buscarproducto.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.BottomLeft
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
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(6, 12)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(116, 16)
        Me.Label17.TabIndex = 1070
        Me.Label17.Text = "Nota de Crédito"
        '
        'txt_barra
        '
        '
        '
        '
        Me.txt_barra.Border.Class = "TextBoxBorder"
        Me.txt_barra.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_barra.Location = New System.Drawing.Point(13, 138)
        Me.txt_barra.MaxLength = 16
        Me.txt_barra.Name = "txt_barra"
        Me.txt_barra.ShortcutsEnabled = False
        Me.txt_barra.Size = New System.Drawing.Size(322, 29)
        Me.txt_barra.TabIndex = 1039
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(3, 119)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(211, 16)
        Me.Label1.TabIndex = 1040
        Me.Label1.Text = "Cód. de Barra/Cód. Producto/"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(6, 34)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(145, 16)
        Me.Label16.TabIndex = 1066
        Me.Label16.Text = "Factura Afectada N°"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Red
        Me.Label15.Location = New System.Drawing.Point(279, 35)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(32, 13)
        Me.Label15.TabIndex = 1067
        Me.Label15.Text = "<-F5"
        '
        'Cbo_TipoNotaCredito
        '
        Me.Cbo_TipoNotaCredito.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Cbo_TipoNotaCredito.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_TipoNotaCredito.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Cbo_TipoNotaCredito.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_TipoNotaCredito.ForeColor = System.Drawing.Color.Black
        Me.Cbo_TipoNotaCredito.FormattingEnabled = True
        Me.Cbo_TipoNotaCredito.Location = New System.Drawing.Point(154, 8)
        Me.Cbo_TipoNotaCredito.Name = "Cbo_TipoNotaCredito"
        Me.Cbo_TipoNotaCredito.Size = New System.Drawing.Size(123, 24)
        Me.Cbo_TipoNotaCredito.TabIndex = 0
        '
        'txt_factura
        '
        '
        '
        '
        Me.txt_factura.Border.Class = "TextBoxBorder"
        Me.txt_factura.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_factura.ForeColor = System.Drawing.Color.Red
        Me.txt_factura.Location = New System.Drawing.Point(154, 33)
        Me.txt_factura.MaxLength = 50
        Me.txt_factura.Name = "txt_factura"
        Me.txt_factura.Size = New System.Drawing.Size(123, 20)
        Me.txt_factura.TabIndex = 1
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.GroupBox5.BorderRadius = 15
        Me.GroupBox5.Controls.Add(Me.Btn_guardar)
        Me.GroupBox5.Controls.Add(Me.Cbo_MotivosNCredito)
        Me.GroupBox5.Controls.Add(Me.Btn_Cancelar)
        Me.GroupBox5.Controls.Add(Me.Lbl_Motivo)
        Me.GroupBox5.Controls.Add(Me.Btn_borrar)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.txt_comentario)
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Controls.Add(Me.txt_cantidad)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 469)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(499, 215)
        Me.GroupBox5.TabIndex = 1157
        Me.GroupBox5.TabStop = False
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
        Me.Btn_guardar.Location = New System.Drawing.Point(7, 142)
        Me.Btn_guardar.MaximumSize = New System.Drawing.Size(116, 70)
        Me.Btn_guardar.MinimumSize = New System.Drawing.Size(116, 70)
        Me.Btn_guardar.Name = "Btn_guardar"
        Me.Btn_guardar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_guardar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_guardar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.Left
        Me.Btn_guardar.ShortcutText = "F2"
        Me.Btn_guardar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_guardar.ShowShortcut = True
        Me.Btn_guardar.Size = New System.Drawing.Size(116, 70)
        Me.Btn_guardar.TabIndex = 1176
        Me.Btn_guardar.Text = "Guardar"
        Me.Btn_guardar.TextColor = System.Drawing.Color.Empty
        Me.Btn_guardar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_guardar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_guardar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_guardar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_guardar.UseVisualStyleBackColor = False
        '
        'Cbo_MotivosNCredito
        '
        Me.Cbo_MotivosNCredito.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_MotivosNCredito.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cbo_MotivosNCredito.FormattingEnabled = True
        Me.Cbo_MotivosNCredito.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cbo_MotivosNCredito.Location = New System.Drawing.Point(101, 39)
        Me.Cbo_MotivosNCredito.Name = "Cbo_MotivosNCredito"
        Me.Cbo_MotivosNCredito.Size = New System.Drawing.Size(265, 21)
        Me.Cbo_MotivosNCredito.TabIndex = 1161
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
        Me.Btn_Cancelar.Location = New System.Drawing.Point(251, 142)
        Me.Btn_Cancelar.MaximumSize = New System.Drawing.Size(116, 70)
        Me.Btn_Cancelar.MinimumSize = New System.Drawing.Size(116, 70)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.Left
        Me.Btn_Cancelar.ShortcutText = "ESC"
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.Size = New System.Drawing.Size(116, 70)
        Me.Btn_Cancelar.TabIndex = 1175
        Me.Btn_Cancelar.Text = "Cancelar"
        Me.Btn_Cancelar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cancelar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Cancelar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Cancelar.UseVisualStyleBackColor = False
        '
        'Lbl_Motivo
        '
        Me.Lbl_Motivo.AutoSize = True
        Me.Lbl_Motivo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Motivo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_Motivo.Location = New System.Drawing.Point(6, 40)
        Me.Lbl_Motivo.Name = "Lbl_Motivo"
        Me.Lbl_Motivo.Size = New System.Drawing.Size(53, 16)
        Me.Lbl_Motivo.TabIndex = 1162
        Me.Lbl_Motivo.Text = "Motivo"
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
        Me.Btn_borrar.Location = New System.Drawing.Point(129, 142)
        Me.Btn_borrar.MaximumSize = New System.Drawing.Size(116, 70)
        Me.Btn_borrar.MinimumSize = New System.Drawing.Size(116, 70)
        Me.Btn_borrar.Name = "Btn_borrar"
        Me.Btn_borrar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_borrar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_borrar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.Left
        Me.Btn_borrar.ShortcutText = "F3"
        Me.Btn_borrar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_borrar.ShowShortcut = True
        Me.Btn_borrar.Size = New System.Drawing.Size(116, 70)
        Me.Btn_borrar.TabIndex = 1174
        Me.Btn_borrar.Text = "Borrar Linea"
        Me.Btn_borrar.TextColor = System.Drawing.Color.Empty
        Me.Btn_borrar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_borrar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_borrar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_borrar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_borrar.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(6, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 20)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Articulos"
        '
        'txt_comentario
        '
        '
        '
        '
        Me.txt_comentario.Border.Class = "TextBoxBorder"
        Me.txt_comentario.BackColor = System.Drawing.Color.White
        Me.txt_comentario.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_comentario.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_comentario.ForeColor = System.Drawing.Color.Black
        Me.txt_comentario.Location = New System.Drawing.Point(6, 84)
        Me.txt_comentario.MaxLength = 100
        Me.txt_comentario.Multiline = True
        Me.txt_comentario.Name = "txt_comentario"
        Me.txt_comentario.Size = New System.Drawing.Size(360, 50)
        Me.txt_comentario.TabIndex = 1051
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(6, 64)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(86, 16)
        Me.Label18.TabIndex = 1052
        Me.Label18.Text = "Comentario"
        '
        'txt_cantidad
        '
        Me.txt_cantidad.BackColor = System.Drawing.Color.Transparent
        Me.txt_cantidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_cantidad.ForeColor = System.Drawing.Color.Black
        Me.txt_cantidad.Location = New System.Drawing.Point(101, 11)
        Me.txt_cantidad.Name = "txt_cantidad"
        Me.txt_cantidad.Size = New System.Drawing.Size(129, 26)
        Me.txt_cantidad.TabIndex = 27
        Me.txt_cantidad.Text = "0"
        '
        'ColorGroupBox2
        '
        Me.ColorGroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColorGroupBox2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox2.BorderRadius = 15
        Me.ColorGroupBox2.Controls.Add(Me.Label7)
        Me.ColorGroupBox2.Controls.Add(Me.Txt_subtotalUSD)
        Me.ColorGroupBox2.Controls.Add(Me.Txt_subtotal)
        Me.ColorGroupBox2.Controls.Add(Me.Txt_Descuento)
        Me.ColorGroupBox2.Controls.Add(Me.Txt_DescuentoUSD)
        Me.ColorGroupBox2.Controls.Add(Me.Label20)
        Me.ColorGroupBox2.Controls.Add(Me.Label8)
        Me.ColorGroupBox2.Controls.Add(Me.Label19)
        Me.ColorGroupBox2.Controls.Add(Me.Txt_IGTF)
        Me.ColorGroupBox2.Controls.Add(Me.Txt_Retencion)
        Me.ColorGroupBox2.Controls.Add(Me.Txt_IGTF_USD)
        Me.ColorGroupBox2.Controls.Add(Me.Txt_Iva)
        Me.ColorGroupBox2.Controls.Add(Me.Txt_IvaUSD)
        Me.ColorGroupBox2.Controls.Add(Me.Label9)
        Me.ColorGroupBox2.Controls.Add(Me.Txt_RetencionUSD)
        Me.ColorGroupBox2.Location = New System.Drawing.Point(511, 469)
        Me.ColorGroupBox2.Name = "ColorGroupBox2"
        Me.ColorGroupBox2.Size = New System.Drawing.Size(199, 215)
        Me.ColorGroupBox2.TabIndex = 1115
        Me.ColorGroupBox2.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(6, 11)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(70, 18)
        Me.Label7.TabIndex = 1058
        Me.Label7.Text = "Subtotal"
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
        Me.Txt_subtotalUSD.TabIndex = 1107
        Me.Txt_subtotalUSD.Text = "0,00"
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
        Me.Txt_subtotal.TabIndex = 1057
        Me.Txt_subtotal.Text = "0,00"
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
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(6, 122)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(84, 18)
        Me.Label20.TabIndex = 1100
        Me.Label20.Text = "Retención"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(6, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(89, 18)
        Me.Label8.TabIndex = 1060
        Me.Label8.Text = "Descuento"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(6, 160)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(45, 18)
        Me.Label19.TabIndex = 1080
        Me.Label19.Text = "IGTF"
        '
        'Txt_IGTF
        '
        Me.Txt_IGTF.BackColor = System.Drawing.Color.Transparent
        Me.Txt_IGTF.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Txt_IGTF.ForeColor = System.Drawing.Color.Black
        Me.Txt_IGTF.Location = New System.Drawing.Point(6, 176)
        Me.Txt_IGTF.Name = "Txt_IGTF"
        Me.Txt_IGTF.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_IGTF.Size = New System.Drawing.Size(183, 19)
        Me.Txt_IGTF.TabIndex = 1079
        Me.Txt_IGTF.Text = "0,00"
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
        'Txt_IGTF_USD
        '
        Me.Txt_IGTF_USD.BackColor = System.Drawing.Color.Transparent
        Me.Txt_IGTF_USD.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Txt_IGTF_USD.ForeColor = System.Drawing.Color.Black
        Me.Txt_IGTF_USD.Location = New System.Drawing.Point(6, 176)
        Me.Txt_IGTF_USD.Name = "Txt_IGTF_USD"
        Me.Txt_IGTF_USD.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_IGTF_USD.Size = New System.Drawing.Size(183, 19)
        Me.Txt_IGTF_USD.TabIndex = 1111
        Me.Txt_IGTF_USD.Text = "0,00"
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
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(6, 85)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 18)
        Me.Label9.TabIndex = 1062
        Me.Label9.Text = "IVA"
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
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.Label21)
        Me.ColorGroupBox1.Controls.Add(Me.Label24)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_totalCOP)
        Me.ColorGroupBox1.Controls.Add(Me.Label14)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_BaseIGTF)
        Me.ColorGroupBox1.Controls.Add(Me.Label10)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_Total)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_TotalUSD)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_TotalIGTF)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_TotalIGTF_USD)
        Me.ColorGroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold)
        Me.ColorGroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.ColorGroupBox1.Location = New System.Drawing.Point(716, 469)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(288, 215)
        Me.ColorGroupBox1.TabIndex = 1114
        Me.ColorGroupBox1.TabStop = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold)
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(20, 11)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(65, 25)
        Me.Label21.TabIndex = 1118
        Me.Label21.Text = "Total"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label24.Location = New System.Drawing.Point(6, 122)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(60, 25)
        Me.Label24.TabIndex = 1116
        Me.Label24.Text = "COP"
        '
        'Txt_totalCOP
        '
        Me.Txt_totalCOP.BackColor = System.Drawing.Color.Transparent
        Me.Txt_totalCOP.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_totalCOP.ForeColor = System.Drawing.Color.Firebrick
        Me.Txt_totalCOP.Location = New System.Drawing.Point(68, 122)
        Me.Txt_totalCOP.Name = "Txt_totalCOP"
        Me.Txt_totalCOP.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_totalCOP.Size = New System.Drawing.Size(214, 32)
        Me.Txt_totalCOP.TabIndex = 1117
        Me.Txt_totalCOP.Text = "0,00"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold)
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(6, 84)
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
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold)
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(7, 46)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(39, 25)
        Me.Label10.TabIndex = 1063
        Me.Label10.Text = "Bs"
        '
        'Txt_Total
        '
        Me.Txt_Total.BackColor = System.Drawing.Color.Transparent
        Me.Txt_Total.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Total.ForeColor = System.Drawing.Color.Firebrick
        Me.Txt_Total.Location = New System.Drawing.Point(68, 46)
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
        Me.Txt_TotalUSD.Location = New System.Drawing.Point(68, 84)
        Me.Txt_TotalUSD.Name = "Txt_TotalUSD"
        Me.Txt_TotalUSD.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_TotalUSD.Size = New System.Drawing.Size(214, 32)
        Me.Txt_TotalUSD.TabIndex = 1110
        Me.Txt_TotalUSD.Text = "0,00"
        '
        'Txt_TotalIGTF
        '
        Me.Txt_TotalIGTF.BackColor = System.Drawing.Color.Transparent
        Me.Txt_TotalIGTF.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TotalIGTF.ForeColor = System.Drawing.Color.Firebrick
        Me.Txt_TotalIGTF.Location = New System.Drawing.Point(68, 46)
        Me.Txt_TotalIGTF.Name = "Txt_TotalIGTF"
        Me.Txt_TotalIGTF.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_TotalIGTF.Size = New System.Drawing.Size(214, 32)
        Me.Txt_TotalIGTF.TabIndex = 1082
        Me.Txt_TotalIGTF.Text = "0,00"
        '
        'Txt_TotalIGTF_USD
        '
        Me.Txt_TotalIGTF_USD.BackColor = System.Drawing.Color.Transparent
        Me.Txt_TotalIGTF_USD.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TotalIGTF_USD.ForeColor = System.Drawing.Color.Firebrick
        Me.Txt_TotalIGTF_USD.Location = New System.Drawing.Point(68, 84)
        Me.Txt_TotalIGTF_USD.Name = "Txt_TotalIGTF_USD"
        Me.Txt_TotalIGTF_USD.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_TotalIGTF_USD.Size = New System.Drawing.Size(214, 32)
        Me.Txt_TotalIGTF_USD.TabIndex = 1112
        Me.Txt_TotalIGTF_USD.Text = "0,00"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuTacladoEnPantalla})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(181, 48)
        '
        'MenuTacladoEnPantalla
        '
        Me.MenuTacladoEnPantalla.Image = My.Resources.Resources.Teclado3
        Me.MenuTacladoEnPantalla.Name = "MenuTacladoEnPantalla"
        Me.MenuTacladoEnPantalla.Size = New System.Drawing.Size(180, 22)
        Me.MenuTacladoEnPantalla.Text = "Teclado en Pantalla"
        '
        'Frm_NotaCredito
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1008, 694)
        Me.Controls.Add(Me.ColorGroupBox5)
        Me.Controls.Add(Me.ColorGroupBox4)
        Me.Controls.Add(Me.ColorGroupBox3)
        Me.Controls.Add(Me.ColorGroupBox2)
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Controls.Add(Me.grd_articulos)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.Mensaje)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1234, 768)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1024, 687)
        Me.Name = "Frm_NotaCredito"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = "Nota de crédito "
        Me.Mensaje.ResumeLayout(False)
        Me.Mensaje.PerformLayout()
        CType(Me.grd_articulos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ColorGroupBox5.ResumeLayout(False)
        Me.ColorGroupBox5.PerformLayout()
        Me.ColorGroupBox4.ResumeLayout(False)
        Me.ColorGroupBox4.PerformLayout()
        Me.ColorGroupBox3.ResumeLayout(False)
        Me.ColorGroupBox3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ColorGroupBox2.ResumeLayout(False)
        Me.ColorGroupBox2.PerformLayout()
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ColorGroupBox1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
