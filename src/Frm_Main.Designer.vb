Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar
Imports KLK_ComponentesVisuales.Buttons
Imports DevComponents.DotNetBar.Validator

Partial Class Frm_Main
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Main))
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Highlighter1 = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.txt_nombre = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_telefono = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_direccion = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lbl_articulo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_cod_articulo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_subtotal = New DevComponents.DotNetBar.LabelX()
        Me.Txt_SubTotalUSD = New DevComponents.DotNetBar.LabelX()
        Me.txt_iva = New DevComponents.DotNetBar.LabelX()
        Me.Txt_IVAUSD = New DevComponents.DotNetBar.LabelX()
        Me.txt_descuento = New DevComponents.DotNetBar.LabelX()
        Me.Txt_DescuentoUSD = New DevComponents.DotNetBar.LabelX()
        Me.Txt_RetencionUSD = New DevComponents.DotNetBar.LabelX()
        Me.txt_retencion = New DevComponents.DotNetBar.LabelX()
        Me.txt_total = New DevComponents.DotNetBar.LabelX()
        Me.Txt_totalCOP = New DevComponents.DotNetBar.LabelX()
        Me.Txt_TotalUSD = New DevComponents.DotNetBar.LabelX()
        Me.txt_cedula = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Txt_tasaCOP = New DevComponents.DotNetBar.LabelX()
        Me.txt_tasa = New DevComponents.DotNetBar.LabelX()
        Me.Txt_TasaEUR = New DevComponents.DotNetBar.LabelX()
        Me.Cbo_MetodoBuscador = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txt_barra = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_cantidad = New DevComponents.DotNetBar.LabelX()
        Me.txt_comentario = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Txt_NombreListaPrecios = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Txt_Vendedor = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Txt_Repartidor = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Txt_CanalVenta = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Txt_MedioEnvio = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.Lbl_Compañia = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel7 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.txt_procesado = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.txt_espera = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.LblStatusLicencia = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.lblbloqm = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.lblbloqn = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Lbl_NroFactura = New System.Windows.Forms.Label()
        Me.TimerHora = New System.Windows.Forms.Timer(Me.components)
        Me.TimerTeclado = New System.Windows.Forms.Timer(Me.components)
        Me.Mensaje = New System.Windows.Forms.StatusStrip()
        Me.Etiqueta = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbl_idcliente = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TimerCantidadFactura = New System.Windows.Forms.Timer(Me.components)
        Me.TimerVerificacionCorteZ = New System.Windows.Forms.Timer(Me.components)
        Me.TimerFocoCodBarra = New System.Windows.Forms.Timer(Me.components)
        Me.TimerFocoCedula = New System.Windows.Forms.Timer(Me.components)
        Me.TimerParametrizaciones = New System.Windows.Forms.Timer(Me.components)
        Me.TimerMensajeIGTF = New System.Windows.Forms.Timer(Me.components)
        Me.TimerNotificacionBallon = New System.Windows.Forms.Timer(Me.components)
        Me.TimerNotificacionPromosActivas = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Txt_correo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TimerFocoAutomaticoCodBarra = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.timerCarrusel = New System.Windows.Forms.Timer(Me.components)
        Me.TimerRefreshToken = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuTacladoEnPantalla = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimerVerificarTecladoConectado = New System.Windows.Forms.Timer(Me.components)
        Me.TimerGetPedidos = New System.Windows.Forms.Timer(Me.components)
        Me.pnlBotonesNormal = New KLK_ComponentesVisuales.CustomPanel()
        Me.btn_VentaenEspera = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.btn_cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.btn_consultar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.btn_recuperar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_RFID = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.btn_procesar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Calculadora = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.btn_borrar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.btn_bloquear = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.btn_opciones = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.cardLateral = New KLK_ComponentesVisuales.CustomPanel()
        Me.BunifuPanel1 = New KLK_ComponentesVisuales.CustomPanel()
        Me.pgInformacion = New KLK_ComponentesVisuales.CustomTabControl()
        Me.pgInfo = New System.Windows.Forms.TabPage()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblhora = New System.Windows.Forms.Label()
        Me.Lbl_NumFactFiscal = New System.Windows.Forms.Label()
        Me.lblfecha = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Chk_NotaEntrega = New System.Windows.Forms.CheckBox()
        Me.chk_factcont = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Chk_FactManual = New System.Windows.Forms.CheckBox()
        Me.pgElem = New System.Windows.Forms.TabPage()
        Me.Btn_CambiarListaPrecios = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Lbl_Repartidor = New System.Windows.Forms.Label()
        Me.Btn_BuscarRepartidor = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Cmb_Alm = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Btn_BuscarVendedor = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.pgElem2 = New System.Windows.Forms.TabPage()
        Me.Lbl_MedioEnvio = New System.Windows.Forms.Label()
        Me.Btn_MedioEnvio = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Lbl_CanalVenta = New System.Windows.Forms.Label()
        Me.Btn_CanalVenta = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.pgCom = New System.Windows.Forms.TabPage()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.swithBS = New KLK_ComponentesVisuales.CustomSwitch()
        Me.btn_Informacion = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btn_eventos = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.LabelMoneda = New System.Windows.Forms.Label()
        Me.BunifuGradientPanel2 = New KLK_ComponentesVisuales.CustomPanel()
        Me.Btn_Buscarproducto = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Lbl_BuscadorArticulos = New System.Windows.Forms.Label()
        Me.BunifuPanel11 = New KLK_ComponentesVisuales.CustomPanel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.BunifuPanel10 = New KLK_ComponentesVisuales.CustomPanel()
        Me.BunifuPanel9 = New KLK_ComponentesVisuales.CustomPanel()
        Me.PictBoxUltArticulo = New System.Windows.Forms.PictureBox()
        Me.pnlTotales = New KLK_ComponentesVisuales.CustomPanel()
        Me.pnlSubTotal = New KLK_ComponentesVisuales.CustomPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pnlIva = New KLK_ComponentesVisuales.CustomPanel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.pnlDescuento = New KLK_ComponentesVisuales.CustomPanel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.pnlRetencion = New KLK_ComponentesVisuales.CustomPanel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.pnlTotalAPagar = New KLK_ComponentesVisuales.CustomPanel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.BunifuCards3 = New KLK_ComponentesVisuales.CustomPanel()
        Me.grd_articulos = New System.Windows.Forms.DataGridView()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Chk_TasaAlt = New System.Windows.Forms.CheckBox()
        Me.Lbl_Nombre = New System.Windows.Forms.Label()
        Me.Cmb_Prefijo = New System.Windows.Forms.ComboBox()
        Me.StatusStrip1.SuspendLayout()
        Me.Mensaje.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.pnlBotonesNormal.SuspendLayout()
        Me.cardLateral.SuspendLayout()
        Me.BunifuPanel1.SuspendLayout()
        Me.pgInformacion.SuspendLayout()
        Me.pgInfo.SuspendLayout()
        Me.pgElem.SuspendLayout()
        Me.pgElem2.SuspendLayout()
        Me.pgCom.SuspendLayout()
        Me.BunifuGradientPanel2.SuspendLayout()
        Me.BunifuPanel11.SuspendLayout()
        Me.BunifuPanel9.SuspendLayout()
        CType(Me.PictBoxUltArticulo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTotales.SuspendLayout()
        Me.pnlSubTotal.SuspendLayout()
        Me.pnlIva.SuspendLayout()
        Me.pnlDescuento.SuspendLayout()
        Me.pnlRetencion.SuspendLayout()
        Me.pnlTotalAPagar.SuspendLayout()
        Me.BunifuCards3.SuspendLayout()
        CType(Me.grd_articulos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Highlighter1
        '
        Me.Highlighter1.ContainerControl = Me
        '
        'txt_nombre
        '
        Me.txt_nombre.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_nombre.Border.Class = "TextBoxBorder"
        Me.txt_nombre.Enabled = False
        Me.txt_nombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_nombre.ForeColor = System.Drawing.Color.Black
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_nombre, True)
        Me.txt_nombre.Location = New System.Drawing.Point(1102, 204)
        Me.txt_nombre.Multiline = True
        Me.txt_nombre.Name = "txt_nombre"
        Me.txt_nombre.ReadOnly = True
        Me.txt_nombre.ShortcutsEnabled = False
        Me.txt_nombre.Size = New System.Drawing.Size(324, 42)
        Me.txt_nombre.TabIndex = 100
        Me.txt_nombre.Visible = False
        Me.txt_nombre.WatermarkColor = System.Drawing.SystemColors.ButtonHighlight
        '
        'txt_telefono
        '
        Me.txt_telefono.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_telefono.Border.Class = "TextBoxBorder"
        Me.txt_telefono.Enabled = False
        Me.txt_telefono.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_telefono.ForeColor = System.Drawing.Color.Black
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_telefono, True)
        Me.txt_telefono.Location = New System.Drawing.Point(1102, 299)
        Me.txt_telefono.Multiline = True
        Me.txt_telefono.Name = "txt_telefono"
        Me.txt_telefono.ReadOnly = True
        Me.txt_telefono.Size = New System.Drawing.Size(129, 26)
        Me.txt_telefono.TabIndex = 102
        Me.txt_telefono.Visible = False
        '
        'txt_direccion
        '
        Me.txt_direccion.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_direccion.Border.Class = "TextBoxBorder"
        Me.txt_direccion.Enabled = False
        Me.txt_direccion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_direccion.ForeColor = System.Drawing.Color.Black
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_direccion, True)
        Me.txt_direccion.Location = New System.Drawing.Point(1102, 249)
        Me.txt_direccion.Multiline = True
        Me.txt_direccion.Name = "txt_direccion"
        Me.txt_direccion.ReadOnly = True
        Me.txt_direccion.Size = New System.Drawing.Size(324, 47)
        Me.txt_direccion.TabIndex = 101
        Me.txt_direccion.Visible = False
        '
        'lbl_articulo
        '
        Me.lbl_articulo.BackColor = System.Drawing.Color.Navy
        '
        '
        '
        Me.lbl_articulo.Border.Class = "TextBoxBorder"
        Me.lbl_articulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_articulo.ForeColor = System.Drawing.Color.White
        Me.Highlighter1.SetHighlightOnFocus(Me.lbl_articulo, True)
        Me.lbl_articulo.Location = New System.Drawing.Point(1034, 361)
        Me.lbl_articulo.Multiline = True
        Me.lbl_articulo.Name = "lbl_articulo"
        Me.lbl_articulo.ReadOnly = True
        Me.lbl_articulo.Size = New System.Drawing.Size(567, 26)
        Me.lbl_articulo.TabIndex = 1047
        Me.lbl_articulo.TabStop = False
        Me.lbl_articulo.Visible = False
        '
        'txt_cod_articulo
        '
        Me.txt_cod_articulo.BackColor = System.Drawing.Color.Navy
        '
        '
        '
        Me.txt_cod_articulo.Border.Class = "TextBoxBorder"
        Me.txt_cod_articulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_cod_articulo.ForeColor = System.Drawing.Color.White
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_cod_articulo, True)
        Me.txt_cod_articulo.Location = New System.Drawing.Point(1267, 334)
        Me.txt_cod_articulo.Multiline = True
        Me.txt_cod_articulo.Name = "txt_cod_articulo"
        Me.txt_cod_articulo.ReadOnly = True
        Me.txt_cod_articulo.Size = New System.Drawing.Size(334, 26)
        Me.txt_cod_articulo.TabIndex = 1048
        Me.txt_cod_articulo.TabStop = False
        Me.txt_cod_articulo.Visible = False
        '
        'txt_subtotal
        '
        Me.txt_subtotal.BackColor = System.Drawing.Color.Transparent
        Me.txt_subtotal.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txt_subtotal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_subtotal, True)
        Me.txt_subtotal.Location = New System.Drawing.Point(54, 10)
        Me.txt_subtotal.Name = "txt_subtotal"
        Me.txt_subtotal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txt_subtotal.Size = New System.Drawing.Size(160, 22)
        Me.txt_subtotal.TabIndex = 29
        Me.txt_subtotal.Text = "0,00"
        '
        'Txt_SubTotalUSD
        '
        Me.Txt_SubTotalUSD.BackColor = System.Drawing.Color.Transparent
        Me.Txt_SubTotalUSD.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Txt_SubTotalUSD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_SubTotalUSD, True)
        Me.Txt_SubTotalUSD.Location = New System.Drawing.Point(54, 10)
        Me.Txt_SubTotalUSD.Name = "Txt_SubTotalUSD"
        Me.Txt_SubTotalUSD.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_SubTotalUSD.Size = New System.Drawing.Size(160, 22)
        Me.Txt_SubTotalUSD.TabIndex = 1095
        Me.Txt_SubTotalUSD.Text = "0,00"
        '
        'txt_iva
        '
        Me.txt_iva.BackColor = System.Drawing.Color.Transparent
        Me.txt_iva.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txt_iva.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_iva, True)
        Me.txt_iva.Location = New System.Drawing.Point(52, 10)
        Me.txt_iva.Name = "txt_iva"
        Me.txt_iva.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txt_iva.Size = New System.Drawing.Size(160, 22)
        Me.txt_iva.TabIndex = 33
        Me.txt_iva.Text = "0,00"
        '
        'Txt_IVAUSD
        '
        Me.Txt_IVAUSD.BackColor = System.Drawing.Color.Transparent
        Me.Txt_IVAUSD.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Txt_IVAUSD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_IVAUSD, True)
        Me.Txt_IVAUSD.Location = New System.Drawing.Point(52, 10)
        Me.Txt_IVAUSD.Name = "Txt_IVAUSD"
        Me.Txt_IVAUSD.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_IVAUSD.Size = New System.Drawing.Size(160, 22)
        Me.Txt_IVAUSD.TabIndex = 1097
        Me.Txt_IVAUSD.Text = "0,00"
        '
        'txt_descuento
        '
        Me.txt_descuento.BackColor = System.Drawing.Color.Transparent
        Me.txt_descuento.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txt_descuento.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_descuento, True)
        Me.txt_descuento.Location = New System.Drawing.Point(52, 10)
        Me.txt_descuento.Name = "txt_descuento"
        Me.txt_descuento.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txt_descuento.Size = New System.Drawing.Size(160, 22)
        Me.txt_descuento.TabIndex = 31
        Me.txt_descuento.Text = "0,00"
        '
        'Txt_DescuentoUSD
        '
        Me.Txt_DescuentoUSD.BackColor = System.Drawing.Color.Transparent
        Me.Txt_DescuentoUSD.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Txt_DescuentoUSD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_DescuentoUSD, True)
        Me.Txt_DescuentoUSD.Location = New System.Drawing.Point(52, 10)
        Me.Txt_DescuentoUSD.Name = "Txt_DescuentoUSD"
        Me.Txt_DescuentoUSD.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_DescuentoUSD.Size = New System.Drawing.Size(160, 22)
        Me.Txt_DescuentoUSD.TabIndex = 1096
        Me.Txt_DescuentoUSD.Text = "0,00"
        '
        'Txt_RetencionUSD
        '
        Me.Txt_RetencionUSD.BackColor = System.Drawing.Color.Transparent
        Me.Txt_RetencionUSD.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Txt_RetencionUSD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_RetencionUSD, True)
        Me.Txt_RetencionUSD.Location = New System.Drawing.Point(54, 10)
        Me.Txt_RetencionUSD.Name = "Txt_RetencionUSD"
        Me.Txt_RetencionUSD.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_RetencionUSD.Size = New System.Drawing.Size(160, 22)
        Me.Txt_RetencionUSD.TabIndex = 1098
        Me.Txt_RetencionUSD.Text = "0,00"
        '
        'txt_retencion
        '
        Me.txt_retencion.BackColor = System.Drawing.Color.Transparent
        Me.txt_retencion.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txt_retencion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_retencion, True)
        Me.txt_retencion.Location = New System.Drawing.Point(54, 10)
        Me.txt_retencion.Name = "txt_retencion"
        Me.txt_retencion.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txt_retencion.Size = New System.Drawing.Size(160, 22)
        Me.txt_retencion.TabIndex = 1070
        Me.txt_retencion.Text = "0,00"
        '
        'txt_total
        '
        Me.txt_total.BackColor = System.Drawing.Color.Transparent
        Me.txt_total.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_total.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_total, True)
        Me.txt_total.Location = New System.Drawing.Point(22, 2)
        Me.txt_total.Name = "txt_total"
        Me.txt_total.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txt_total.Size = New System.Drawing.Size(190, 26)
        Me.txt_total.TabIndex = 110
        Me.txt_total.Text = "0,00"
        '
        'Txt_totalCOP
        '
        Me.Txt_totalCOP.BackColor = System.Drawing.Color.Transparent
        Me.Txt_totalCOP.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_totalCOP.ForeColor = System.Drawing.Color.Firebrick
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_totalCOP, True)
        Me.Txt_totalCOP.Location = New System.Drawing.Point(22, 62)
        Me.Txt_totalCOP.Name = "Txt_totalCOP"
        Me.Txt_totalCOP.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_totalCOP.Size = New System.Drawing.Size(190, 26)
        Me.Txt_totalCOP.TabIndex = 1083
        Me.Txt_totalCOP.Text = "0,00"
        '
        'Txt_TotalUSD
        '
        Me.Txt_TotalUSD.BackColor = System.Drawing.Color.Transparent
        Me.Txt_TotalUSD.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TotalUSD.ForeColor = System.Drawing.Color.Firebrick
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_TotalUSD, True)
        Me.Txt_TotalUSD.Location = New System.Drawing.Point(22, 32)
        Me.Txt_TotalUSD.Name = "Txt_TotalUSD"
        Me.Txt_TotalUSD.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_TotalUSD.Size = New System.Drawing.Size(190, 26)
        Me.Txt_TotalUSD.TabIndex = 1078
        Me.Txt_TotalUSD.Text = "0,00"
        '
        'txt_cedula
        '
        Me.txt_cedula.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_cedula.Border.Class = "TextBoxBorder"
        Me.txt_cedula.FocusHighlightColor = System.Drawing.Color.Navy
        Me.txt_cedula.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_cedula.ForeColor = System.Drawing.Color.Black
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_cedula, True)
        Me.txt_cedula.Location = New System.Drawing.Point(146, 5)
        Me.txt_cedula.MaxLength = 11
        Me.txt_cedula.Name = "txt_cedula"
        Me.txt_cedula.ShortcutsEnabled = False
        Me.txt_cedula.Size = New System.Drawing.Size(129, 26)
        Me.txt_cedula.TabIndex = 1
        Me.txt_cedula.Tag = "NUMERIC"
        '
        'Txt_tasaCOP
        '
        Me.Txt_tasaCOP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_tasaCOP.BackColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(137, Byte), Integer), CType(CType(151, Byte), Integer))
        Me.Txt_tasaCOP.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_tasaCOP.ForeColor = System.Drawing.Color.White
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_tasaCOP, True)
        Me.Txt_tasaCOP.Location = New System.Drawing.Point(180, 75)
        Me.Txt_tasaCOP.Name = "Txt_tasaCOP"
        Me.Txt_tasaCOP.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_tasaCOP.Size = New System.Drawing.Size(99, 26)
        Me.Txt_tasaCOP.TabIndex = 1080
        Me.Txt_tasaCOP.Text = "0,00"
        '
        'txt_tasa
        '
        Me.txt_tasa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_tasa.BackColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(137, Byte), Integer), CType(CType(151, Byte), Integer))
        Me.txt_tasa.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_tasa.ForeColor = System.Drawing.Color.White
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_tasa, True)
        Me.txt_tasa.Location = New System.Drawing.Point(180, 24)
        Me.txt_tasa.Name = "txt_tasa"
        Me.txt_tasa.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txt_tasa.Size = New System.Drawing.Size(99, 26)
        Me.txt_tasa.TabIndex = 1075
        Me.txt_tasa.Text = "0,00"
        '
        'Txt_TasaEUR
        '
        Me.Txt_TasaEUR.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_TasaEUR.BackColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(137, Byte), Integer), CType(CType(151, Byte), Integer))
        Me.Txt_TasaEUR.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TasaEUR.ForeColor = System.Drawing.Color.White
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_TasaEUR, True)
        Me.Txt_TasaEUR.Location = New System.Drawing.Point(180, 49)
        Me.Txt_TasaEUR.Name = "Txt_TasaEUR"
        Me.Txt_TasaEUR.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_TasaEUR.Size = New System.Drawing.Size(99, 26)
        Me.Txt_TasaEUR.TabIndex = 1083
        Me.Txt_TasaEUR.Text = "0,00"
        '
        'Cbo_MetodoBuscador
        '
        Me.Cbo_MetodoBuscador.DisplayMember = "Text"
        Me.Cbo_MetodoBuscador.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_MetodoBuscador.DropDownWidth = 194
        Me.Cbo_MetodoBuscador.FocusHighlightColor = System.Drawing.Color.White
        Me.Cbo_MetodoBuscador.FocusHighlightEnabled = True
        Me.Cbo_MetodoBuscador.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_MetodoBuscador.ForeColor = System.Drawing.Color.Black
        Me.Cbo_MetodoBuscador.FormattingEnabled = True
        Me.Highlighter1.SetHighlightOnFocus(Me.Cbo_MetodoBuscador, True)
        Me.Cbo_MetodoBuscador.ItemHeight = 15
        Me.Cbo_MetodoBuscador.Location = New System.Drawing.Point(11, 18)
        Me.Cbo_MetodoBuscador.Name = "Cbo_MetodoBuscador"
        Me.Cbo_MetodoBuscador.Size = New System.Drawing.Size(215, 23)
        Me.Cbo_MetodoBuscador.TabIndex = 1105
        '
        'txt_barra
        '
        Me.txt_barra.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_barra.Border.Class = "TextBoxBorder"
        Me.txt_barra.Enabled = False
        Me.txt_barra.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txt_barra.ForeColor = System.Drawing.Color.Black
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_barra, True)
        Me.txt_barra.Location = New System.Drawing.Point(11, 45)
        Me.txt_barra.MaxLength = 50
        Me.txt_barra.Name = "txt_barra"
        Me.txt_barra.ShortcutsEnabled = False
        Me.txt_barra.Size = New System.Drawing.Size(220, 23)
        Me.txt_barra.TabIndex = 2
        '
        'txt_cantidad
        '
        Me.txt_cantidad.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txt_cantidad.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.txt_cantidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_cantidad.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_cantidad, True)
        Me.txt_cantidad.Location = New System.Drawing.Point(92, 217)
        Me.txt_cantidad.Name = "txt_cantidad"
        Me.txt_cantidad.Size = New System.Drawing.Size(39, 26)
        Me.txt_cantidad.TabIndex = 27
        Me.txt_cantidad.Text = "0"
        '
        'txt_comentario
        '
        Me.txt_comentario.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txt_comentario.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_comentario.Border.Class = "TextBoxBorder"
        Me.txt_comentario.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_comentario.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_comentario.ForeColor = System.Drawing.Color.Black
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_comentario, True)
        Me.txt_comentario.Location = New System.Drawing.Point(6, 27)
        Me.txt_comentario.MaxLength = 100
        Me.txt_comentario.Multiline = True
        Me.txt_comentario.Name = "txt_comentario"
        Me.txt_comentario.Size = New System.Drawing.Size(294, 80)
        Me.txt_comentario.TabIndex = 1051
        '
        'Txt_NombreListaPrecios
        '
        Me.Txt_NombreListaPrecios.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_NombreListaPrecios.Border.Class = "TextBoxBorder"
        Me.Txt_NombreListaPrecios.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_NombreListaPrecios.Enabled = False
        Me.Txt_NombreListaPrecios.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_NombreListaPrecios.ForeColor = System.Drawing.Color.Black
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_NombreListaPrecios, True)
        Me.Txt_NombreListaPrecios.Location = New System.Drawing.Point(153, 79)
        Me.Txt_NombreListaPrecios.MaxLength = 100
        Me.Txt_NombreListaPrecios.Name = "Txt_NombreListaPrecios"
        Me.Txt_NombreListaPrecios.Size = New System.Drawing.Size(124, 21)
        Me.Txt_NombreListaPrecios.TabIndex = 1099
        '
        'Txt_Vendedor
        '
        Me.Txt_Vendedor.Border.Class = "TextBoxBorder"
        Me.Txt_Vendedor.Enabled = False
        Me.Txt_Vendedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Vendedor.ForeColor = System.Drawing.Color.Black
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_Vendedor, True)
        Me.Txt_Vendedor.Location = New System.Drawing.Point(153, 31)
        Me.Txt_Vendedor.MaxLength = 50
        Me.Txt_Vendedor.Name = "Txt_Vendedor"
        Me.Txt_Vendedor.Size = New System.Drawing.Size(124, 21)
        Me.Txt_Vendedor.TabIndex = 1066
        '
        'Txt_Repartidor
        '
        Me.Txt_Repartidor.Border.Class = "TextBoxBorder"
        Me.Txt_Repartidor.Enabled = False
        Me.Txt_Repartidor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Repartidor.ForeColor = System.Drawing.Color.Black
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_Repartidor, True)
        Me.Txt_Repartidor.Location = New System.Drawing.Point(153, 55)
        Me.Txt_Repartidor.MaxLength = 50
        Me.Txt_Repartidor.Name = "Txt_Repartidor"
        Me.Txt_Repartidor.Size = New System.Drawing.Size(124, 21)
        Me.Txt_Repartidor.TabIndex = 1107
        Me.Txt_Repartidor.Visible = False
        '
        'Txt_CanalVenta
        '
        Me.Txt_CanalVenta.Border.Class = "TextBoxBorder"
        Me.Txt_CanalVenta.Enabled = False
        Me.Txt_CanalVenta.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_CanalVenta.ForeColor = System.Drawing.Color.Black
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_CanalVenta, True)
        Me.Txt_CanalVenta.Location = New System.Drawing.Point(156, 6)
        Me.Txt_CanalVenta.MaxLength = 50
        Me.Txt_CanalVenta.Name = "Txt_CanalVenta"
        Me.Txt_CanalVenta.Size = New System.Drawing.Size(124, 21)
        Me.Txt_CanalVenta.TabIndex = 1203
        '
        'Txt_MedioEnvio
        '
        Me.Txt_MedioEnvio.Border.Class = "TextBoxBorder"
        Me.Txt_MedioEnvio.Enabled = False
        Me.Txt_MedioEnvio.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_MedioEnvio.ForeColor = System.Drawing.Color.Black
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_MedioEnvio, True)
        Me.Txt_MedioEnvio.Location = New System.Drawing.Point(156, 29)
        Me.Txt_MedioEnvio.MaxLength = 50
        Me.Txt_MedioEnvio.Name = "Txt_MedioEnvio"
        Me.Txt_MedioEnvio.Size = New System.Drawing.Size(124, 21)
        Me.Txt_MedioEnvio.TabIndex = 1206
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(1030, 307)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 16)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Teléfono"
        Me.Label4.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(1030, 257)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 15)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Dirección"
        Me.Label5.Visible = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(29, Byte), Integer), CType(CType(111, Byte), Integer))
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(VK_CAPSLOCK, VK_CAPSLOCK)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Lbl_Compañia, Me.ToolStripSeparator1, Me.ToolStripStatusLabel1, Me.ToolStripSeparator8, Me.ToolStripStatusLabel3, Me.ToolStripSeparator5, Me.ToolStripStatusLabel4, Me.ToolStripStatusLabel7, Me.ToolStripSeparator7, Me.ToolStripStatusLabel5, Me.txt_procesado, Me.ToolStripSeparator6, Me.ToolStripStatusLabel2, Me.txt_espera, Me.ToolStripSeparator2, Me.LblStatusLicencia, Me.ToolStripSeparator3, Me.lblbloqm, Me.ToolStripSeparator4, Me.lblbloqn, Me.ToolStripSeparator9})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 706)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1010, 23)
        Me.StatusStrip1.TabIndex = 203
        '
        'Lbl_Compañia
        '
        Me.Lbl_Compañia.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Lbl_Compañia.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Compañia.ForeColor = System.Drawing.Color.White
        Me.Lbl_Compañia.Name = "Lbl_Compañia"
        Me.Lbl_Compañia.Size = New System.Drawing.Size(201, 18)
        Me.Lbl_Compañia.Text = "http://localhost/norvalor_pos/posws.asmx"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel1.ForeColor = System.Drawing.Color.White
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(43, 18)
        Me.ToolStripStatusLabel1.Text = "Cajero:"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel3.ForeColor = System.Drawing.Color.White
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(53, 18)
        Me.ToolStripStatusLabel3.Text = "Nombre:"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel4.ForeColor = System.Drawing.Color.White
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(32, 18)
        Me.ToolStripStatusLabel4.Text = "Caja:"
        '
        'ToolStripStatusLabel7
        '
        Me.ToolStripStatusLabel7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel7.ForeColor = System.Drawing.Color.White
        Me.ToolStripStatusLabel7.Name = "ToolStripStatusLabel7"
        Me.ToolStripStatusLabel7.Size = New System.Drawing.Size(13, 18)
        Me.ToolStripStatusLabel7.Text = "0"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripStatusLabel5
        '
        Me.ToolStripStatusLabel5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel5.ForeColor = System.Drawing.Color.White
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        Me.ToolStripStatusLabel5.Size = New System.Drawing.Size(114, 18)
        Me.ToolStripStatusLabel5.Text = "Facturas procesadas:"
        '
        'txt_procesado
        '
        Me.txt_procesado.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.txt_procesado.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_procesado.ForeColor = System.Drawing.Color.Yellow
        Me.txt_procesado.Name = "txt_procesado"
        Me.txt_procesado.Size = New System.Drawing.Size(13, 18)
        Me.txt_procesado.Text = "0"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel2.ForeColor = System.Drawing.Color.White
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(106, 18)
        Me.ToolStripStatusLabel2.Text = "Facturas en espera:"
        '
        'txt_espera
        '
        Me.txt_espera.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.txt_espera.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_espera.ForeColor = System.Drawing.Color.Yellow
        Me.txt_espera.Name = "txt_espera"
        Me.txt_espera.Size = New System.Drawing.Size(13, 18)
        Me.txt_espera.Text = "0"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 23)
        '
        'LblStatusLicencia
        '
        Me.LblStatusLicencia.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LblStatusLicencia.ForeColor = System.Drawing.Color.White
        Me.LblStatusLicencia.Name = "LblStatusLicencia"
        Me.LblStatusLicencia.Size = New System.Drawing.Size(83, 18)
        Me.LblStatusLicencia.Text = "Licencia Activa"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 23)
        '
        'lblbloqm
        '
        Me.lblbloqm.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lblbloqm.Enabled = False
        Me.lblbloqm.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblbloqm.ForeColor = System.Drawing.Color.Yellow
        Me.lblbloqm.Name = "lblbloqm"
        Me.lblbloqm.Size = New System.Drawing.Size(69, 18)
        Me.lblbloqm.Text = "Bloq Mayús"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 23)
        '
        'lblbloqn
        '
        Me.lblbloqn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lblbloqn.Enabled = False
        Me.lblbloqn.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblbloqn.ForeColor = System.Drawing.Color.Yellow
        Me.lblbloqn.Name = "lblbloqn"
        Me.lblbloqn.Size = New System.Drawing.Size(60, 18)
        Me.lblbloqn.Text = "Bloq Num"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 23)
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(1030, 148)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(114, 16)
        Me.Label11.TabIndex = 204
        Me.Label11.Text = "Factura POS N°"
        Me.Label11.Visible = False
        '
        'Lbl_NroFactura
        '
        Me.Lbl_NroFactura.AutoSize = True
        Me.Lbl_NroFactura.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_NroFactura.ForeColor = System.Drawing.Color.Red
        Me.Lbl_NroFactura.Location = New System.Drawing.Point(1030, 168)
        Me.Lbl_NroFactura.Name = "Lbl_NroFactura"
        Me.Lbl_NroFactura.Size = New System.Drawing.Size(71, 16)
        Me.Lbl_NroFactura.TabIndex = 207
        Me.Lbl_NroFactura.Text = "00000001"
        Me.Lbl_NroFactura.Visible = False
        '
        'Mensaje
        '
        Me.Mensaje.AutoSize = False
        Me.Mensaje.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Mensaje.Dock = System.Windows.Forms.DockStyle.None
        Me.Mensaje.ImageScalingSize = New System.Drawing.Size(VK_CAPSLOCK, VK_CAPSLOCK)
        Me.Mensaje.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Etiqueta})
        Me.Mensaje.Location = New System.Drawing.Point(0, 719)
        Me.Mensaje.Name = "Mensaje"
        Me.Mensaje.Size = New System.Drawing.Size(1362, 23)
        Me.Mensaje.TabIndex = 1036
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
        'lbl_idcliente
        '
        Me.lbl_idcliente.AutoSize = True
        Me.lbl_idcliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_idcliente.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.lbl_idcliente.Location = New System.Drawing.Point(1030, 188)
        Me.lbl_idcliente.Name = "lbl_idcliente"
        Me.lbl_idcliente.Size = New System.Drawing.Size(55, 16)
        Me.lbl_idcliente.TabIndex = 1037
        Me.lbl_idcliente.Text = "Cliente"
        Me.lbl_idcliente.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(1030, 335)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(235, VK_CAPSLOCK)
        Me.Label15.TabIndex = 1046
        Me.Label15.Text = "Último Artículo Procesado:"
        Me.Label15.Visible = False
        '
        'Txt_correo
        '
        Me.Txt_correo.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_correo.Border.Class = "TextBoxBorder"
        Me.Txt_correo.Enabled = False
        Me.Txt_correo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_correo.ForeColor = System.Drawing.Color.Black
        Me.Txt_correo.Location = New System.Drawing.Point(1293, 299)
        Me.Txt_correo.Multiline = True
        Me.Txt_correo.Name = "Txt_correo"
        Me.Txt_correo.ReadOnly = True
        Me.Txt_correo.Size = New System.Drawing.Size(VK_CAPSLOCK, 26)
        Me.Txt_correo.TabIndex = 1148
        Me.Txt_correo.Visible = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Label31.Location = New System.Drawing.Point(1234, 304)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(54, 16)
        Me.Label31.TabIndex = 1149
        Me.Label31.Text = "Correo"
        Me.Label31.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.Panel1.Location = New System.Drawing.Point(12, 245)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(986, 183)
        Me.Panel1.TabIndex = 1159
        Me.Panel1.Visible = False
        '
        'TimerRefreshToken
        '
        Me.TimerRefreshToken.Interval = 14400000
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuTacladoEnPantalla})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(177, 26)
        '
        'MenuTacladoEnPantalla
        '
        Me.MenuTacladoEnPantalla.Image = My.Resources.Resources.Teclado3
        Me.MenuTacladoEnPantalla.Name = "MenuTacladoEnPantalla"
        Me.MenuTacladoEnPantalla.Size = New System.Drawing.Size(176, 22)
        Me.MenuTacladoEnPantalla.Text = "Teclado en Pantalla"
        '
        'TimerVerificarTecladoConectado
        '
        Me.TimerVerificarTecladoConectado.Interval = 5000
        '
        'TimerGetPedidos
        '
        Me.TimerGetPedidos.Interval = 5000
        '
        'pnlBotonesNormal
        '
        Me.pnlBotonesNormal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBotonesNormal.BorderColor = System.Drawing.Color.Transparent
        Me.pnlBotonesNormal.BorderRadius = 25
        Me.pnlBotonesNormal.BorderThickness = 1
        Me.pnlBotonesNormal.Controls.Add(Me.btn_VentaenEspera)
        Me.pnlBotonesNormal.Controls.Add(Me.btn_cancelar)
        Me.pnlBotonesNormal.Controls.Add(Me.btn_consultar)
        Me.pnlBotonesNormal.Controls.Add(Me.btn_recuperar)
        Me.pnlBotonesNormal.Controls.Add(Me.Btn_RFID)
        Me.pnlBotonesNormal.Controls.Add(Me.btn_procesar)
        Me.pnlBotonesNormal.Controls.Add(Me.Btn_Calculadora)
        Me.pnlBotonesNormal.Controls.Add(Me.btn_borrar)
        Me.pnlBotonesNormal.Controls.Add(Me.btn_bloquear)
        Me.pnlBotonesNormal.Controls.Add(Me.btn_opciones)
        Me.pnlBotonesNormal.GradientBottomLeft = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.pnlBotonesNormal.GradientTopLeft = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(16, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.pnlBotonesNormal.Location = New System.Drawing.Point(5, 602)
        Me.pnlBotonesNormal.Name = "pnlBotonesNormal"
        Me.pnlBotonesNormal.Size = New System.Drawing.Size(1001, 99)
        Me.pnlBotonesNormal.TabIndex = 1163
        '
        'btn_VentaenEspera
        '
        Me.btn_VentaenEspera.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_VentaenEspera.BackColor = System.Drawing.Color.Transparent
        Me.btn_VentaenEspera.BackgroundColor = System.Drawing.Color.White
        Me.btn_VentaenEspera.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_VentaenEspera.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_VentaenEspera.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_VentaenEspera.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_VentaenEspera.BorderColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_VentaenEspera.BorderRadius = VK_CAPSLOCK
        Me.btn_VentaenEspera.BorderSize = 1
        Me.btn_VentaenEspera.ButtonImage = My.Resources.Resources.RelojArena2
        Me.btn_VentaenEspera.Checked = False
        Me.btn_VentaenEspera.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_VentaenEspera.FlatAppearance.BorderSize = 0
        Me.btn_VentaenEspera.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_VentaenEspera.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_VentaenEspera.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_VentaenEspera.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_VentaenEspera.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_VentaenEspera.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.btn_VentaenEspera.Location = New System.Drawing.Point(313, 9)
        Me.btn_VentaenEspera.MaximumSize = New System.Drawing.Size(90, 82)
        Me.btn_VentaenEspera.MinimumSize = New System.Drawing.Size(90, 82)
        Me.btn_VentaenEspera.Name = "btn_VentaenEspera"
        Me.btn_VentaenEspera.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_VentaenEspera.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_VentaenEspera.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_VentaenEspera.ShortcutText = "F4"
        Me.btn_VentaenEspera.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_VentaenEspera.ShowShortcut = True
        Me.btn_VentaenEspera.Size = New System.Drawing.Size(90, 82)
        Me.btn_VentaenEspera.TabIndex = 1164
        Me.btn_VentaenEspera.Text = "Venta en " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Espera"
        Me.btn_VentaenEspera.TextColor = System.Drawing.Color.Empty
        Me.btn_VentaenEspera.TextColorChecked = System.Drawing.Color.White
        Me.btn_VentaenEspera.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_VentaenEspera.TextColorHover = System.Drawing.Color.Empty
        Me.btn_VentaenEspera.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_VentaenEspera.UseVisualStyleBackColor = False
        '
        'btn_cancelar
        '
        Me.btn_cancelar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_cancelar.BackColor = System.Drawing.Color.Transparent
        Me.btn_cancelar.BackgroundColor = System.Drawing.Color.White
        Me.btn_cancelar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_cancelar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_cancelar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_cancelar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_cancelar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_cancelar.BorderRadius = VK_CAPSLOCK
        Me.btn_cancelar.BorderSize = 1
        Me.btn_cancelar.ButtonImage = My.Resources.Resources.PapeleraVerde
        Me.btn_cancelar.Checked = False
        Me.btn_cancelar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_cancelar.FlatAppearance.BorderSize = 0
        Me.btn_cancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_cancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_cancelar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_cancelar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_cancelar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_cancelar.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.btn_cancelar.Location = New System.Drawing.Point(217, 9)
        Me.btn_cancelar.MaximumSize = New System.Drawing.Size(90, 82)
        Me.btn_cancelar.MinimumSize = New System.Drawing.Size(90, 82)
        Me.btn_cancelar.Name = "btn_cancelar"
        Me.btn_cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_cancelar.ShortcutText = "F3"
        Me.btn_cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_cancelar.ShowShortcut = True
        Me.btn_cancelar.Size = New System.Drawing.Size(90, 82)
        Me.btn_cancelar.TabIndex = 1168
        Me.btn_cancelar.Text = "Cancelar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Venta"
        Me.btn_cancelar.TextColor = System.Drawing.Color.Empty
        Me.btn_cancelar.TextColorChecked = System.Drawing.Color.White
        Me.btn_cancelar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_cancelar.TextColorHover = System.Drawing.Color.Empty
        Me.btn_cancelar.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_cancelar.UseVisualStyleBackColor = False
        '
        'btn_consultar
        '
        Me.btn_consultar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_consultar.BackColor = System.Drawing.Color.Transparent
        Me.btn_consultar.BackgroundColor = System.Drawing.Color.White
        Me.btn_consultar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_consultar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_consultar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_consultar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_consultar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_consultar.BorderRadius = VK_CAPSLOCK
        Me.btn_consultar.BorderSize = 1
        Me.btn_consultar.ButtonImage = My.Resources.Resources.Lupa2
        Me.btn_consultar.Checked = False
        Me.btn_consultar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_consultar.FlatAppearance.BorderSize = 0
        Me.btn_consultar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_consultar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_consultar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_consultar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_consultar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_consultar.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.btn_consultar.Location = New System.Drawing.Point(25, 9)
        Me.btn_consultar.MaximumSize = New System.Drawing.Size(90, 82)
        Me.btn_consultar.MinimumSize = New System.Drawing.Size(90, 82)
        Me.btn_consultar.Name = "btn_consultar"
        Me.btn_consultar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_consultar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_consultar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_consultar.ShortcutText = "F1"
        Me.btn_consultar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_consultar.ShowShortcut = True
        Me.btn_consultar.Size = New System.Drawing.Size(90, 82)
        Me.btn_consultar.TabIndex = 1167
        Me.btn_consultar.Text = "Consultar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Precio"
        Me.btn_consultar.TextColor = System.Drawing.Color.Empty
        Me.btn_consultar.TextColorChecked = System.Drawing.Color.White
        Me.btn_consultar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_consultar.TextColorHover = System.Drawing.Color.Empty
        Me.btn_consultar.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_consultar.UseVisualStyleBackColor = False
        '
        'btn_recuperar
        '
        Me.btn_recuperar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_recuperar.BackColor = System.Drawing.Color.Transparent
        Me.btn_recuperar.BackgroundColor = System.Drawing.Color.White
        Me.btn_recuperar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_recuperar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_recuperar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_recuperar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_recuperar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_recuperar.BorderRadius = VK_CAPSLOCK
        Me.btn_recuperar.BorderSize = 1
        Me.btn_recuperar.ButtonImage = My.Resources.Resources.Recuperar2
        Me.btn_recuperar.Checked = False
        Me.btn_recuperar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_recuperar.FlatAppearance.BorderSize = 0
        Me.btn_recuperar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_recuperar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_recuperar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_recuperar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_recuperar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_recuperar.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.btn_recuperar.Location = New System.Drawing.Point(409, 9)
        Me.btn_recuperar.MaximumSize = New System.Drawing.Size(90, 82)
        Me.btn_recuperar.MinimumSize = New System.Drawing.Size(90, 82)
        Me.btn_recuperar.Name = "btn_recuperar"
        Me.btn_recuperar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_recuperar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_recuperar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_recuperar.ShortcutText = "F5"
        Me.btn_recuperar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_recuperar.ShowShortcut = True
        Me.btn_recuperar.Size = New System.Drawing.Size(90, 82)
        Me.btn_recuperar.TabIndex = 1163
        Me.btn_recuperar.Text = "Recuperar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Venta"
        Me.btn_recuperar.TextColor = System.Drawing.Color.Empty
        Me.btn_recuperar.TextColorChecked = System.Drawing.Color.White
        Me.btn_recuperar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_recuperar.TextColorHover = System.Drawing.Color.Empty
        Me.btn_recuperar.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_recuperar.UseVisualStyleBackColor = False
        '
        'Btn_RFID
        '
        Me.Btn_RFID.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_RFID.BackColor = System.Drawing.Color.Transparent
        Me.Btn_RFID.BackgroundColor = System.Drawing.Color.White
        Me.Btn_RFID.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_RFID.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_RFID.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_RFID.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_RFID.BorderColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_RFID.BorderRadius = VK_CAPSLOCK
        Me.Btn_RFID.BorderSize = 1
        Me.Btn_RFID.ButtonImage = My.Resources.Resources.RFID2
        Me.Btn_RFID.Checked = False
        Me.Btn_RFID.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_RFID.Enabled = False
        Me.Btn_RFID.FlatAppearance.BorderSize = 0
        Me.Btn_RFID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_RFID.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_RFID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_RFID.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_RFID.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_RFID.Location = New System.Drawing.Point(889, 9)
        Me.Btn_RFID.MaximumSize = New System.Drawing.Size(90, 82)
        Me.Btn_RFID.MinimumSize = New System.Drawing.Size(90, 82)
        Me.Btn_RFID.Name = "Btn_RFID"
        Me.Btn_RFID.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_RFID.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_RFID.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_RFID.ShortcutText = "F10"
        Me.Btn_RFID.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_RFID.ShowShortcut = True
        Me.Btn_RFID.Size = New System.Drawing.Size(90, 82)
        Me.Btn_RFID.TabIndex = 1159
        Me.Btn_RFID.Text = "RFID"
        Me.Btn_RFID.TextColor = System.Drawing.Color.Empty
        Me.Btn_RFID.TextColorChecked = System.Drawing.Color.White
        Me.Btn_RFID.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_RFID.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_RFID.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_RFID.UseVisualStyleBackColor = False
        '
        'btn_procesar
        '
        Me.btn_procesar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_procesar.BackColor = System.Drawing.Color.Transparent
        Me.btn_procesar.BackgroundColor = System.Drawing.Color.White
        Me.btn_procesar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_procesar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_procesar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_procesar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_procesar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_procesar.BorderRadius = VK_CAPSLOCK
        Me.btn_procesar.BorderSize = 1
        Me.btn_procesar.ButtonImage = My.Resources.Resources.PuntoDeVenta
        Me.btn_procesar.Checked = False
        Me.btn_procesar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_procesar.FlatAppearance.BorderSize = 0
        Me.btn_procesar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_procesar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_procesar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_procesar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_procesar.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.btn_procesar.Location = New System.Drawing.Point(505, 9)
        Me.btn_procesar.MaximumSize = New System.Drawing.Size(90, 82)
        Me.btn_procesar.MinimumSize = New System.Drawing.Size(90, 82)
        Me.btn_procesar.Name = "btn_procesar"
        Me.btn_procesar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_procesar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_procesar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_procesar.ShortcutText = "F6"
        Me.btn_procesar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_procesar.ShowShortcut = True
        Me.btn_procesar.Size = New System.Drawing.Size(90, 82)
        Me.btn_procesar.TabIndex = 1162
        Me.btn_procesar.Text = "Procesar " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Venta" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.btn_procesar.TextColor = System.Drawing.Color.Empty
        Me.btn_procesar.TextColorChecked = System.Drawing.Color.White
        Me.btn_procesar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_procesar.TextColorHover = System.Drawing.Color.Empty
        Me.btn_procesar.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_procesar.UseVisualStyleBackColor = False
        '
        'Btn_Calculadora
        '
        Me.Btn_Calculadora.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Calculadora.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Calculadora.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Calculadora.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Calculadora.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Calculadora.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Calculadora.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Calculadora.BorderColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Calculadora.BorderRadius = VK_CAPSLOCK
        Me.Btn_Calculadora.BorderSize = 1
        Me.Btn_Calculadora.ButtonImage = My.Resources.Resources.Calculadora
        Me.Btn_Calculadora.Checked = False
        Me.Btn_Calculadora.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Calculadora.FlatAppearance.BorderSize = 0
        Me.Btn_Calculadora.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Calculadora.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Calculadora.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Calculadora.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Calculadora.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_Calculadora.Location = New System.Drawing.Point(793, 9)
        Me.Btn_Calculadora.MaximumSize = New System.Drawing.Size(90, 82)
        Me.Btn_Calculadora.MinimumSize = New System.Drawing.Size(90, 82)
        Me.Btn_Calculadora.Name = "Btn_Calculadora"
        Me.Btn_Calculadora.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Calculadora.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Calculadora.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Calculadora.ShortcutText = "F9"
        Me.Btn_Calculadora.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Calculadora.ShowShortcut = True
        Me.Btn_Calculadora.Size = New System.Drawing.Size(90, 82)
        Me.Btn_Calculadora.TabIndex = 1160
        Me.Btn_Calculadora.Text = "Calculadora"
        Me.Btn_Calculadora.TextColor = System.Drawing.Color.Empty
        Me.Btn_Calculadora.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Calculadora.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Calculadora.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Calculadora.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Calculadora.UseVisualStyleBackColor = False
        '
        'btn_borrar
        '
        Me.btn_borrar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_borrar.BackColor = System.Drawing.Color.Transparent
        Me.btn_borrar.BackgroundColor = System.Drawing.Color.White
        Me.btn_borrar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_borrar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_borrar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_borrar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_borrar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_borrar.BorderRadius = VK_CAPSLOCK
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
        Me.btn_borrar.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.btn_borrar.Location = New System.Drawing.Point(121, 9)
        Me.btn_borrar.MaximumSize = New System.Drawing.Size(90, 82)
        Me.btn_borrar.MinimumSize = New System.Drawing.Size(90, 82)
        Me.btn_borrar.Name = "btn_borrar"
        Me.btn_borrar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_borrar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_borrar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_borrar.ShortcutText = "F2"
        Me.btn_borrar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_borrar.ShowShortcut = True
        Me.btn_borrar.Size = New System.Drawing.Size(90, 82)
        Me.btn_borrar.TabIndex = 1166
        Me.btn_borrar.Text = "Borrar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Linea"
        Me.btn_borrar.TextColor = System.Drawing.Color.Empty
        Me.btn_borrar.TextColorChecked = System.Drawing.Color.White
        Me.btn_borrar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_borrar.TextColorHover = System.Drawing.Color.Empty
        Me.btn_borrar.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_borrar.UseVisualStyleBackColor = False
        '
        'btn_bloquear
        '
        Me.btn_bloquear.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_bloquear.BackColor = System.Drawing.Color.Transparent
        Me.btn_bloquear.BackgroundColor = System.Drawing.Color.White
        Me.btn_bloquear.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_bloquear.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_bloquear.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_bloquear.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_bloquear.BorderColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_bloquear.BorderRadius = VK_CAPSLOCK
        Me.btn_bloquear.BorderSize = 1
        Me.btn_bloquear.ButtonImage = My.Resources.Resources.Candado2
        Me.btn_bloquear.Checked = False
        Me.btn_bloquear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_bloquear.FlatAppearance.BorderSize = 0
        Me.btn_bloquear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_bloquear.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_bloquear.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_bloquear.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_bloquear.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.btn_bloquear.Location = New System.Drawing.Point(697, 9)
        Me.btn_bloquear.MaximumSize = New System.Drawing.Size(90, 82)
        Me.btn_bloquear.MinimumSize = New System.Drawing.Size(90, 82)
        Me.btn_bloquear.Name = "btn_bloquear"
        Me.btn_bloquear.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_bloquear.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_bloquear.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_bloquear.ShortcutText = "F8"
        Me.btn_bloquear.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_bloquear.ShowShortcut = True
        Me.btn_bloquear.Size = New System.Drawing.Size(90, 82)
        Me.btn_bloquear.TabIndex = 1161
        Me.btn_bloquear.Text = "Bloquear " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Caja"
        Me.btn_bloquear.TextColor = System.Drawing.Color.Empty
        Me.btn_bloquear.TextColorChecked = System.Drawing.Color.White
        Me.btn_bloquear.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_bloquear.TextColorHover = System.Drawing.Color.Empty
        Me.btn_bloquear.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_bloquear.UseVisualStyleBackColor = False
        '
        'btn_opciones
        '
        Me.btn_opciones.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_opciones.BackColor = System.Drawing.Color.Transparent
        Me.btn_opciones.BackgroundColor = System.Drawing.Color.White
        Me.btn_opciones.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_opciones.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_opciones.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_opciones.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_opciones.BorderColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_opciones.BorderRadius = VK_CAPSLOCK
        Me.btn_opciones.BorderSize = 1
        Me.btn_opciones.ButtonImage = My.Resources.Resources.OpcionesCajaNew
        Me.btn_opciones.Checked = False
        Me.btn_opciones.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_opciones.FlatAppearance.BorderSize = 0
        Me.btn_opciones.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_opciones.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_opciones.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_opciones.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_opciones.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_opciones.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.btn_opciones.Location = New System.Drawing.Point(601, 9)
        Me.btn_opciones.MaximumSize = New System.Drawing.Size(90, 82)
        Me.btn_opciones.MinimumSize = New System.Drawing.Size(90, 82)
        Me.btn_opciones.Name = "btn_opciones"
        Me.btn_opciones.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_opciones.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_opciones.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_opciones.ShortcutText = "F7"
        Me.btn_opciones.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_opciones.ShowShortcut = True
        Me.btn_opciones.Size = New System.Drawing.Size(90, 82)
        Me.btn_opciones.TabIndex = 1165
        Me.btn_opciones.Text = "Opciones de " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Caja"
        Me.btn_opciones.TextColor = System.Drawing.Color.Empty
        Me.btn_opciones.TextColorChecked = System.Drawing.Color.White
        Me.btn_opciones.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_opciones.TextColorHover = System.Drawing.Color.Empty
        Me.btn_opciones.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_opciones.UseVisualStyleBackColor = False
        '
        'cardLateral
        '
        Me.cardLateral.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cardLateral.BackColor = System.Drawing.Color.White
        Me.cardLateral.BackgroundImage = CType(resources.GetObject("cardLateral.BackgroundImage"), System.Drawing.Image)
        Me.cardLateral.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cardLateral.BorderColor = System.Drawing.Color.White
        Me.cardLateral.BorderRadius = 15
        Me.cardLateral.BorderThickness = 1
        Me.cardLateral.Controls.Add(Me.BunifuPanel1)
        Me.cardLateral.GradientBottomLeft = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.cardLateral.GradientTopLeft = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.cardLateral.Location = New System.Drawing.Point(4, 4)
        Me.cardLateral.Name = "cardLateral"
        Me.cardLateral.Size = New System.Drawing.Size(328, 597)
        Me.cardLateral.TabIndex = 1161
        '
        'BunifuPanel1
        '
        Me.BunifuPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BunifuPanel1.BackgroundImage = CType(resources.GetObject("BunifuPanel1.BackgroundImage"), System.Drawing.Image)
        Me.BunifuPanel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BunifuPanel1.BorderColor = System.Drawing.Color.Transparent
        Me.BunifuPanel1.BorderRadius = 15
        Me.BunifuPanel1.BorderThickness = 1
        Me.BunifuPanel1.Controls.Add(Me.pgInformacion)
        Me.BunifuPanel1.Controls.Add(Me.swithBS)
        Me.BunifuPanel1.Controls.Add(Me.btn_Informacion)
        Me.BunifuPanel1.Controls.Add(Me.Label6)
        Me.BunifuPanel1.Controls.Add(Me.btn_eventos)
        Me.BunifuPanel1.Controls.Add(Me.LabelMoneda)
        Me.BunifuPanel1.Controls.Add(Me.txt_cantidad)
        Me.BunifuPanel1.Controls.Add(Me.BunifuGradientPanel2)
        Me.BunifuPanel1.Controls.Add(Me.BunifuPanel11)
        Me.BunifuPanel1.Controls.Add(Me.BunifuPanel10)
        Me.BunifuPanel1.Controls.Add(Me.BunifuPanel9)
        Me.BunifuPanel1.GradientBottomLeft = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BunifuPanel1.GradientTopLeft = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BunifuPanel1.Location = New System.Drawing.Point(1, 3)
        Me.BunifuPanel1.Name = "BunifuPanel1"
        Me.BunifuPanel1.Size = New System.Drawing.Size(324, 594)
        Me.BunifuPanel1.TabIndex = 1161
        '
        'pgInformacion
        '
        Me.pgInformacion.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.pgInformacion.Controls.Add(Me.pgInfo)
        Me.pgInformacion.Controls.Add(Me.pgElem)
        Me.pgInformacion.Controls.Add(Me.pgElem2)
        Me.pgInformacion.Controls.Add(Me.pgCom)
        Me.pgInformacion.Location = New System.Drawing.Point(6, 3)
        Me.pgInformacion.MaximumSize = New System.Drawing.Size(315, 150)
        Me.pgInformacion.MinimumSize = New System.Drawing.Size(315, 150)
        Me.pgInformacion.Name = "pgInformacion"
        Me.pgInformacion.SelectedIndex = 0
        Me.pgInformacion.Size = New System.Drawing.Size(315, 150)
        Me.pgInformacion.TabIndex = 1173
        '
        'pgInfo
        '
        Me.pgInfo.Controls.Add(Me.Label17)
        Me.pgInfo.Controls.Add(Me.lblhora)
        Me.pgInfo.Controls.Add(Me.Lbl_NumFactFiscal)
        Me.pgInfo.Controls.Add(Me.lblfecha)
        Me.pgInfo.Controls.Add(Me.Label26)
        Me.pgInfo.Controls.Add(Me.Chk_NotaEntrega)
        Me.pgInfo.Controls.Add(Me.chk_factcont)
        Me.pgInfo.Controls.Add(Me.Label13)
        Me.pgInfo.Controls.Add(Me.Label12)
        Me.pgInfo.Controls.Add(Me.Chk_FactManual)
        Me.pgInfo.Location = New System.Drawing.Point(4, 4)
        Me.pgInfo.Name = "pgInfo"
        Me.pgInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.pgInfo.Size = New System.Drawing.Size(307, 124)
        Me.pgInfo.TabIndex = 0
        Me.pgInfo.Text = "pgInfo"
        Me.pgInfo.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.White
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(30, 7)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(216, 17)
        Me.Label17.TabIndex = 1090
        Me.Label17.Text = "INFORMACIÓN DE FACTURA"
        '
        'lblhora
        '
        Me.lblhora.AutoSize = True
        Me.lblhora.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblhora.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.lblhora.Location = New System.Drawing.Point(178, 79)
        Me.lblhora.Name = "lblhora"
        Me.lblhora.Size = New System.Drawing.Size(108, 17)
        Me.lblhora.TabIndex = 209
        Me.lblhora.Text = "12:00:00 p.m."
        '
        'Lbl_NumFactFiscal
        '
        Me.Lbl_NumFactFiscal.AutoSize = True
        Me.Lbl_NumFactFiscal.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Lbl_NumFactFiscal.ForeColor = System.Drawing.Color.Red
        Me.Lbl_NumFactFiscal.Location = New System.Drawing.Point(178, 34)
        Me.Lbl_NumFactFiscal.Name = "Lbl_NumFactFiscal"
        Me.Lbl_NumFactFiscal.Size = New System.Drawing.Size(80, 17)
        Me.Lbl_NumFactFiscal.TabIndex = 1086
        Me.Lbl_NumFactFiscal.Text = "00000001"
        '
        'lblfecha
        '
        Me.lblfecha.AutoSize = True
        Me.lblfecha.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblfecha.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.lblfecha.Location = New System.Drawing.Point(178, 58)
        Me.lblfecha.Name = "lblfecha"
        Me.lblfecha.Size = New System.Drawing.Size(90, 17)
        Me.lblfecha.TabIndex = 208
        Me.lblfecha.Text = "01/01/1900"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label26.Location = New System.Drawing.Point(30, 35)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(86, 17)
        Me.Label26.TabIndex = 1085
        Me.Label26.Text = "Factura N°"
        '
        'Chk_NotaEntrega
        '
        Me.Chk_NotaEntrega.AutoSize = True
        Me.Chk_NotaEntrega.BackColor = System.Drawing.Color.White
        Me.Chk_NotaEntrega.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Chk_NotaEntrega.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Chk_NotaEntrega.ForeColor = System.Drawing.Color.Red
        Me.Chk_NotaEntrega.Location = New System.Drawing.Point(33, 99)
        Me.Chk_NotaEntrega.Name = "Chk_NotaEntrega"
        Me.Chk_NotaEntrega.Size = New System.Drawing.Size(123, 21)
        Me.Chk_NotaEntrega.TabIndex = 1089
        Me.Chk_NotaEntrega.Text = "Nota Entrega"
        Me.Chk_NotaEntrega.UseVisualStyleBackColor = False
        Me.Chk_NotaEntrega.Visible = False
        '
        'chk_factcont
        '
        Me.chk_factcont.AutoSize = True
        Me.chk_factcont.BackColor = System.Drawing.Color.White
        Me.chk_factcont.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chk_factcont.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.chk_factcont.ForeColor = System.Drawing.Color.Red
        Me.chk_factcont.Location = New System.Drawing.Point(33, 99)
        Me.chk_factcont.Name = "chk_factcont"
        Me.chk_factcont.Size = New System.Drawing.Size(172, 21)
        Me.chk_factcont.TabIndex = 1074
        Me.chk_factcont.Text = "Fact. Contingencia  "
        Me.chk_factcont.UseVisualStyleBackColor = False
        Me.chk_factcont.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(30, 79)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(43, 17)
        Me.Label13.TabIndex = 206
        Me.Label13.Text = "Hora"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(30, 57)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(52, 17)
        Me.Label12.TabIndex = 205
        Me.Label12.Text = "Fecha"
        '
        'Chk_FactManual
        '
        Me.Chk_FactManual.AutoSize = True
        Me.Chk_FactManual.BackColor = System.Drawing.Color.White
        Me.Chk_FactManual.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Chk_FactManual.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Chk_FactManual.ForeColor = System.Drawing.Color.Red
        Me.Chk_FactManual.Location = New System.Drawing.Point(33, 99)
        Me.Chk_FactManual.Name = "Chk_FactManual"
        Me.Chk_FactManual.Size = New System.Drawing.Size(154, 21)
        Me.Chk_FactManual.TabIndex = 1073
        Me.Chk_FactManual.Text = "Factura manual   "
        Me.Chk_FactManual.UseVisualStyleBackColor = False
        Me.Chk_FactManual.Visible = False
        '
        'pgElem
        '
        Me.pgElem.Controls.Add(Me.Btn_CambiarListaPrecios)
        Me.pgElem.Controls.Add(Me.Txt_Repartidor)
        Me.pgElem.Controls.Add(Me.Label18)
        Me.pgElem.Controls.Add(Me.Label27)
        Me.pgElem.Controls.Add(Me.Lbl_Repartidor)
        Me.pgElem.Controls.Add(Me.Btn_BuscarRepartidor)
        Me.pgElem.Controls.Add(Me.Txt_Vendedor)
        Me.pgElem.Controls.Add(Me.Cmb_Alm)
        Me.pgElem.Controls.Add(Me.Label29)
        Me.pgElem.Controls.Add(Me.Btn_BuscarVendedor)
        Me.pgElem.Controls.Add(Me.Txt_NombreListaPrecios)
        Me.pgElem.Location = New System.Drawing.Point(4, 4)
        Me.pgElem.Name = "pgElem"
        Me.pgElem.Padding = New System.Windows.Forms.Padding(3)
        Me.pgElem.Size = New System.Drawing.Size(307, 124)
        Me.pgElem.TabIndex = 1
        Me.pgElem.Text = "pgElem"
        Me.pgElem.UseVisualStyleBackColor = True
        '
        'Btn_CambiarListaPrecios
        '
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
        Me.Btn_CambiarListaPrecios.Location = New System.Drawing.Point(278, 77)
        Me.Btn_CambiarListaPrecios.MaximumSize = New System.Drawing.Size(23, 23)
        Me.Btn_CambiarListaPrecios.MinimumSize = New System.Drawing.Size(23, 23)
        Me.Btn_CambiarListaPrecios.Name = "Btn_CambiarListaPrecios"
        Me.Btn_CambiarListaPrecios.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_CambiarListaPrecios.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_CambiarListaPrecios.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_CambiarListaPrecios.ShortcutText = ""
        Me.Btn_CambiarListaPrecios.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_CambiarListaPrecios.ShowShortcut = False
        Me.Btn_CambiarListaPrecios.Size = New System.Drawing.Size(23, 23)
        Me.Btn_CambiarListaPrecios.TabIndex = 1199
        Me.Btn_CambiarListaPrecios.TextColor = System.Drawing.Color.Empty
        Me.Btn_CambiarListaPrecios.TextColorChecked = System.Drawing.Color.White
        Me.Btn_CambiarListaPrecios.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_CambiarListaPrecios.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_CambiarListaPrecios.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_CambiarListaPrecios.UseVisualStyleBackColor = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.White
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(2, 32)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(117, 17)
        Me.Label18.TabIndex = 1068
        Me.Label18.Text = "Vendedor [Alt+V]"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.White
        Me.Label27.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label27.Location = New System.Drawing.Point(1, 80)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(151, 17)
        Me.Label27.TabIndex = 1101
        Me.Label27.Text = "Lista de Precios [Crl+L]"
        '
        'Lbl_Repartidor
        '
        Me.Lbl_Repartidor.AutoSize = True
        Me.Lbl_Repartidor.BackColor = System.Drawing.Color.White
        Me.Lbl_Repartidor.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Repartidor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_Repartidor.Location = New System.Drawing.Point(2, 56)
        Me.Lbl_Repartidor.Name = "Lbl_Repartidor"
        Me.Lbl_Repartidor.Size = New System.Drawing.Size(117, 17)
        Me.Lbl_Repartidor.TabIndex = 1108
        Me.Lbl_Repartidor.Text = "Repatidor [Alt+R]"
        Me.Lbl_Repartidor.Visible = False
        '
        'Btn_BuscarRepartidor
        '
        Me.Btn_BuscarRepartidor.BackColor = System.Drawing.Color.Transparent
        Me.Btn_BuscarRepartidor.BackgroundColor = System.Drawing.Color.White
        Me.Btn_BuscarRepartidor.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_BuscarRepartidor.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_BuscarRepartidor.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_BuscarRepartidor.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_BuscarRepartidor.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_BuscarRepartidor.BorderRadius = 5
        Me.Btn_BuscarRepartidor.BorderSize = 1
        Me.Btn_BuscarRepartidor.ButtonImage = CType(resources.GetObject("Btn_BuscarRepartidor.ButtonImage"), System.Drawing.Image)
        Me.Btn_BuscarRepartidor.Checked = False
        Me.Btn_BuscarRepartidor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_BuscarRepartidor.FlatAppearance.BorderSize = 0
        Me.Btn_BuscarRepartidor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_BuscarRepartidor.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_BuscarRepartidor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_BuscarRepartidor.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleCenter
        Me.Btn_BuscarRepartidor.ImageSizeCustom = New System.Drawing.Size(18, 18)
        Me.Btn_BuscarRepartidor.Location = New System.Drawing.Point(278, 53)
        Me.Btn_BuscarRepartidor.MaximumSize = New System.Drawing.Size(23, 23)
        Me.Btn_BuscarRepartidor.MinimumSize = New System.Drawing.Size(23, 23)
        Me.Btn_BuscarRepartidor.Name = "Btn_BuscarRepartidor"
        Me.Btn_BuscarRepartidor.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_BuscarRepartidor.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_BuscarRepartidor.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_BuscarRepartidor.ShortcutText = ""
        Me.Btn_BuscarRepartidor.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_BuscarRepartidor.ShowShortcut = False
        Me.Btn_BuscarRepartidor.Size = New System.Drawing.Size(23, 23)
        Me.Btn_BuscarRepartidor.TabIndex = 1198
        Me.Btn_BuscarRepartidor.TextColor = System.Drawing.Color.Empty
        Me.Btn_BuscarRepartidor.TextColorChecked = System.Drawing.Color.White
        Me.Btn_BuscarRepartidor.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_BuscarRepartidor.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_BuscarRepartidor.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_BuscarRepartidor.UseVisualStyleBackColor = False
        Me.Btn_BuscarRepartidor.Visible = False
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
        Me.Cmb_Alm.Location = New System.Drawing.Point(153, 4)
        Me.Cmb_Alm.Name = "Cmb_Alm"
        Me.Cmb_Alm.Size = New System.Drawing.Size(151, 23)
        Me.Cmb_Alm.TabIndex = 1104
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.White
        Me.Label29.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label29.Location = New System.Drawing.Point(2, 6)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(111, 17)
        Me.Label29.TabIndex = 1103
        Me.Label29.Text = "Almacen [Alt+A]"
        '
        'Btn_BuscarVendedor
        '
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
        Me.Btn_BuscarVendedor.Location = New System.Drawing.Point(278, 28)
        Me.Btn_BuscarVendedor.MaximumSize = New System.Drawing.Size(23, 23)
        Me.Btn_BuscarVendedor.MinimumSize = New System.Drawing.Size(23, 23)
        Me.Btn_BuscarVendedor.Name = "Btn_BuscarVendedor"
        Me.Btn_BuscarVendedor.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_BuscarVendedor.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_BuscarVendedor.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_BuscarVendedor.ShortcutText = ""
        Me.Btn_BuscarVendedor.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_BuscarVendedor.ShowShortcut = False
        Me.Btn_BuscarVendedor.Size = New System.Drawing.Size(23, 23)
        Me.Btn_BuscarVendedor.TabIndex = 1197
        Me.Btn_BuscarVendedor.TextColor = System.Drawing.Color.Empty
        Me.Btn_BuscarVendedor.TextColorChecked = System.Drawing.Color.White
        Me.Btn_BuscarVendedor.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_BuscarVendedor.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_BuscarVendedor.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_BuscarVendedor.UseVisualStyleBackColor = False
        '
        'pgElem2
        '
        Me.pgElem2.Controls.Add(Me.Txt_MedioEnvio)
        Me.pgElem2.Controls.Add(Me.Lbl_MedioEnvio)
        Me.pgElem2.Controls.Add(Me.Btn_MedioEnvio)
        Me.pgElem2.Controls.Add(Me.Txt_CanalVenta)
        Me.pgElem2.Controls.Add(Me.Lbl_CanalVenta)
        Me.pgElem2.Controls.Add(Me.Btn_CanalVenta)
        Me.pgElem2.Location = New System.Drawing.Point(4, 4)
        Me.pgElem2.Name = "pgElem2"
        Me.pgElem2.Padding = New System.Windows.Forms.Padding(3)
        Me.pgElem2.Size = New System.Drawing.Size(307, 124)
        Me.pgElem2.TabIndex = 3
        Me.pgElem2.Text = "pgElem2"
        Me.pgElem2.UseVisualStyleBackColor = True
        '
        'Lbl_MedioEnvio
        '
        Me.Lbl_MedioEnvio.AutoSize = True
        Me.Lbl_MedioEnvio.BackColor = System.Drawing.Color.White
        Me.Lbl_MedioEnvio.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_MedioEnvio.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_MedioEnvio.Location = New System.Drawing.Point(5, 30)
        Me.Lbl_MedioEnvio.Name = "Lbl_MedioEnvio"
        Me.Lbl_MedioEnvio.Size = New System.Drawing.Size(104, 17)
        Me.Lbl_MedioEnvio.TabIndex = 1207
        Me.Lbl_MedioEnvio.Text = "Medio de Envio"
        '
        'Btn_MedioEnvio
        '
        Me.Btn_MedioEnvio.BackColor = System.Drawing.Color.Transparent
        Me.Btn_MedioEnvio.BackgroundColor = System.Drawing.Color.White
        Me.Btn_MedioEnvio.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_MedioEnvio.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_MedioEnvio.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_MedioEnvio.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_MedioEnvio.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_MedioEnvio.BorderRadius = 5
        Me.Btn_MedioEnvio.BorderSize = 1
        Me.Btn_MedioEnvio.ButtonImage = My.Resources.Resources.Cambiar
        Me.Btn_MedioEnvio.Checked = False
        Me.Btn_MedioEnvio.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_MedioEnvio.FlatAppearance.BorderSize = 0
        Me.Btn_MedioEnvio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_MedioEnvio.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_MedioEnvio.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_MedioEnvio.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleCenter
        Me.Btn_MedioEnvio.ImageSizeCustom = New System.Drawing.Size(18, 18)
        Me.Btn_MedioEnvio.Location = New System.Drawing.Point(281, 28)
        Me.Btn_MedioEnvio.MaximumSize = New System.Drawing.Size(23, 23)
        Me.Btn_MedioEnvio.MinimumSize = New System.Drawing.Size(23, 23)
        Me.Btn_MedioEnvio.Name = "Btn_MedioEnvio"
        Me.Btn_MedioEnvio.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_MedioEnvio.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_MedioEnvio.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_MedioEnvio.ShortcutText = ""
        Me.Btn_MedioEnvio.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_MedioEnvio.ShowShortcut = False
        Me.Btn_MedioEnvio.Size = New System.Drawing.Size(23, 23)
        Me.Btn_MedioEnvio.TabIndex = 1208
        Me.Btn_MedioEnvio.TextColor = System.Drawing.Color.Empty
        Me.Btn_MedioEnvio.TextColorChecked = System.Drawing.Color.White
        Me.Btn_MedioEnvio.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_MedioEnvio.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_MedioEnvio.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_MedioEnvio.UseVisualStyleBackColor = False
        '
        'Lbl_CanalVenta
        '
        Me.Lbl_CanalVenta.AutoSize = True
        Me.Lbl_CanalVenta.BackColor = System.Drawing.Color.White
        Me.Lbl_CanalVenta.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_CanalVenta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_CanalVenta.Location = New System.Drawing.Point(5, 7)
        Me.Lbl_CanalVenta.Name = "Lbl_CanalVenta"
        Me.Lbl_CanalVenta.Size = New System.Drawing.Size(100, 17)
        Me.Lbl_CanalVenta.TabIndex = 1204
        Me.Lbl_CanalVenta.Text = "Canal de Venta"
        '
        'Btn_CanalVenta
        '
        Me.Btn_CanalVenta.BackColor = System.Drawing.Color.Transparent
        Me.Btn_CanalVenta.BackgroundColor = System.Drawing.Color.White
        Me.Btn_CanalVenta.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_CanalVenta.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_CanalVenta.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_CanalVenta.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_CanalVenta.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CanalVenta.BorderRadius = 5
        Me.Btn_CanalVenta.BorderSize = 1
        Me.Btn_CanalVenta.ButtonImage = My.Resources.Resources.Cambiar
        Me.Btn_CanalVenta.Checked = False
        Me.Btn_CanalVenta.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_CanalVenta.FlatAppearance.BorderSize = 0
        Me.Btn_CanalVenta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_CanalVenta.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_CanalVenta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CanalVenta.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleCenter
        Me.Btn_CanalVenta.ImageSizeCustom = New System.Drawing.Size(18, 18)
        Me.Btn_CanalVenta.Location = New System.Drawing.Point(281, 5)
        Me.Btn_CanalVenta.MaximumSize = New System.Drawing.Size(23, 23)
        Me.Btn_CanalVenta.MinimumSize = New System.Drawing.Size(23, 23)
        Me.Btn_CanalVenta.Name = "Btn_CanalVenta"
        Me.Btn_CanalVenta.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_CanalVenta.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_CanalVenta.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_CanalVenta.ShortcutText = ""
        Me.Btn_CanalVenta.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_CanalVenta.ShowShortcut = False
        Me.Btn_CanalVenta.Size = New System.Drawing.Size(23, 23)
        Me.Btn_CanalVenta.TabIndex = 1205
        Me.Btn_CanalVenta.TextColor = System.Drawing.Color.Empty
        Me.Btn_CanalVenta.TextColorChecked = System.Drawing.Color.White
        Me.Btn_CanalVenta.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_CanalVenta.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_CanalVenta.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_CanalVenta.UseVisualStyleBackColor = False
        '
        'pgCom
        '
        Me.pgCom.Controls.Add(Me.Label30)
        Me.pgCom.Controls.Add(Me.txt_comentario)
        Me.pgCom.Location = New System.Drawing.Point(4, 4)
        Me.pgCom.Name = "pgCom"
        Me.pgCom.Padding = New System.Windows.Forms.Padding(3)
        Me.pgCom.Size = New System.Drawing.Size(307, 124)
        Me.pgCom.TabIndex = 2
        Me.pgCom.Text = "pgCom"
        Me.pgCom.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label30.Location = New System.Drawing.Point(10, 6)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(81, 15)
        Me.Label30.TabIndex = 1052
        Me.Label30.Text = "Comentario"
        '
        'swithBS
        '
        Me.swithBS.BackColor = System.Drawing.Color.Transparent
        Me.swithBS.Cursor = System.Windows.Forms.Cursors.Hand
        Me.swithBS.Location = New System.Drawing.Point(245, 220)
        Me.swithBS.Name = "swithBS"
        Me.swithBS.Size = New System.Drawing.Size(66, 23)
        Me.swithBS.TabIndex = 1172
        Me.swithBS.Text = "CustomSwitch1"
        '
        'btn_Informacion
        '
        Me.btn_Informacion.BackColor = System.Drawing.Color.Transparent
        Me.btn_Informacion.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_Informacion.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_Informacion.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_Informacion.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_Informacion.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_Informacion.BorderColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_Informacion.BorderRadius = VK_CAPSLOCK
        Me.btn_Informacion.BorderSize = 1
        Me.btn_Informacion.ButtonImage = My.Resources.Resources.Alerta3
        Me.btn_Informacion.Checked = False
        Me.btn_Informacion.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_Informacion.FlatAppearance.BorderSize = 0
        Me.btn_Informacion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Informacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_Informacion.ForeColor = System.Drawing.Color.White
        Me.btn_Informacion.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_Informacion.ImageSizeCustom = New System.Drawing.Size(28, 28)
        Me.btn_Informacion.Location = New System.Drawing.Point(50, 158)
        Me.btn_Informacion.Name = "btn_Informacion"
        Me.btn_Informacion.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_Informacion.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_Informacion.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_Informacion.ShortcutText = "F11"
        Me.btn_Informacion.ShortcutTextColor = System.Drawing.Color.White
        Me.btn_Informacion.ShowShortcut = True
        Me.btn_Informacion.Size = New System.Drawing.Size(99, 56)
        Me.btn_Informacion.TabIndex = 1168
        Me.btn_Informacion.Text = "Información"
        Me.btn_Informacion.TextColor = System.Drawing.Color.Empty
        Me.btn_Informacion.TextColorChecked = System.Drawing.Color.White
        Me.btn_Informacion.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_Informacion.TextColorHover = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_Informacion.TextColorPressed = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_Informacion.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(23, 222)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 17)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Articulos"
        '
        'btn_eventos
        '
        Me.btn_eventos.BackColor = System.Drawing.Color.Transparent
        Me.btn_eventos.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_eventos.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_eventos.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_eventos.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_eventos.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_eventos.BorderColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_eventos.BorderRadius = VK_CAPSLOCK
        Me.btn_eventos.BorderSize = 1
        Me.btn_eventos.ButtonImage = My.Resources.Resources.Alerta
        Me.btn_eventos.Checked = False
        Me.btn_eventos.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_eventos.FlatAppearance.BorderSize = 0
        Me.btn_eventos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_eventos.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_eventos.ForeColor = System.Drawing.Color.White
        Me.btn_eventos.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_eventos.ImageSizeCustom = New System.Drawing.Size(28, 28)
        Me.btn_eventos.Location = New System.Drawing.Point(179, 158)
        Me.btn_eventos.Name = "btn_eventos"
        Me.btn_eventos.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_eventos.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_eventos.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_eventos.ShortcutText = "F12"
        Me.btn_eventos.ShortcutTextColor = System.Drawing.Color.White
        Me.btn_eventos.ShowShortcut = True
        Me.btn_eventos.Size = New System.Drawing.Size(99, 56)
        Me.btn_eventos.TabIndex = 1167
        Me.btn_eventos.Text = "Eventos"
        Me.btn_eventos.TextColor = System.Drawing.Color.Empty
        Me.btn_eventos.TextColorChecked = System.Drawing.Color.White
        Me.btn_eventos.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_eventos.TextColorHover = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_eventos.TextColorPressed = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_eventos.UseVisualStyleBackColor = False
        '
        'LabelMoneda
        '
        Me.LabelMoneda.AutoSize = True
        Me.LabelMoneda.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelMoneda.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.LabelMoneda.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.LabelMoneda.Location = New System.Drawing.Point(175, 223)
        Me.LabelMoneda.Name = "LabelMoneda"
        Me.LabelMoneda.Size = New System.Drawing.Size(62, 17)
        Me.LabelMoneda.TabIndex = 1170
        Me.LabelMoneda.Text = "Bs / USD"
        '
        'BunifuGradientPanel2
        '
        Me.BunifuGradientPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BunifuGradientPanel2.BackColor = System.Drawing.Color.Transparent
        Me.BunifuGradientPanel2.BackgroundImage = CType(resources.GetObject("BunifuGradientPanel2.BackgroundImage"), System.Drawing.Image)
        Me.BunifuGradientPanel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BunifuGradientPanel2.BorderColor = System.Drawing.Color.Transparent
        Me.BunifuGradientPanel2.BorderRadius = 15
        Me.BunifuGradientPanel2.BorderThickness = 1
        Me.BunifuGradientPanel2.Controls.Add(Me.Btn_Buscarproducto)
        Me.BunifuGradientPanel2.Controls.Add(Me.Label1)
        Me.BunifuGradientPanel2.Controls.Add(Me.Lbl_BuscadorArticulos)
        Me.BunifuGradientPanel2.Controls.Add(Me.txt_barra)
        Me.BunifuGradientPanel2.Controls.Add(Me.Cbo_MetodoBuscador)
        Me.BunifuGradientPanel2.GradientBottomLeft = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.BunifuGradientPanel2.GradientTopLeft = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(16, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.BunifuGradientPanel2.Location = New System.Drawing.Point(6, 509)
        Me.BunifuGradientPanel2.Name = "BunifuGradientPanel2"
        Me.BunifuGradientPanel2.Size = New System.Drawing.Size(312, 83)
        Me.BunifuGradientPanel2.TabIndex = 1158
        '
        'Btn_Buscarproducto
        '
        Me.Btn_Buscarproducto.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Buscarproducto.BackgroundColor = System.Drawing.Color.Empty
        Me.Btn_Buscarproducto.BackgroundColorChecked = System.Drawing.Color.MediumSeaGreen
        Me.Btn_Buscarproducto.BackgroundColorDisabled = System.Drawing.Color.Empty
        Me.Btn_Buscarproducto.BackgroundColorHover = System.Drawing.Color.Empty
        Me.Btn_Buscarproducto.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Buscarproducto.BorderColor = System.Drawing.Color.White
        Me.Btn_Buscarproducto.BorderRadius = VK_CAPSLOCK
        Me.Btn_Buscarproducto.BorderSize = 1
        Me.Btn_Buscarproducto.ButtonImage = My.Resources.Resources.CodigoBarra3
        Me.Btn_Buscarproducto.Checked = False
        Me.Btn_Buscarproducto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Buscarproducto.Enabled = False
        Me.Btn_Buscarproducto.FlatAppearance.BorderSize = 0
        Me.Btn_Buscarproducto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Buscarproducto.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Buscarproducto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Buscarproducto.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleCenter
        Me.Btn_Buscarproducto.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_Buscarproducto.Location = New System.Drawing.Point(233, 6)
        Me.Btn_Buscarproducto.Name = "Btn_Buscarproducto"
        Me.Btn_Buscarproducto.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_Buscarproducto.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Buscarproducto.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Buscarproducto.ShortcutText = ""
        Me.Btn_Buscarproducto.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_Buscarproducto.ShowShortcut = False
        Me.Btn_Buscarproducto.Size = New System.Drawing.Size(72, 44)
        Me.Btn_Buscarproducto.TabIndex = 1160
        Me.Btn_Buscarproducto.TextColor = System.Drawing.Color.Empty
        Me.Btn_Buscarproducto.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Buscarproducto.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Buscarproducto.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Buscarproducto.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Buscarproducto.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(244, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 1111
        Me.Label1.Text = "(ALT+B)"
        '
        'Lbl_BuscadorArticulos
        '
        Me.Lbl_BuscadorArticulos.AutoSize = True
        Me.Lbl_BuscadorArticulos.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_BuscadorArticulos.ForeColor = System.Drawing.Color.White
        Me.Lbl_BuscadorArticulos.Location = New System.Drawing.Point(12, 19)
        Me.Lbl_BuscadorArticulos.Name = "Lbl_BuscadorArticulos"
        Me.Lbl_BuscadorArticulos.Size = New System.Drawing.Size(214, 21)
        Me.Lbl_BuscadorArticulos.TabIndex = 5
        Me.Lbl_BuscadorArticulos.Text = "Escanea o Busca Productos"
        '
        'BunifuPanel11
        '
        Me.BunifuPanel11.BackgroundImage = CType(resources.GetObject("BunifuPanel11.BackgroundImage"), System.Drawing.Image)
        Me.BunifuPanel11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BunifuPanel11.BorderColor = System.Drawing.Color.Transparent
        Me.BunifuPanel11.BorderRadius = 15
        Me.BunifuPanel11.BorderThickness = 1
        Me.BunifuPanel11.Controls.Add(Me.Txt_TasaEUR)
        Me.BunifuPanel11.Controls.Add(Me.Label28)
        Me.BunifuPanel11.Controls.Add(Me.Label23)
        Me.BunifuPanel11.Controls.Add(Me.txt_tasa)
        Me.BunifuPanel11.Controls.Add(Me.Label21)
        Me.BunifuPanel11.Controls.Add(Me.Txt_tasaCOP)
        Me.BunifuPanel11.Controls.Add(Me.Label10)
        Me.BunifuPanel11.GradientBottomLeft = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(137, Byte), Integer), CType(CType(151, Byte), Integer))
        Me.BunifuPanel11.GradientTopLeft = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(137, Byte), Integer), CType(CType(151, Byte), Integer))
        Me.BunifuPanel11.Location = New System.Drawing.Point(11, 250)
        Me.BunifuPanel11.Name = "BunifuPanel11"
        Me.BunifuPanel11.Size = New System.Drawing.Size(307, 107)
        Me.BunifuPanel11.TabIndex = 1166
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(137, Byte), Integer), CType(CType(151, Byte), Integer))
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label28.ForeColor = System.Drawing.Color.White
        Me.Label28.Location = New System.Drawing.Point(36, 54)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(81, 17)
        Me.Label28.TabIndex = 1084
        Me.Label28.Text = "Tasa EUR"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(137, Byte), Integer), CType(CType(151, Byte), Integer))
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label23.ForeColor = System.Drawing.Color.White
        Me.Label23.Location = New System.Drawing.Point(36, 80)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(128, 17)
        Me.Label23.TabIndex = 1081
        Me.Label23.Text = "Tasa COP / USD"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(137, Byte), Integer), CType(CType(151, Byte), Integer))
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label21.ForeColor = System.Drawing.Color.White
        Me.Label21.Location = New System.Drawing.Point(36, 29)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(81, 17)
        Me.Label21.TabIndex = 1076
        Me.Label21.Text = "Tasa USD"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(137, Byte), Integer), CType(CType(151, Byte), Integer))
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(70, 6)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(147, 17)
        Me.Label10.TabIndex = 1082
        Me.Label10.Text = "TASAS DE CAMBIO"
        '
        'BunifuPanel10
        '
        Me.BunifuPanel10.BackgroundImage = CType(resources.GetObject("BunifuPanel10.BackgroundImage"), System.Drawing.Image)
        Me.BunifuPanel10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BunifuPanel10.BorderColor = System.Drawing.Color.Transparent
        Me.BunifuPanel10.BorderRadius = 15
        Me.BunifuPanel10.BorderThickness = 1
        Me.BunifuPanel10.GradientBottomLeft = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.BunifuPanel10.GradientTopLeft = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.BunifuPanel10.Location = New System.Drawing.Point(17, 216)
        Me.BunifuPanel10.Name = "BunifuPanel10"
        Me.BunifuPanel10.Size = New System.Drawing.Size(127, 31)
        Me.BunifuPanel10.TabIndex = 1165
        '
        'BunifuPanel9
        '
        Me.BunifuPanel9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BunifuPanel9.BackgroundImage = CType(resources.GetObject("BunifuPanel9.BackgroundImage"), System.Drawing.Image)
        Me.BunifuPanel9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BunifuPanel9.BorderColor = System.Drawing.Color.Transparent
        Me.BunifuPanel9.BorderRadius = 15
        Me.BunifuPanel9.BorderThickness = 1
        Me.BunifuPanel9.Controls.Add(Me.PictBoxUltArticulo)
        Me.BunifuPanel9.GradientBottomLeft = System.Drawing.Color.White
        Me.BunifuPanel9.GradientTopLeft = System.Drawing.Color.White
        Me.BunifuPanel9.Location = New System.Drawing.Point(21, 360)
        Me.BunifuPanel9.Name = "BunifuPanel9"
        Me.BunifuPanel9.Size = New System.Drawing.Size(280, 147)
        Me.BunifuPanel9.TabIndex = 1164
        '
        'PictBoxUltArticulo
        '
        Me.PictBoxUltArticulo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictBoxUltArticulo.Image = My.Resources.Resources.LOGOS_GENERAL_KLK_06
        Me.PictBoxUltArticulo.Location = New System.Drawing.Point(59, 4)
        Me.PictBoxUltArticulo.Name = "PictBoxUltArticulo"
        Me.PictBoxUltArticulo.Size = New System.Drawing.Size(157, 140)
        Me.PictBoxUltArticulo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictBoxUltArticulo.TabIndex = 1085
        Me.PictBoxUltArticulo.TabStop = False
        '
        'pnlTotales
        '
        Me.pnlTotales.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTotales.BackgroundImage = CType(resources.GetObject("pnlTotales.BackgroundImage"), System.Drawing.Image)
        Me.pnlTotales.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlTotales.BorderColor = System.Drawing.Color.Transparent
        Me.pnlTotales.BorderRadius = 15
        Me.pnlTotales.BorderThickness = 1
        Me.pnlTotales.Controls.Add(Me.pnlSubTotal)
        Me.pnlTotales.Controls.Add(Me.pnlIva)
        Me.pnlTotales.Controls.Add(Me.pnlDescuento)
        Me.pnlTotales.Controls.Add(Me.pnlRetencion)
        Me.pnlTotales.Controls.Add(Me.pnlTotalAPagar)
        Me.pnlTotales.GradientBottomLeft = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.pnlTotales.GradientTopLeft = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.pnlTotales.Location = New System.Drawing.Point(335, 496)
        Me.pnlTotales.Name = "pnlTotales"
        Me.pnlTotales.Size = New System.Drawing.Size(669, 101)
        Me.pnlTotales.TabIndex = 1156
        '
        'pnlSubTotal
        '
        Me.pnlSubTotal.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlSubTotal.BackgroundImage = CType(resources.GetObject("pnlSubTotal.BackgroundImage"), System.Drawing.Image)
        Me.pnlSubTotal.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlSubTotal.BorderColor = System.Drawing.Color.Transparent
        Me.pnlSubTotal.BorderRadius = 15
        Me.pnlSubTotal.BorderThickness = 1
        Me.pnlSubTotal.Controls.Add(Me.Label7)
        Me.pnlSubTotal.Controls.Add(Me.txt_subtotal)
        Me.pnlSubTotal.Controls.Add(Me.Txt_SubTotalUSD)
        Me.pnlSubTotal.GradientBottomLeft = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlSubTotal.GradientTopLeft = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlSubTotal.Location = New System.Drawing.Point(7, 51)
        Me.pnlSubTotal.Name = "pnlSubTotal"
        Me.pnlSubTotal.Size = New System.Drawing.Size(215, 43)
        Me.pnlSubTotal.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(3, 14)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 17)
        Me.Label7.TabIndex = 30
        Me.Label7.Text = "Subtotal"
        '
        'pnlIva
        '
        Me.pnlIva.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlIva.BackgroundImage = CType(resources.GetObject("pnlIva.BackgroundImage"), System.Drawing.Image)
        Me.pnlIva.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlIva.BorderColor = System.Drawing.Color.Transparent
        Me.pnlIva.BorderRadius = 15
        Me.pnlIva.BorderThickness = 1
        Me.pnlIva.Controls.Add(Me.Label9)
        Me.pnlIva.Controls.Add(Me.txt_iva)
        Me.pnlIva.Controls.Add(Me.Txt_IVAUSD)
        Me.pnlIva.GradientBottomLeft = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlIva.GradientTopLeft = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlIva.Location = New System.Drawing.Point(227, 51)
        Me.pnlIva.Name = "pnlIva"
        Me.pnlIva.Size = New System.Drawing.Size(215, 43)
        Me.pnlIva.TabIndex = 4
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(3, 14)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 17)
        Me.Label9.TabIndex = 34
        Me.Label9.Text = "IVA"
        '
        'pnlDescuento
        '
        Me.pnlDescuento.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlDescuento.BackgroundImage = CType(resources.GetObject("pnlDescuento.BackgroundImage"), System.Drawing.Image)
        Me.pnlDescuento.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlDescuento.BorderColor = System.Drawing.Color.Transparent
        Me.pnlDescuento.BorderRadius = 15
        Me.pnlDescuento.BorderThickness = 1
        Me.pnlDescuento.Controls.Add(Me.Label8)
        Me.pnlDescuento.Controls.Add(Me.txt_descuento)
        Me.pnlDescuento.Controls.Add(Me.Txt_DescuentoUSD)
        Me.pnlDescuento.GradientBottomLeft = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlDescuento.GradientTopLeft = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlDescuento.Location = New System.Drawing.Point(7, 6)
        Me.pnlDescuento.Name = "pnlDescuento"
        Me.pnlDescuento.Size = New System.Drawing.Size(215, 43)
        Me.pnlDescuento.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(3, 14)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(73, 17)
        Me.Label8.TabIndex = 32
        Me.Label8.Text = "Descuento"
        '
        'pnlRetencion
        '
        Me.pnlRetencion.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlRetencion.BackgroundImage = CType(resources.GetObject("pnlRetencion.BackgroundImage"), System.Drawing.Image)
        Me.pnlRetencion.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlRetencion.BorderColor = System.Drawing.Color.Transparent
        Me.pnlRetencion.BorderRadius = 15
        Me.pnlRetencion.BorderThickness = 1
        Me.pnlRetencion.Controls.Add(Me.Label20)
        Me.pnlRetencion.Controls.Add(Me.Txt_RetencionUSD)
        Me.pnlRetencion.Controls.Add(Me.txt_retencion)
        Me.pnlRetencion.GradientBottomLeft = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlRetencion.GradientTopLeft = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlRetencion.Location = New System.Drawing.Point(227, 6)
        Me.pnlRetencion.Name = "pnlRetencion"
        Me.pnlRetencion.Size = New System.Drawing.Size(215, 43)
        Me.pnlRetencion.TabIndex = 1
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(3, 14)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(69, 17)
        Me.Label20.TabIndex = 1071
        Me.Label20.Text = "Retención"
        '
        'pnlTotalAPagar
        '
        Me.pnlTotalAPagar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlTotalAPagar.BackgroundImage = CType(resources.GetObject("pnlTotalAPagar.BackgroundImage"), System.Drawing.Image)
        Me.pnlTotalAPagar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlTotalAPagar.BorderColor = System.Drawing.Color.Transparent
        Me.pnlTotalAPagar.BorderRadius = 15
        Me.pnlTotalAPagar.BorderThickness = 1
        Me.pnlTotalAPagar.Controls.Add(Me.Label24)
        Me.pnlTotalAPagar.Controls.Add(Me.Label22)
        Me.pnlTotalAPagar.Controls.Add(Me.Label14)
        Me.pnlTotalAPagar.Controls.Add(Me.txt_total)
        Me.pnlTotalAPagar.Controls.Add(Me.Txt_totalCOP)
        Me.pnlTotalAPagar.Controls.Add(Me.Txt_TotalUSD)
        Me.pnlTotalAPagar.GradientBottomLeft = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlTotalAPagar.GradientTopLeft = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlTotalAPagar.Location = New System.Drawing.Point(447, 6)
        Me.pnlTotalAPagar.Name = "pnlTotalAPagar"
        Me.pnlTotalAPagar.Size = New System.Drawing.Size(215, 91)
        Me.pnlTotalAPagar.TabIndex = 0
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label24.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label24.Location = New System.Drawing.Point(3, 67)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(42, 21)
        Me.Label24.TabIndex = 1082
        Me.Label24.Text = "COP"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label22.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(3, 37)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(43, 21)
        Me.Label22.TabIndex = 1077
        Me.Label22.Text = "USD"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(3, 7)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(27, 21)
        Me.Label14.TabIndex = 1154
        Me.Label14.Text = "Bs"
        '
        'BunifuCards3
        '
        Me.BunifuCards3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BunifuCards3.BackColor = System.Drawing.Color.White
        Me.BunifuCards3.BackgroundImage = CType(resources.GetObject("BunifuCards3.BackgroundImage"), System.Drawing.Image)
        Me.BunifuCards3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BunifuCards3.BorderColor = System.Drawing.Color.Transparent
        Me.BunifuCards3.BorderRadius = 15
        Me.BunifuCards3.BorderThickness = 1
        Me.BunifuCards3.Controls.Add(Me.grd_articulos)
        Me.BunifuCards3.Controls.Add(Me.Label25)
        Me.BunifuCards3.Controls.Add(Me.Label3)
        Me.BunifuCards3.Controls.Add(Me.PictureBox1)
        Me.BunifuCards3.Controls.Add(Me.Label16)
        Me.BunifuCards3.Controls.Add(Me.Label2)
        Me.BunifuCards3.Controls.Add(Me.Chk_TasaAlt)
        Me.BunifuCards3.Controls.Add(Me.Lbl_Nombre)
        Me.BunifuCards3.Controls.Add(Me.txt_cedula)
        Me.BunifuCards3.Controls.Add(Me.Cmb_Prefijo)
        Me.BunifuCards3.GradientBottomLeft = System.Drawing.Color.White
        Me.BunifuCards3.GradientTopLeft = System.Drawing.Color.White
        Me.BunifuCards3.Location = New System.Drawing.Point(333, 4)
        Me.BunifuCards3.Name = "BunifuCards3"
        Me.BunifuCards3.Size = New System.Drawing.Size(672, 489)
        Me.BunifuCards3.TabIndex = 1162
        '
        'grd_articulos
        '
        Me.grd_articulos.AllowUserToAddRows = False
        Me.grd_articulos.AllowUserToDeleteRows = False
        Me.grd_articulos.AllowUserToResizeColumns = False
        Me.grd_articulos.AllowUserToResizeRows = False
        DataGridViewCellStyle24.BackColor = System.Drawing.Color.White
        Me.grd_articulos.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle24
        Me.grd_articulos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd_articulos.BackgroundColor = System.Drawing.Color.White
        Me.grd_articulos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grd_articulos.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle25.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle25.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd_articulos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle25
        Me.grd_articulos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd_articulos.DefaultCellStyle = DataGridViewCellStyle26
        Me.grd_articulos.GridColor = System.Drawing.Color.White
        Me.grd_articulos.Location = New System.Drawing.Point(4, 37)
        Me.grd_articulos.MinimumSize = New System.Drawing.Size(315, 141)
        Me.grd_articulos.MultiSelect = False
        Me.grd_articulos.Name = "grd_articulos"
        Me.grd_articulos.ReadOnly = True
        Me.grd_articulos.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle27.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle27.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle27.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle27.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd_articulos.RowHeadersDefaultCellStyle = DataGridViewCellStyle27
        Me.grd_articulos.RowHeadersVisible = False
        Me.grd_articulos.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grd_articulos.Size = New System.Drawing.Size(664, 449)
        Me.grd_articulos.TabIndex = 1040
        '
        'Label25
        '
        Me.Label25.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label25.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label25.Location = New System.Drawing.Point(175, 246)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(84, 34)
        Me.Label25.TabIndex = 1157
        Me.Label25.Text = "Comentario " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[Alt+C]"
        Me.Label25.Visible = False
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(468, 206)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(127, 17)
        Me.Label3.TabIndex = 1151
        Me.Label3.Text = "WWW.POSVENDOR.EXAMPLE"
        Me.Label3.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PictureBox1.Image = My.Resources.Resources.LOGOS_GENERAL_KLK_06
        Me.PictureBox1.Location = New System.Drawing.Point(484, 66)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(115, 96)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 1084
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(166, 164)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(84, 34)
        Me.Label16.TabIndex = 1052
        Me.Label16.Text = "Comentario " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[Alt+C]"
        Me.Label16.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(10, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 15)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Cédula/Rif"
        '
        'Chk_TasaAlt
        '
        Me.Chk_TasaAlt.AutoSize = True
        Me.Chk_TasaAlt.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Chk_TasaAlt.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Chk_TasaAlt.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Chk_TasaAlt.ForeColor = System.Drawing.Color.Red
        Me.Chk_TasaAlt.Location = New System.Drawing.Point(492, 56)
        Me.Chk_TasaAlt.Name = "Chk_TasaAlt"
        Me.Chk_TasaAlt.Size = New System.Drawing.Size(103, 21)
        Me.Chk_TasaAlt.TabIndex = 1095
        Me.Chk_TasaAlt.Text = "Tasa Alterna"
        Me.Chk_TasaAlt.UseVisualStyleBackColor = False
        Me.Chk_TasaAlt.Visible = False
        '
        'Lbl_Nombre
        '
        Me.Lbl_Nombre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Nombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Nombre.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_Nombre.Location = New System.Drawing.Point(280, 5)
        Me.Lbl_Nombre.Name = "Lbl_Nombre"
        Me.Lbl_Nombre.Size = New System.Drawing.Size(319, 30)
        Me.Lbl_Nombre.TabIndex = 12
        Me.Lbl_Nombre.UseMnemonic = False
        '
        'Cmb_Prefijo
        '
        Me.Cmb_Prefijo.BackColor = System.Drawing.SystemColors.Window
        Me.Cmb_Prefijo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Prefijo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmb_Prefijo.FormattingEnabled = True
        Me.Cmb_Prefijo.Items.AddRange(New Object() {"V", "J", "G", "E", "C"})
        Me.Cmb_Prefijo.Location = New System.Drawing.Point(102, 9)
        Me.Cmb_Prefijo.Name = "Cmb_Prefijo"
        Me.Cmb_Prefijo.Size = New System.Drawing.Size(38, 21)
        Me.Cmb_Prefijo.TabIndex = 0
        '
        'Frm_Main
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1010, 729)
        Me.Controls.Add(Me.pnlBotonesNormal)
        Me.Controls.Add(Me.cardLateral)
        Me.Controls.Add(Me.txt_cod_articulo)
        Me.Controls.Add(Me.lbl_articulo)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.lbl_idcliente)
        Me.Controls.Add(Me.pnlTotales)
        Me.Controls.Add(Me.Lbl_NroFactura)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.Txt_correo)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txt_direccion)
        Me.Controls.Add(Me.txt_telefono)
        Me.Controls.Add(Me.txt_nombre)
        Me.Controls.Add(Me.BunifuCards3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Mensaje)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1024, 726)
        Me.Name = "Frm_Main"
        Me.Text = "Punto de Venta (NORVALOR POS)"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Mensaje.ResumeLayout(False)
        Me.Mensaje.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.pnlBotonesNormal.ResumeLayout(False)
        Me.cardLateral.ResumeLayout(False)
        Me.BunifuPanel1.ResumeLayout(False)
        Me.BunifuPanel1.PerformLayout()
        Me.pgInformacion.ResumeLayout(False)
        Me.pgInfo.ResumeLayout(False)
        Me.pgInfo.PerformLayout()
        Me.pgElem.ResumeLayout(False)
        Me.pgElem.PerformLayout()
        Me.pgElem2.ResumeLayout(False)
        Me.pgElem2.PerformLayout()
        Me.pgCom.ResumeLayout(False)
        Me.pgCom.PerformLayout()
        Me.BunifuGradientPanel2.ResumeLayout(False)
        Me.BunifuGradientPanel2.PerformLayout()
        Me.BunifuPanel11.ResumeLayout(False)
        Me.BunifuPanel11.PerformLayout()
        Me.BunifuPanel9.ResumeLayout(False)
        CType(Me.PictBoxUltArticulo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTotales.ResumeLayout(False)
        Me.pnlSubTotal.ResumeLayout(False)
        Me.pnlSubTotal.PerformLayout()
        Me.pnlIva.ResumeLayout(False)
        Me.pnlIva.PerformLayout()
        Me.pnlDescuento.ResumeLayout(False)
        Me.pnlDescuento.PerformLayout()
        Me.pnlRetencion.ResumeLayout(False)
        Me.pnlRetencion.PerformLayout()
        Me.pnlTotalAPagar.ResumeLayout(False)
        Me.pnlTotalAPagar.PerformLayout()
        Me.BunifuCards3.ResumeLayout(False)
        Me.BunifuCards3.PerformLayout()
        CType(Me.grd_articulos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
