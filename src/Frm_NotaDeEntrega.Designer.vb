Partial Class Frm_NotaDeEntrega
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle111 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle112 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle113 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle114 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_NotaDeEntrega))
        Me.Cmb_Prefijo = New System.Windows.Forms.ComboBox()
        Me.grd_articulos = New System.Windows.Forms.DataGridView()
        Me.Lbl_Codigo = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Txt_cedula = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Lbl_NroEntregaFiscal = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txt_barra = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TimerNotificacionBallon = New System.Windows.Forms.Timer(Me.components)
        Me.lbl_idcliente = New System.Windows.Forms.Label()
        Me.Txt_SubTotalUSD = New DevComponents.DotNetBar.LabelX()
        Me.Txt_DescuentoUSD = New DevComponents.DotNetBar.LabelX()
        Me.txt_retencion = New DevComponents.DotNetBar.LabelX()
        Me.Txt_IVAUSD = New DevComponents.DotNetBar.LabelX()
        Me.Txt_RetencionUSD = New DevComponents.DotNetBar.LabelX()
        Me.txt_subtotal = New DevComponents.DotNetBar.LabelX()
        Me.txt_descuento = New DevComponents.DotNetBar.LabelX()
        Me.txt_iva = New DevComponents.DotNetBar.LabelX()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txt_total = New DevComponents.DotNetBar.LabelX()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Txt_TotalUSD = New DevComponents.DotNetBar.LabelX()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Txt_totalCOP = New DevComponents.DotNetBar.LabelX()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.txt_tasa = New DevComponents.DotNetBar.LabelX()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Txt_tasaCOP = New DevComponents.DotNetBar.LabelX()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Cbo_MonedaVisualizacion = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Txt_correo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Txt_telefono = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Txt_direccion = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Lbl_Nombre = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Txt_Vendedor = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Txt_NombreListaPrecios = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Cmb_Alm = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_CambiarListaPrecios = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_BuscarVendedor = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Lbl_NroEntrega = New System.Windows.Forms.Label()
        Me.Txt_CantArticulos = New DevComponents.DotNetBar.LabelX()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Txt_Comentario = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ColorGroupBox2 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.ColorGroupBox3 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ColorGroupBox4 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Btn_Guardar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.btn_borrar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Descuento = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Buscarproducto = New KLK_ComponentesVisuales.Buttons.RJButton()
        CType(Me.grd_articulos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ColorGroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.ColorGroupBox2.SuspendLayout()
        Me.ColorGroupBox3.SuspendLayout()
        Me.ColorGroupBox4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        'Cmb_Prefijo
        Me.Cmb_Prefijo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Prefijo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmb_Prefijo.FormattingEnabled = True
        Me.Cmb_Prefijo.Items.AddRange(New Object() {"V", "J", "G", "E", "C"})
        Me.Cmb_Prefijo.Location = New System.Drawing.Point(83, 9)
        Me.Cmb_Prefijo.Name = "Cmb_Prefijo"
        Me.Cmb_Prefijo.Size = New System.Drawing.Size(38, 21)
        Me.Cmb_Prefijo.TabIndex = 345
        'grd_articulos
        Me.grd_articulos.AllowUserToAddRows = False
        Me.grd_articulos.AllowUserToDeleteRows = False
        Me.grd_articulos.AllowUserToResizeColumns = False
        Me.grd_articulos.AllowUserToResizeRows = False
        DataGridViewCellStyle111.BackColor = System.Drawing.Color.White
        Me.grd_articulos.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle111
        Me.grd_articulos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd_articulos.BackgroundColor = System.Drawing.Color.White
        Me.grd_articulos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grd_articulos.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle112.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle112.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle112.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle112.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle112.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle112.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd_articulos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle112
        Me.grd_articulos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle113.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle113.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle113.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle113.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle113.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle113.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle113.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd_articulos.DefaultCellStyle = DataGridViewCellStyle113
        Me.grd_articulos.GridColor = System.Drawing.Color.White
        Me.grd_articulos.Location = New System.Drawing.Point(5, 224)
        Me.grd_articulos.MultiSelect = False
        Me.grd_articulos.Name = "grd_articulos"
        Me.grd_articulos.ReadOnly = True
        Me.grd_articulos.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle114.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle114.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle114.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle114.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle114.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle114.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle114.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd_articulos.RowHeadersDefaultCellStyle = DataGridViewCellStyle114
        Me.grd_articulos.RowHeadersVisible = False
        Me.grd_articulos.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grd_articulos.Size = New System.Drawing.Size(999, 253)
        Me.grd_articulos.TabIndex = 329
        'Lbl_Codigo
        Me.Lbl_Codigo.AutoSize = True
        Me.Lbl_Codigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Codigo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_Codigo.Location = New System.Drawing.Point(3, 8)
        Me.Lbl_Codigo.Name = "Lbl_Codigo"
        Me.Lbl_Codigo.Size = New System.Drawing.Size(100, 15)
        Me.Lbl_Codigo.TabIndex = 326
        Me.Lbl_Codigo.Text = "N° Documento"
        'Timer1
        Me.Timer1.Interval = 3000
        'Txt_cedula
        Me.Txt_cedula.BackColor = System.Drawing.Color.White
        Me.Txt_cedula.Border.Class = "TextBoxBorder"
        Me.Txt_cedula.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_cedula.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_cedula.Location = New System.Drawing.Point(127, 8)
        Me.Txt_cedula.MaxLength = 11
        Me.Txt_cedula.Name = "Txt_cedula"
        Me.Txt_cedula.ShortcutsEnabled = False
        Me.Txt_cedula.Size = New System.Drawing.Size(129, 26)
        Me.Txt_cedula.TabIndex = 1120
        Me.Txt_cedula.Tag = "NUMERIC"
        'Lbl_NroEntregaFiscal
        Me.Lbl_NroEntregaFiscal.AutoSize = True
        Me.Lbl_NroEntregaFiscal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_NroEntregaFiscal.ForeColor = System.Drawing.Color.Red
        Me.Lbl_NroEntregaFiscal.Location = New System.Drawing.Point(109, 9)
        Me.Lbl_NroEntregaFiscal.Name = "Lbl_NroEntregaFiscal"
        Me.Lbl_NroEntregaFiscal.Size = New System.Drawing.Size(71, 15)
        Me.Lbl_NroEntregaFiscal.TabIndex = 1124
        Me.Lbl_NroEntregaFiscal.Text = "00000001"
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(2, 172)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(247, 16)
        Me.Label7.TabIndex = 1132
        Me.Label7.Text = "Código de Barra/Código Producto/"
        'txt_barra
        Me.txt_barra.Border.Class = "TextBoxBorder"
        Me.txt_barra.FocusHighlightColor = System.Drawing.Color.Navy
        Me.txt_barra.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_barra.Location = New System.Drawing.Point(5, 191)
        Me.txt_barra.MaxLength = 16
        Me.txt_barra.Name = "txt_barra"
        Me.txt_barra.ShortcutsEnabled = False
        Me.txt_barra.Size = New System.Drawing.Size(381, 29)
        Me.txt_barra.TabIndex = 1131
        'lbl_idcliente
        Me.lbl_idcliente.AutoSize = True
        Me.lbl_idcliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_idcliente.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.lbl_idcliente.Location = New System.Drawing.Point(9, 88)
        Me.lbl_idcliente.Name = "lbl_idcliente"
        Me.lbl_idcliente.Size = New System.Drawing.Size(55, 16)
        Me.lbl_idcliente.TabIndex = 1158
        Me.lbl_idcliente.Text = "Cliente"
        Me.lbl_idcliente.Visible = False
        'Txt_SubTotalUSD
        Me.Txt_SubTotalUSD.BackColor = System.Drawing.Color.Transparent
        Me.Txt_SubTotalUSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_SubTotalUSD.ForeColor = System.Drawing.Color.Black
        Me.Txt_SubTotalUSD.Location = New System.Drawing.Point(6, 29)
        Me.Txt_SubTotalUSD.Name = "Txt_SubTotalUSD"
        Me.Txt_SubTotalUSD.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_SubTotalUSD.Size = New System.Drawing.Size(183, 19)
        Me.Txt_SubTotalUSD.TabIndex = 1095
        Me.Txt_SubTotalUSD.Text = "0,00"
        'Txt_DescuentoUSD
        Me.Txt_DescuentoUSD.BackColor = System.Drawing.Color.Transparent
        Me.Txt_DescuentoUSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_DescuentoUSD.ForeColor = System.Drawing.Color.Black
        Me.Txt_DescuentoUSD.Location = New System.Drawing.Point(6, 64)
        Me.Txt_DescuentoUSD.Name = "Txt_DescuentoUSD"
        Me.Txt_DescuentoUSD.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_DescuentoUSD.Size = New System.Drawing.Size(183, 19)
        Me.Txt_DescuentoUSD.TabIndex = 1096
        Me.Txt_DescuentoUSD.Text = "0,00"
        'txt_retencion
        Me.txt_retencion.BackColor = System.Drawing.Color.Transparent
        Me.txt_retencion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_retencion.ForeColor = System.Drawing.Color.Black
        Me.txt_retencion.Location = New System.Drawing.Point(6, 133)
        Me.txt_retencion.Name = "txt_retencion"
        Me.txt_retencion.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txt_retencion.Size = New System.Drawing.Size(183, 19)
        Me.txt_retencion.TabIndex = 1070
        Me.txt_retencion.Text = "0,00"
        'Txt_IVAUSD
        Me.Txt_IVAUSD.BackColor = System.Drawing.Color.Transparent
        Me.Txt_IVAUSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_IVAUSD.ForeColor = System.Drawing.Color.Black
        Me.Txt_IVAUSD.Location = New System.Drawing.Point(6, 102)
        Me.Txt_IVAUSD.Name = "Txt_IVAUSD"
        Me.Txt_IVAUSD.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_IVAUSD.Size = New System.Drawing.Size(183, 19)
        Me.Txt_IVAUSD.TabIndex = 1097
        Me.Txt_IVAUSD.Text = "0,00"
        'Txt_RetencionUSD
        Me.Txt_RetencionUSD.BackColor = System.Drawing.Color.Transparent
        Me.Txt_RetencionUSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_RetencionUSD.ForeColor = System.Drawing.Color.Black
        Me.Txt_RetencionUSD.Location = New System.Drawing.Point(6, 133)
        Me.Txt_RetencionUSD.Name = "Txt_RetencionUSD"
        Me.Txt_RetencionUSD.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_RetencionUSD.Size = New System.Drawing.Size(183, 19)
        Me.Txt_RetencionUSD.TabIndex = 1098
        Me.Txt_RetencionUSD.Text = "0,00"
        'txt_subtotal
        Me.txt_subtotal.BackColor = System.Drawing.Color.Transparent
        Me.txt_subtotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_subtotal.ForeColor = System.Drawing.Color.Black
        Me.txt_subtotal.Location = New System.Drawing.Point(6, 29)
        Me.txt_subtotal.Name = "txt_subtotal"
        Me.txt_subtotal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txt_subtotal.Size = New System.Drawing.Size(183, 19)
        Me.txt_subtotal.TabIndex = 29
        Me.txt_subtotal.Text = "0,00"
        'txt_descuento
        Me.txt_descuento.BackColor = System.Drawing.Color.Transparent
        Me.txt_descuento.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_descuento.ForeColor = System.Drawing.Color.Black
        Me.txt_descuento.Location = New System.Drawing.Point(6, 64)
        Me.txt_descuento.Name = "txt_descuento"
        Me.txt_descuento.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txt_descuento.Size = New System.Drawing.Size(183, 19)
        Me.txt_descuento.TabIndex = 31
        Me.txt_descuento.Text = "0,00"
        'txt_iva
        Me.txt_iva.BackColor = System.Drawing.Color.Transparent
        Me.txt_iva.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_iva.ForeColor = System.Drawing.Color.Black
        Me.txt_iva.Location = New System.Drawing.Point(6, 102)
        Me.txt_iva.Name = "txt_iva"
        Me.txt_iva.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txt_iva.Size = New System.Drawing.Size(183, 19)
        Me.txt_iva.TabIndex = 33
        Me.txt_iva.Text = "0,00"
        'Label9
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(6, 13)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 18)
        Me.Label9.TabIndex = 30
        Me.Label9.Text = "Subtotal"
        'Label10
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(6, 47)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(89, 18)
        Me.Label10.TabIndex = 32
        Me.Label10.Text = "Descuento"
        'Label12
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(6, 83)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(32, 18)
        Me.Label12.TabIndex = 34
        Me.Label12.Text = "IVA"
        'Label11
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(6, 117)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(84, 18)
        Me.Label11.TabIndex = 1071
        Me.Label11.Text = "Retención"
        'txt_total
        Me.txt_total.BackColor = System.Drawing.Color.Transparent
        Me.txt_total.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_total.ForeColor = System.Drawing.Color.Black
        Me.txt_total.Location = New System.Drawing.Point(102, 43)
        Me.txt_total.Name = "txt_total"
        Me.txt_total.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txt_total.Size = New System.Drawing.Size(214, 32)
        Me.txt_total.TabIndex = 110
        Me.txt_total.Text = "0,00"
        'Label13
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(6, 39)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(39, 25)
        Me.Label13.TabIndex = 1154
        Me.Label13.Text = "Bs"
        'Txt_TotalUSD
        Me.Txt_TotalUSD.BackColor = System.Drawing.Color.Transparent
        Me.Txt_TotalUSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TotalUSD.ForeColor = System.Drawing.Color.Firebrick
        Me.Txt_TotalUSD.Location = New System.Drawing.Point(102, 77)
        Me.Txt_TotalUSD.Name = "Txt_TotalUSD"
        Me.Txt_TotalUSD.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_TotalUSD.Size = New System.Drawing.Size(214, 32)
        Me.Txt_TotalUSD.TabIndex = 1078
        Me.Txt_TotalUSD.Text = "0,00"
        'Label22
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(6, 75)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(59, 25)
        Me.Label22.TabIndex = 1077
        Me.Label22.Text = "USD"
        'Txt_totalCOP
        Me.Txt_totalCOP.BackColor = System.Drawing.Color.Transparent
        Me.Txt_totalCOP.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_totalCOP.ForeColor = System.Drawing.Color.Firebrick
        Me.Txt_totalCOP.Location = New System.Drawing.Point(102, 111)
        Me.Txt_totalCOP.Name = "Txt_totalCOP"
        Me.Txt_totalCOP.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_totalCOP.Size = New System.Drawing.Size(214, 32)
        Me.Txt_totalCOP.TabIndex = 1083
        Me.Txt_totalCOP.Text = "0,00"
        'Label24
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label24.Location = New System.Drawing.Point(6, 111)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(60, 25)
        Me.Label24.TabIndex = 1082
        Me.Label24.Text = "COP"
        'ColorGroupBox1
        Me.ColorGroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.txt_tasa)
        Me.ColorGroupBox1.Controls.Add(Me.Label21)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_tasaCOP)
        Me.ColorGroupBox1.Controls.Add(Me.Label23)
        Me.ColorGroupBox1.Controls.Add(Me.Cbo_MonedaVisualizacion)
        Me.ColorGroupBox1.Controls.Add(Me.Label25)
        Me.ColorGroupBox1.Controls.Add(Me.lbl_idcliente)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(440, 55)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(219, 88)
        Me.ColorGroupBox1.TabIndex = 1164
        Me.ColorGroupBox1.TabStop = False
        Me.ColorGroupBox1.Visible = False
        'txt_tasa
        Me.txt_tasa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_tasa.BackColor = System.Drawing.Color.Transparent
        Me.txt_tasa.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_tasa.ForeColor = System.Drawing.Color.Black
        Me.txt_tasa.Location = New System.Drawing.Point(112, 32)
        Me.txt_tasa.Name = "txt_tasa"
        Me.txt_tasa.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txt_tasa.Size = New System.Drawing.Size(99, 26)
        Me.txt_tasa.TabIndex = 1075
        Me.txt_tasa.Text = "0,00"
        'Label21
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(4, 39)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(71, 15)
        Me.Label21.TabIndex = 1076
        Me.Label21.Text = "Tasa USD"
        'Txt_tasaCOP
        Me.Txt_tasaCOP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_tasaCOP.BackColor = System.Drawing.Color.Transparent
        Me.Txt_tasaCOP.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_tasaCOP.ForeColor = System.Drawing.Color.Black
        Me.Txt_tasaCOP.Location = New System.Drawing.Point(112, 60)
        Me.Txt_tasaCOP.Name = "Txt_tasaCOP"
        Me.Txt_tasaCOP.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_tasaCOP.Size = New System.Drawing.Size(99, 26)
        Me.Txt_tasaCOP.TabIndex = 1080
        Me.Txt_tasaCOP.Text = "0,00"
        'Label23
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label23.Location = New System.Drawing.Point(4, 67)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(111, 15)
        Me.Label23.TabIndex = 1081
        Me.Label23.Text = "Tasa COP / USD"
        'Cbo_MonedaVisualizacion
        Me.Cbo_MonedaVisualizacion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cbo_MonedaVisualizacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_MonedaVisualizacion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cbo_MonedaVisualizacion.FormattingEnabled = True
        Me.Cbo_MonedaVisualizacion.Items.AddRange(New Object() {"Bs", "USD"})
        Me.Cbo_MonedaVisualizacion.Location = New System.Drawing.Point(140, 6)
        Me.Cbo_MonedaVisualizacion.Name = "Cbo_MonedaVisualizacion"
        Me.Cbo_MonedaVisualizacion.Size = New System.Drawing.Size(71, 21)
        Me.Cbo_MonedaVisualizacion.TabIndex = 1093
        'Label25
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label25.Location = New System.Drawing.Point(4, 7)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(92, 15)
        Me.Label25.TabIndex = 1094
        Me.Label25.Text = "Visualización"
        'GroupBox2
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.GroupBox2.BorderRadius = 15
        Me.GroupBox2.Controls.Add(Me.Txt_correo)
        Me.GroupBox2.Controls.Add(Me.Txt_telefono)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Txt_direccion)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.ColorGroupBox1)
        Me.GroupBox2.Controls.Add(Me.Lbl_Nombre)
        Me.GroupBox2.Controls.Add(Me.Txt_cedula)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Cmb_Prefijo)
        Me.GroupBox2.Location = New System.Drawing.Point(340, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(664, 148)
        Me.GroupBox2.TabIndex = 1165
        Me.GroupBox2.TabStop = False
        'Txt_correo
        Me.Txt_correo.BackColor = System.Drawing.Color.White
        Me.Txt_correo.Border.Class = "TextBoxBorder"
        Me.Txt_correo.Enabled = False
        Me.Txt_correo.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_correo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Txt_correo.Location = New System.Drawing.Point(83, 117)
        Me.Txt_correo.Multiline = True
        Me.Txt_correo.Name = "Txt_correo"
        Me.Txt_correo.ReadOnly = True
        Me.Txt_correo.Size = New System.Drawing.Size(351, 26)
        Me.Txt_correo.TabIndex = 1151
        'Txt_telefono
        Me.Txt_telefono.BackColor = System.Drawing.Color.White
        Me.Txt_telefono.Border.Class = "TextBoxBorder"
        Me.Txt_telefono.Enabled = False
        Me.Txt_telefono.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_telefono.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Txt_telefono.Location = New System.Drawing.Point(83, 89)
        Me.Txt_telefono.Multiline = True
        Me.Txt_telefono.Name = "Txt_telefono"
        Me.Txt_telefono.ReadOnly = True
        Me.Txt_telefono.Size = New System.Drawing.Size(173, 26)
        Me.Txt_telefono.TabIndex = 1150
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(3, 122)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 15)
        Me.Label6.TabIndex = 1149
        Me.Label6.Text = "Correo"
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(3, 94)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 15)
        Me.Label3.TabIndex = 1148
        Me.Label3.Text = "Teléfono"
        'Txt_direccion
        Me.Txt_direccion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_direccion.BackColor = System.Drawing.Color.White
        Me.Txt_direccion.Border.Class = "TextBoxBorder"
        Me.Txt_direccion.Enabled = False
        Me.Txt_direccion.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_direccion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Txt_direccion.Location = New System.Drawing.Point(83, 42)
        Me.Txt_direccion.Multiline = True
        Me.Txt_direccion.Name = "Txt_direccion"
        Me.Txt_direccion.ReadOnly = True
        Me.Txt_direccion.Size = New System.Drawing.Size(351, 45)
        Me.Txt_direccion.TabIndex = 1124
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(3, 47)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 15)
        Me.Label4.TabIndex = 1123
        Me.Label4.Text = "Dirección"
        'Lbl_Nombre
        Me.Lbl_Nombre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Nombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Nombre.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_Nombre.Location = New System.Drawing.Point(262, 9)
        Me.Lbl_Nombre.Name = "Lbl_Nombre"
        Me.Lbl_Nombre.Size = New System.Drawing.Size(394, 30)
        Me.Lbl_Nombre.TabIndex = 12
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(3, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 15)
        Me.Label1.TabIndex = 332
        Me.Label1.Text = "Cédula/Rif"
        'Txt_Vendedor
        Me.Txt_Vendedor.BackColor = System.Drawing.Color.White
        Me.Txt_Vendedor.Border.Class = "TextBoxBorder"
        Me.Txt_Vendedor.Enabled = False
        Me.Txt_Vendedor.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_Vendedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Vendedor.ForeColor = System.Drawing.Color.Black
        Me.Txt_Vendedor.Location = New System.Drawing.Point(159, 30)
        Me.Txt_Vendedor.MaxLength = 50
        Me.Txt_Vendedor.Name = "Txt_Vendedor"
        Me.Txt_Vendedor.Size = New System.Drawing.Size(139, 21)
        Me.Txt_Vendedor.TabIndex = 1066
        'Txt_NombreListaPrecios
        Me.Txt_NombreListaPrecios.BackColor = System.Drawing.Color.White
        Me.Txt_NombreListaPrecios.Border.Class = "TextBoxBorder"
        Me.Txt_NombreListaPrecios.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_NombreListaPrecios.Enabled = False
        Me.Txt_NombreListaPrecios.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_NombreListaPrecios.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_NombreListaPrecios.ForeColor = System.Drawing.Color.Black
        Me.Txt_NombreListaPrecios.Location = New System.Drawing.Point(159, 81)
        Me.Txt_NombreListaPrecios.MaxLength = 100
        Me.Txt_NombreListaPrecios.Name = "Txt_NombreListaPrecios"
        Me.Txt_NombreListaPrecios.Size = New System.Drawing.Size(139, 21)
        Me.Txt_NombreListaPrecios.TabIndex = 1099
        Me.Txt_NombreListaPrecios.Visible = False
        'Cmb_Alm
        Me.Cmb_Alm.DisplayMember = "Text"
        Me.Cmb_Alm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Alm.DropDownWidth = 268
        Me.Cmb_Alm.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmb_Alm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Cmb_Alm.FormattingEnabled = True
        Me.Cmb_Alm.ItemHeight = 15
        Me.Cmb_Alm.Location = New System.Drawing.Point(159, 55)
        Me.Cmb_Alm.Name = "Cmb_Alm"
        Me.Cmb_Alm.Size = New System.Drawing.Size(164, 23)
        Me.Cmb_Alm.TabIndex = 1104
        'Label18
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(3, 34)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(112, 15)
        Me.Label18.TabIndex = 1068
        Me.Label18.Text = "Vendedor [Alt+V]"
        'Label29
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label29.Location = New System.Drawing.Point(3, 59)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(106, 15)
        Me.Label29.TabIndex = 1103
        Me.Label29.Text = "Almacen [Alt+A]"
        'Label27
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label27.Location = New System.Drawing.Point(3, 84)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(156, 15)
        Me.Label27.TabIndex = 1101
        Me.Label27.Text = "Lista de Precios [Crl+L]"
        Me.Label27.Visible = False
        'GroupBox1
        Me.GroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.GroupBox1.BorderRadius = 15
        Me.GroupBox1.Controls.Add(Me.Btn_CambiarListaPrecios)
        Me.GroupBox1.Controls.Add(Me.Btn_BuscarVendedor)
        Me.GroupBox1.Controls.Add(Me.Lbl_NroEntrega)
        Me.GroupBox1.Controls.Add(Me.Lbl_Codigo)
        Me.GroupBox1.Controls.Add(Me.Txt_Vendedor)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Cmb_Alm)
        Me.GroupBox1.Controls.Add(Me.Lbl_NroEntregaFiscal)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.Txt_NombreListaPrecios)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(329, 148)
        Me.GroupBox1.TabIndex = 1166
        Me.GroupBox1.TabStop = False
        'Btn_CambiarListaPrecios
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
        Me.Btn_CambiarListaPrecios.Location = New System.Drawing.Point(299, 78)
        Me.Btn_CambiarListaPrecios.MaximumSize = New System.Drawing.Size(25, 25)
        Me.Btn_CambiarListaPrecios.MinimumSize = New System.Drawing.Size(25, 25)
        Me.Btn_CambiarListaPrecios.Name = "Btn_CambiarListaPrecios"
        Me.Btn_CambiarListaPrecios.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_CambiarListaPrecios.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_CambiarListaPrecios.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopCenter
        Me.Btn_CambiarListaPrecios.ShortcutText = ""
        Me.Btn_CambiarListaPrecios.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_CambiarListaPrecios.ShowShortcut = False
        Me.Btn_CambiarListaPrecios.Size = New System.Drawing.Size(25, 25)
        Me.Btn_CambiarListaPrecios.TabIndex = 1196
        Me.Btn_CambiarListaPrecios.TextColor = System.Drawing.Color.Empty
        Me.Btn_CambiarListaPrecios.TextColorChecked = System.Drawing.Color.White
        Me.Btn_CambiarListaPrecios.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_CambiarListaPrecios.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_CambiarListaPrecios.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_CambiarListaPrecios.UseVisualStyleBackColor = False
        Me.Btn_CambiarListaPrecios.Visible = False
        'Btn_BuscarVendedor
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
        Me.Btn_BuscarVendedor.Location = New System.Drawing.Point(299, 28)
        Me.Btn_BuscarVendedor.MaximumSize = New System.Drawing.Size(25, 25)
        Me.Btn_BuscarVendedor.MinimumSize = New System.Drawing.Size(25, 25)
        Me.Btn_BuscarVendedor.Name = "Btn_BuscarVendedor"
        Me.Btn_BuscarVendedor.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_BuscarVendedor.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_BuscarVendedor.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopCenter
        Me.Btn_BuscarVendedor.ShortcutText = ""
        Me.Btn_BuscarVendedor.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_BuscarVendedor.ShowShortcut = False
        Me.Btn_BuscarVendedor.Size = New System.Drawing.Size(25, 25)
        Me.Btn_BuscarVendedor.TabIndex = 1197
        Me.Btn_BuscarVendedor.TextColor = System.Drawing.Color.Empty
        Me.Btn_BuscarVendedor.TextColorChecked = System.Drawing.Color.White
        Me.Btn_BuscarVendedor.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_BuscarVendedor.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_BuscarVendedor.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_BuscarVendedor.UseVisualStyleBackColor = False
        'Lbl_NroEntrega
        Me.Lbl_NroEntrega.AutoSize = True
        Me.Lbl_NroEntrega.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_NroEntrega.ForeColor = System.Drawing.Color.Red
        Me.Lbl_NroEntrega.Location = New System.Drawing.Point(3, 122)
        Me.Lbl_NroEntrega.Name = "Lbl_NroEntrega"
        Me.Lbl_NroEntrega.Size = New System.Drawing.Size(114, 15)
        Me.Lbl_NroEntrega.TabIndex = 1125
        Me.Lbl_NroEntrega.Text = "C1-01-00000001"
        Me.Lbl_NroEntrega.Visible = False
        'Txt_CantArticulos
        Me.Txt_CantArticulos.BackColor = System.Drawing.Color.Transparent
        Me.Txt_CantArticulos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_CantArticulos.ForeColor = System.Drawing.Color.Black
        Me.Txt_CantArticulos.Location = New System.Drawing.Point(96, 12)
        Me.Txt_CantArticulos.Name = "Txt_CantArticulos"
        Me.Txt_CantArticulos.Size = New System.Drawing.Size(129, 26)
        Me.Txt_CantArticulos.TabIndex = 27
        Me.Txt_CantArticulos.Text = "0"
        'Label16
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(4, 48)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(136, 16)
        Me.Label16.TabIndex = 1052
        Me.Label16.Text = "Comentario [Alt+C]"
        'Txt_Comentario
        Me.Txt_Comentario.BackColor = System.Drawing.Color.White
        Me.Txt_Comentario.Border.Class = "TextBoxBorder"
        Me.Txt_Comentario.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_Comentario.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_Comentario.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Comentario.ForeColor = System.Drawing.Color.Black
        Me.Txt_Comentario.Location = New System.Drawing.Point(4, 69)
        Me.Txt_Comentario.MaxLength = 100
        Me.Txt_Comentario.Multiline = True
        Me.Txt_Comentario.Name = "Txt_Comentario"
        Me.Txt_Comentario.Size = New System.Drawing.Size(447, 80)
        Me.Txt_Comentario.TabIndex = 1051
        'Label14
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(4, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(84, 20)
        Me.Label14.TabIndex = 28
        Me.Label14.Text = "Articulos"
        'ColorGroupBox2
        Me.ColorGroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColorGroupBox2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox2.BorderRadius = 15
        Me.ColorGroupBox2.Controls.Add(Me.Txt_Comentario)
        Me.ColorGroupBox2.Controls.Add(Me.Label14)
        Me.ColorGroupBox2.Controls.Add(Me.Txt_CantArticulos)
        Me.ColorGroupBox2.Controls.Add(Me.Label16)
        Me.ColorGroupBox2.Location = New System.Drawing.Point(547, 483)
        Me.ColorGroupBox2.Name = "ColorGroupBox2"
        Me.ColorGroupBox2.Size = New System.Drawing.Size(457, 155)
        Me.ColorGroupBox2.TabIndex = 1167
        Me.ColorGroupBox2.TabStop = False
        'ColorGroupBox3
        Me.ColorGroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColorGroupBox3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox3.BorderRadius = 15
        Me.ColorGroupBox3.Controls.Add(Me.Label2)
        Me.ColorGroupBox3.Controls.Add(Me.txt_total)
        Me.ColorGroupBox3.Controls.Add(Me.Label13)
        Me.ColorGroupBox3.Controls.Add(Me.Label24)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_TotalUSD)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_totalCOP)
        Me.ColorGroupBox3.Controls.Add(Me.Label22)
        Me.ColorGroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold)
        Me.ColorGroupBox3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.ColorGroupBox3.Location = New System.Drawing.Point(212, 481)
        Me.ColorGroupBox3.Name = "ColorGroupBox3"
        Me.ColorGroupBox3.Size = New System.Drawing.Size(329, 155)
        Me.ColorGroupBox3.TabIndex = 1168
        Me.ColorGroupBox3.TabStop = False
        Me.ColorGroupBox3.Visible = False
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(9, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 25)
        Me.Label2.TabIndex = 1155
        Me.Label2.Text = "Total "
        'ColorGroupBox4
        Me.ColorGroupBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColorGroupBox4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox4.BorderRadius = 15
        Me.ColorGroupBox4.Controls.Add(Me.Txt_SubTotalUSD)
        Me.ColorGroupBox4.Controls.Add(Me.Txt_DescuentoUSD)
        Me.ColorGroupBox4.Controls.Add(Me.Label11)
        Me.ColorGroupBox4.Controls.Add(Me.txt_retencion)
        Me.ColorGroupBox4.Controls.Add(Me.Label12)
        Me.ColorGroupBox4.Controls.Add(Me.Txt_IVAUSD)
        Me.ColorGroupBox4.Controls.Add(Me.Label10)
        Me.ColorGroupBox4.Controls.Add(Me.Txt_RetencionUSD)
        Me.ColorGroupBox4.Controls.Add(Me.Label9)
        Me.ColorGroupBox4.Controls.Add(Me.txt_subtotal)
        Me.ColorGroupBox4.Controls.Add(Me.txt_iva)
        Me.ColorGroupBox4.Controls.Add(Me.txt_descuento)
        Me.ColorGroupBox4.Location = New System.Drawing.Point(11, 481)
        Me.ColorGroupBox4.Name = "ColorGroupBox4"
        Me.ColorGroupBox4.Size = New System.Drawing.Size(195, 155)
        Me.ColorGroupBox4.TabIndex = 1168
        Me.ColorGroupBox4.TabStop = False
        Me.ColorGroupBox4.Visible = False
        'Panel1
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Btn_Guardar)
        Me.Panel1.Controls.Add(Me.btn_borrar)
        Me.Panel1.Controls.Add(Me.Btn_Cancelar)
        Me.Panel1.Controls.Add(Me.Btn_Descuento)
        Me.Panel1.Location = New System.Drawing.Point(1, 642)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1006, 81)
        Me.Panel1.TabIndex = 1169
        'Btn_Guardar
        Me.Btn_Guardar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Guardar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Guardar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Guardar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Guardar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Guardar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Guardar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Guardar.BorderRadius = 20
        Me.Btn_Guardar.BorderSize = 1
        Me.Btn_Guardar.ButtonImage = My.Resources.Resources.Guardar
        Me.Btn_Guardar.Checked = False
        Me.Btn_Guardar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Guardar.FlatAppearance.BorderSize = 0
        Me.Btn_Guardar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Guardar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Guardar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Guardar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Guardar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Guardar.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_Guardar.Location = New System.Drawing.Point(10, 5)
        Me.Btn_Guardar.MaximumSize = New System.Drawing.Size(135, 70)
        Me.Btn_Guardar.MinimumSize = New System.Drawing.Size(135, 70)
        Me.Btn_Guardar.Name = "Btn_Guardar"
        Me.Btn_Guardar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Guardar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Guardar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopCenter
        Me.Btn_Guardar.ShortcutText = "F2"
        Me.Btn_Guardar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Guardar.ShowShortcut = True
        Me.Btn_Guardar.Size = New System.Drawing.Size(135, 70)
        Me.Btn_Guardar.TabIndex = 1185
        Me.Btn_Guardar.Text = "Guardar"
        Me.Btn_Guardar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Guardar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Guardar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Guardar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Guardar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Guardar.UseVisualStyleBackColor = False
        'btn_borrar
        Me.btn_borrar.BackColor = System.Drawing.Color.Transparent
        Me.btn_borrar.BackgroundColor = System.Drawing.Color.White
        Me.btn_borrar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_borrar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_borrar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_borrar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_borrar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_borrar.BorderRadius = 20
        Me.btn_borrar.BorderSize = 1
        Me.btn_borrar.ButtonImage = My.Resources.Resources.EliminarLinea
        Me.btn_borrar.Checked = False
        Me.btn_borrar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_borrar.FlatAppearance.BorderSize = 0
        Me.btn_borrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_borrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_borrar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_borrar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_borrar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_borrar.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.btn_borrar.Location = New System.Drawing.Point(151, 5)
        Me.btn_borrar.MaximumSize = New System.Drawing.Size(135, 70)
        Me.btn_borrar.MinimumSize = New System.Drawing.Size(135, 70)
        Me.btn_borrar.Name = "btn_borrar"
        Me.btn_borrar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_borrar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_borrar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopCenter
        Me.btn_borrar.ShortcutText = "F4"
        Me.btn_borrar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_borrar.ShowShortcut = True
        Me.btn_borrar.Size = New System.Drawing.Size(135, 70)
        Me.btn_borrar.TabIndex = 1183
        Me.btn_borrar.Text = "Borrar Linea"
        Me.btn_borrar.TextColor = System.Drawing.Color.Empty
        Me.btn_borrar.TextColorChecked = System.Drawing.Color.White
        Me.btn_borrar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_borrar.TextColorHover = System.Drawing.Color.Empty
        Me.btn_borrar.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_borrar.UseVisualStyleBackColor = False
        'Btn_Cancelar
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
        Me.Btn_Cancelar.Location = New System.Drawing.Point(292, 5)
        Me.Btn_Cancelar.MaximumSize = New System.Drawing.Size(135, 70)
        Me.Btn_Cancelar.MinimumSize = New System.Drawing.Size(135, 70)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopCenter
        Me.Btn_Cancelar.ShortcutText = "ESC"
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.Size = New System.Drawing.Size(135, 70)
        Me.Btn_Cancelar.TabIndex = 1187
        Me.Btn_Cancelar.Text = "Cancelar"
        Me.Btn_Cancelar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cancelar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Cancelar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Cancelar.UseVisualStyleBackColor = False
        'Btn_Descuento
        Me.Btn_Descuento.Anchor = System.Windows.Forms.AnchorStyles.None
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
        Me.Btn_Descuento.Location = New System.Drawing.Point(863, 5)
        Me.Btn_Descuento.MaximumSize = New System.Drawing.Size(135, 70)
        Me.Btn_Descuento.MinimumSize = New System.Drawing.Size(135, 70)
        Me.Btn_Descuento.Name = "Btn_Descuento"
        Me.Btn_Descuento.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Descuento.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Descuento.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopCenter
        Me.Btn_Descuento.ShortcutText = "F5"
        Me.Btn_Descuento.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Descuento.ShowShortcut = True
        Me.Btn_Descuento.Size = New System.Drawing.Size(135, 70)
        Me.Btn_Descuento.TabIndex = 1186
        Me.Btn_Descuento.Text = "Aplicar Descuento"
        Me.Btn_Descuento.TextColor = System.Drawing.Color.Empty
        Me.Btn_Descuento.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Descuento.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Descuento.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Descuento.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Descuento.UseVisualStyleBackColor = False
        Me.Btn_Descuento.Visible = False
        'Btn_Buscarproducto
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
        Me.Btn_Buscarproducto.Location = New System.Drawing.Point(251, 162)
        Me.Btn_Buscarproducto.Name = "Btn_Buscarproducto"
        Me.Btn_Buscarproducto.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Buscarproducto.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Buscarproducto.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Buscarproducto.ShortcutText = "Alt+B"
        Me.Btn_Buscarproducto.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Buscarproducto.ShowShortcut = True
        Me.Btn_Buscarproducto.Size = New System.Drawing.Size(135, 28)
        Me.Btn_Buscarproducto.TabIndex = 1195
        Me.Btn_Buscarproducto.Text = "Productos"
        Me.Btn_Buscarproducto.TextColor = System.Drawing.Color.Empty
        Me.Btn_Buscarproducto.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Buscarproducto.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Buscarproducto.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Buscarproducto.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Buscarproducto.UseVisualStyleBackColor = False
        'Frm_NotaDeEntrega
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.ControlBox = False
        Me.Controls.Add(Me.Btn_Buscarproducto)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ColorGroupBox4)
        Me.Controls.Add(Me.ColorGroupBox3)
        Me.Controls.Add(Me.ColorGroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txt_barra)
        Me.Controls.Add(Me.grd_articulos)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1234, 768)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1024, 694)
        Me.Name = "Frm_NotaDeEntrega"
        Me.Text = "Orden de Entrega"
        CType(Me.grd_articulos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ColorGroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ColorGroupBox2.ResumeLayout(False)
        Me.ColorGroupBox2.PerformLayout()
        Me.ColorGroupBox3.ResumeLayout(False)
        Me.ColorGroupBox3.PerformLayout()
        Me.ColorGroupBox4.ResumeLayout(False)
        Me.ColorGroupBox4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
