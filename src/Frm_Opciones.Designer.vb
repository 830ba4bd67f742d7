Partial Class Frm_Opciones
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Opciones))
        Me.btn_ListadoDetallePagoResumido = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_ListadoVentasFormaPago = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_ListaVentasCredito = New DevComponents.DotNetBar.ButtonItem()
        Me.bn_ListaMovimientoCaja = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_ListaVentas = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_abrir = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.btn_descuento = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.btn_ncredito = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.btn_retencion = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_cobro = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.btn_contingencia = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_ConsultaWallet = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_ConsultaGiftCard = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_CargarCotizacion = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_cotizacion = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_CargaAnticipo = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_reimprimir = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Fidelizacion = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_ReimpresionDespacho = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.btn_merchant = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.btn_paseaboveda = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.btn_cortez = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.btn_ArqueoX = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_CargarNotaEntrega = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_NotaEntrega = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_NotaDebito = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Egreso = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_FondoCaja = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_ReimprimirReciboCobro = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Visor = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_ExtraerCorteZ = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_ConsultarExistencias = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Calculadora = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.btn_cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.ColorGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_ListadoDetallePagoResumido
        '
        Me.btn_ListadoDetallePagoResumido.Name = "btn_ListadoDetallePagoResumido"
        Me.btn_ListadoDetallePagoResumido.Text = "Listado de detalle de pago resumido"
        '
        'btn_ListadoVentasFormaPago
        '
        Me.btn_ListadoVentasFormaPago.Name = "btn_ListadoVentasFormaPago"
        Me.btn_ListadoVentasFormaPago.Text = "Listado de ventas por forma de pago"
        '
        'btn_ListaVentasCredito
        '
        Me.btn_ListaVentasCredito.Name = "btn_ListaVentasCredito"
        Me.btn_ListaVentasCredito.Text = "Listado de ventas a crédito"
        '
        'bn_ListaMovimientoCaja
        '
        Me.bn_ListaMovimientoCaja.Name = "bn_ListaMovimientoCaja"
        Me.bn_ListaMovimientoCaja.Text = "Listado de movimientos de caja"
        '
        'btn_ListaVentas
        '
        Me.btn_ListaVentas.GlobalItem = False
        Me.btn_ListaVentas.Name = "btn_ListaVentas"
        Me.btn_ListaVentas.Text = "Listado de ventas"
        '
        'btn_abrir
        '
        Me.btn_abrir.BackColor = System.Drawing.Color.Transparent
        Me.btn_abrir.BackgroundColor = System.Drawing.Color.White
        Me.btn_abrir.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_abrir.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_abrir.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_abrir.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_abrir.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_abrir.BorderRadius = 20
        Me.btn_abrir.BorderSize = 1
        Me.btn_abrir.ButtonImage = My.Resources.Resources.Autorizacion2
        Me.btn_abrir.Checked = False
        Me.btn_abrir.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_abrir.FlatAppearance.BorderSize = 0
        Me.btn_abrir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_abrir.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_abrir.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_abrir.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_abrir.ImageSizeCustom = New System.Drawing.Size(27, 27)
        Me.btn_abrir.Location = New System.Drawing.Point(9, 9)
        Me.btn_abrir.MaximumSize = New System.Drawing.Size(107, 90)
        Me.btn_abrir.MinimumSize = New System.Drawing.Size(107, 90)
        Me.btn_abrir.Name = "btn_abrir"
        Me.btn_abrir.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_abrir.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_abrir.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_abrir.ShortcutText = "F1"
        Me.btn_abrir.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_abrir.ShowShortcut = True
        Me.btn_abrir.Size = New System.Drawing.Size(107, 90)
        Me.btn_abrir.TabIndex = 1163
        Me.btn_abrir.Text = "Abrir Gaveta"
        Me.btn_abrir.TextColor = System.Drawing.Color.Empty
        Me.btn_abrir.TextColorChecked = System.Drawing.Color.White
        Me.btn_abrir.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_abrir.TextColorHover = System.Drawing.Color.Empty
        Me.btn_abrir.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_abrir.UseVisualStyleBackColor = False
        '
        'btn_descuento
        '
        Me.btn_descuento.BackColor = System.Drawing.Color.Transparent
        Me.btn_descuento.BackgroundColor = System.Drawing.Color.White
        Me.btn_descuento.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_descuento.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_descuento.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_descuento.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_descuento.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_descuento.BorderRadius = 20
        Me.btn_descuento.BorderSize = 1
        Me.btn_descuento.ButtonImage = My.Resources.Resources.Descuento
        Me.btn_descuento.Checked = False
        Me.btn_descuento.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_descuento.FlatAppearance.BorderSize = 0
        Me.btn_descuento.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_descuento.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_descuento.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_descuento.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_descuento.ImageSizeCustom = New System.Drawing.Size(27, 27)
        Me.btn_descuento.Location = New System.Drawing.Point(122, 9)
        Me.btn_descuento.MaximumSize = New System.Drawing.Size(107, 90)
        Me.btn_descuento.MinimumSize = New System.Drawing.Size(107, 90)
        Me.btn_descuento.Name = "btn_descuento"
        Me.btn_descuento.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_descuento.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_descuento.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_descuento.ShortcutText = "F2"
        Me.btn_descuento.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_descuento.ShowShortcut = True
        Me.btn_descuento.Size = New System.Drawing.Size(107, 90)
        Me.btn_descuento.TabIndex = 1164
        Me.btn_descuento.Text = "Aplicar Descuento"
        Me.btn_descuento.TextColor = System.Drawing.Color.Empty
        Me.btn_descuento.TextColorChecked = System.Drawing.Color.White
        Me.btn_descuento.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_descuento.TextColorHover = System.Drawing.Color.Empty
        Me.btn_descuento.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_descuento.UseVisualStyleBackColor = False
        '
        'btn_ncredito
        '
        Me.btn_ncredito.BackColor = System.Drawing.Color.Transparent
        Me.btn_ncredito.BackgroundColor = System.Drawing.Color.White
        Me.btn_ncredito.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_ncredito.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_ncredito.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_ncredito.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_ncredito.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_ncredito.BorderRadius = 20
        Me.btn_ncredito.BorderSize = 1
        Me.btn_ncredito.ButtonImage = My.Resources.Resources.NotaCredito2
        Me.btn_ncredito.Checked = False
        Me.btn_ncredito.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_ncredito.FlatAppearance.BorderSize = 0
        Me.btn_ncredito.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_ncredito.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_ncredito.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_ncredito.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_ncredito.ImageSizeCustom = New System.Drawing.Size(27, 27)
        Me.btn_ncredito.Location = New System.Drawing.Point(235, 9)
        Me.btn_ncredito.MaximumSize = New System.Drawing.Size(107, 90)
        Me.btn_ncredito.MinimumSize = New System.Drawing.Size(107, 90)
        Me.btn_ncredito.Name = "btn_ncredito"
        Me.btn_ncredito.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_ncredito.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_ncredito.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_ncredito.ShortcutText = "F3"
        Me.btn_ncredito.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_ncredito.ShowShortcut = True
        Me.btn_ncredito.Size = New System.Drawing.Size(107, 90)
        Me.btn_ncredito.TabIndex = 1165
        Me.btn_ncredito.Text = "Nota de" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Credito"
        Me.btn_ncredito.TextColor = System.Drawing.Color.Empty
        Me.btn_ncredito.TextColorChecked = System.Drawing.Color.White
        Me.btn_ncredito.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_ncredito.TextColorHover = System.Drawing.Color.Empty
        Me.btn_ncredito.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_ncredito.UseVisualStyleBackColor = False
        '
        'btn_retencion
        '
        Me.btn_retencion.BackColor = System.Drawing.Color.Transparent
        Me.btn_retencion.BackgroundColor = System.Drawing.Color.White
        Me.btn_retencion.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_retencion.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_retencion.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_retencion.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_retencion.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_retencion.BorderRadius = 20
        Me.btn_retencion.BorderSize = 1
        Me.btn_retencion.ButtonImage = My.Resources.Resources.Archivos
        Me.btn_retencion.Checked = False
        Me.btn_retencion.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_retencion.FlatAppearance.BorderSize = 0
        Me.btn_retencion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_retencion.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_retencion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_retencion.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_retencion.ImageSizeCustom = New System.Drawing.Size(27, 27)
        Me.btn_retencion.Location = New System.Drawing.Point(348, 9)
        Me.btn_retencion.MaximumSize = New System.Drawing.Size(107, 90)
        Me.btn_retencion.MinimumSize = New System.Drawing.Size(107, 90)
        Me.btn_retencion.Name = "btn_retencion"
        Me.btn_retencion.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_retencion.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_retencion.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_retencion.ShortcutText = "F4"
        Me.btn_retencion.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_retencion.ShowShortcut = True
        Me.btn_retencion.Size = New System.Drawing.Size(107, 90)
        Me.btn_retencion.TabIndex = 1166
        Me.btn_retencion.Text = "Cargar " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Retención" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.btn_retencion.TextColor = System.Drawing.Color.Empty
        Me.btn_retencion.TextColorChecked = System.Drawing.Color.White
        Me.btn_retencion.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_retencion.TextColorHover = System.Drawing.Color.Empty
        Me.btn_retencion.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_retencion.UseVisualStyleBackColor = False
        '
        'Btn_cobro
        '
        Me.Btn_cobro.BackColor = System.Drawing.Color.Transparent
        Me.Btn_cobro.BackgroundColor = System.Drawing.Color.White
        Me.Btn_cobro.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_cobro.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_cobro.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_cobro.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_cobro.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_cobro.BorderRadius = 20
        Me.Btn_cobro.BorderSize = 1
        Me.Btn_cobro.ButtonImage = My.Resources.Resources.Cobros3
        Me.Btn_cobro.Checked = False
        Me.Btn_cobro.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_cobro.FlatAppearance.BorderSize = 0
        Me.Btn_cobro.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_cobro.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_cobro.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_cobro.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_cobro.ImageSizeCustom = New System.Drawing.Size(27, 27)
        Me.Btn_cobro.Location = New System.Drawing.Point(461, 9)
        Me.Btn_cobro.MaximumSize = New System.Drawing.Size(107, 90)
        Me.Btn_cobro.MinimumSize = New System.Drawing.Size(107, 90)
        Me.Btn_cobro.Name = "Btn_cobro"
        Me.Btn_cobro.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_cobro.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_cobro.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_cobro.ShortcutText = "F5"
        Me.Btn_cobro.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_cobro.ShowShortcut = True
        Me.Btn_cobro.Size = New System.Drawing.Size(107, 90)
        Me.Btn_cobro.TabIndex = 1167
        Me.Btn_cobro.Text = "Cobrar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Factura" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Btn_cobro.TextColor = System.Drawing.Color.Empty
        Me.Btn_cobro.TextColorChecked = System.Drawing.Color.White
        Me.Btn_cobro.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_cobro.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_cobro.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_cobro.UseVisualStyleBackColor = False
        '
        'btn_contingencia
        '
        Me.btn_contingencia.BackColor = System.Drawing.Color.Transparent
        Me.btn_contingencia.BackgroundColor = System.Drawing.Color.White
        Me.btn_contingencia.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_contingencia.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_contingencia.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_contingencia.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_contingencia.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_contingencia.BorderRadius = 20
        Me.btn_contingencia.BorderSize = 1
        Me.btn_contingencia.ButtonImage = My.Resources.Resources.Calendario
        Me.btn_contingencia.Checked = False
        Me.btn_contingencia.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_contingencia.FlatAppearance.BorderSize = 0
        Me.btn_contingencia.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_contingencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_contingencia.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_contingencia.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_contingencia.ImageSizeCustom = New System.Drawing.Size(27, 27)
        Me.btn_contingencia.Location = New System.Drawing.Point(574, 9)
        Me.btn_contingencia.MaximumSize = New System.Drawing.Size(107, 90)
        Me.btn_contingencia.MinimumSize = New System.Drawing.Size(107, 90)
        Me.btn_contingencia.Name = "btn_contingencia"
        Me.btn_contingencia.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_contingencia.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_contingencia.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_contingencia.ShortcutText = "F6"
        Me.btn_contingencia.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_contingencia.ShowShortcut = True
        Me.btn_contingencia.Size = New System.Drawing.Size(107, 90)
        Me.btn_contingencia.TabIndex = 1168
        Me.btn_contingencia.Text = "Factura" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Contingencia" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.btn_contingencia.TextColor = System.Drawing.Color.Empty
        Me.btn_contingencia.TextColorChecked = System.Drawing.Color.White
        Me.btn_contingencia.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_contingencia.TextColorHover = System.Drawing.Color.Empty
        Me.btn_contingencia.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_contingencia.UseVisualStyleBackColor = False
        '
        'Btn_ConsultaWallet
        '
        Me.Btn_ConsultaWallet.BackColor = System.Drawing.Color.Transparent
        Me.Btn_ConsultaWallet.BackgroundColor = System.Drawing.Color.White
        Me.Btn_ConsultaWallet.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_ConsultaWallet.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_ConsultaWallet.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_ConsultaWallet.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_ConsultaWallet.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ConsultaWallet.BorderRadius = 20
        Me.Btn_ConsultaWallet.BorderSize = 1
        Me.Btn_ConsultaWallet.ButtonImage = My.Resources.Resources.Billetera
        Me.Btn_ConsultaWallet.Checked = False
        Me.Btn_ConsultaWallet.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_ConsultaWallet.FlatAppearance.BorderSize = 0
        Me.Btn_ConsultaWallet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_ConsultaWallet.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_ConsultaWallet.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ConsultaWallet.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_ConsultaWallet.ImageSizeCustom = New System.Drawing.Size(27, 27)
        Me.Btn_ConsultaWallet.Location = New System.Drawing.Point(574, 105)
        Me.Btn_ConsultaWallet.MaximumSize = New System.Drawing.Size(107, 90)
        Me.Btn_ConsultaWallet.MinimumSize = New System.Drawing.Size(107, 90)
        Me.Btn_ConsultaWallet.Name = "Btn_ConsultaWallet"
        Me.Btn_ConsultaWallet.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_ConsultaWallet.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_ConsultaWallet.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_ConsultaWallet.ShortcutText = "Alt+J"
        Me.Btn_ConsultaWallet.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ConsultaWallet.ShowShortcut = True
        Me.Btn_ConsultaWallet.Size = New System.Drawing.Size(107, 90)
        Me.Btn_ConsultaWallet.TabIndex = 1174
        Me.Btn_ConsultaWallet.Text = "Consulta Saldo" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Wallet"
        Me.Btn_ConsultaWallet.TextColor = System.Drawing.Color.Empty
        Me.Btn_ConsultaWallet.TextColorChecked = System.Drawing.Color.White
        Me.Btn_ConsultaWallet.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_ConsultaWallet.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_ConsultaWallet.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_ConsultaWallet.UseVisualStyleBackColor = False
        '
        'Btn_ConsultaGiftCard
        '
        Me.Btn_ConsultaGiftCard.BackColor = System.Drawing.Color.Transparent
        Me.Btn_ConsultaGiftCard.BackgroundColor = System.Drawing.Color.White
        Me.Btn_ConsultaGiftCard.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_ConsultaGiftCard.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_ConsultaGiftCard.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_ConsultaGiftCard.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_ConsultaGiftCard.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ConsultaGiftCard.BorderRadius = 20
        Me.Btn_ConsultaGiftCard.BorderSize = 1
        Me.Btn_ConsultaGiftCard.ButtonImage = My.Resources.Resources.GitfCard
        Me.Btn_ConsultaGiftCard.Checked = False
        Me.Btn_ConsultaGiftCard.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_ConsultaGiftCard.FlatAppearance.BorderSize = 0
        Me.Btn_ConsultaGiftCard.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_ConsultaGiftCard.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_ConsultaGiftCard.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ConsultaGiftCard.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_ConsultaGiftCard.ImageSizeCustom = New System.Drawing.Size(27, 27)
        Me.Btn_ConsultaGiftCard.Location = New System.Drawing.Point(461, 105)
        Me.Btn_ConsultaGiftCard.MaximumSize = New System.Drawing.Size(107, 90)
        Me.Btn_ConsultaGiftCard.MinimumSize = New System.Drawing.Size(107, 90)
        Me.Btn_ConsultaGiftCard.Name = "Btn_ConsultaGiftCard"
        Me.Btn_ConsultaGiftCard.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_ConsultaGiftCard.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_ConsultaGiftCard.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_ConsultaGiftCard.ShortcutText = "Alt+I"
        Me.Btn_ConsultaGiftCard.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ConsultaGiftCard.ShowShortcut = True
        Me.Btn_ConsultaGiftCard.Size = New System.Drawing.Size(107, 90)
        Me.Btn_ConsultaGiftCard.TabIndex = 1173
        Me.Btn_ConsultaGiftCard.Text = "Consulta Saldo" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " Gift Card"
        Me.Btn_ConsultaGiftCard.TextColor = System.Drawing.Color.Empty
        Me.Btn_ConsultaGiftCard.TextColorChecked = System.Drawing.Color.White
        Me.Btn_ConsultaGiftCard.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_ConsultaGiftCard.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_ConsultaGiftCard.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_ConsultaGiftCard.UseVisualStyleBackColor = False
        '
        'Btn_CargarCotizacion
        '
        Me.Btn_CargarCotizacion.BackColor = System.Drawing.Color.Transparent
        Me.Btn_CargarCotizacion.BackgroundColor = System.Drawing.Color.White
        Me.Btn_CargarCotizacion.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_CargarCotizacion.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_CargarCotizacion.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_CargarCotizacion.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_CargarCotizacion.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CargarCotizacion.BorderRadius = 20
        Me.Btn_CargarCotizacion.BorderSize = 1
        Me.Btn_CargarCotizacion.ButtonImage = My.Resources.Resources.Carpeta
        Me.Btn_CargarCotizacion.Checked = False
        Me.Btn_CargarCotizacion.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_CargarCotizacion.FlatAppearance.BorderSize = 0
        Me.Btn_CargarCotizacion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_CargarCotizacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_CargarCotizacion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CargarCotizacion.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_CargarCotizacion.ImageSizeCustom = New System.Drawing.Size(27, 27)
        Me.Btn_CargarCotizacion.Location = New System.Drawing.Point(348, 105)
        Me.Btn_CargarCotizacion.MaximumSize = New System.Drawing.Size(107, 90)
        Me.Btn_CargarCotizacion.MinimumSize = New System.Drawing.Size(107, 90)
        Me.Btn_CargarCotizacion.Name = "Btn_CargarCotizacion"
        Me.Btn_CargarCotizacion.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_CargarCotizacion.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_CargarCotizacion.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_CargarCotizacion.ShortcutText = "F10"
        Me.Btn_CargarCotizacion.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CargarCotizacion.ShowShortcut = True
        Me.Btn_CargarCotizacion.Size = New System.Drawing.Size(107, 90)
        Me.Btn_CargarCotizacion.TabIndex = 1172
        Me.Btn_CargarCotizacion.Text = "Cargar " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Cotización"
        Me.Btn_CargarCotizacion.TextColor = System.Drawing.Color.Empty
        Me.Btn_CargarCotizacion.TextColorChecked = System.Drawing.Color.White
        Me.Btn_CargarCotizacion.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_CargarCotizacion.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_CargarCotizacion.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_CargarCotizacion.UseVisualStyleBackColor = False
        '
        'Btn_cotizacion
        '
        Me.Btn_cotizacion.BackColor = System.Drawing.Color.Transparent
        Me.Btn_cotizacion.BackgroundColor = System.Drawing.Color.White
        Me.Btn_cotizacion.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_cotizacion.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_cotizacion.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_cotizacion.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_cotizacion.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_cotizacion.BorderRadius = 20
        Me.Btn_cotizacion.BorderSize = 1
        Me.Btn_cotizacion.ButtonImage = My.Resources.Resources.Reporte
        Me.Btn_cotizacion.Checked = False
        Me.Btn_cotizacion.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_cotizacion.FlatAppearance.BorderSize = 0
        Me.Btn_cotizacion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_cotizacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_cotizacion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_cotizacion.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_cotizacion.ImageSizeCustom = New System.Drawing.Size(27, 27)
        Me.Btn_cotizacion.Location = New System.Drawing.Point(235, 105)
        Me.Btn_cotizacion.MaximumSize = New System.Drawing.Size(107, 90)
        Me.Btn_cotizacion.MinimumSize = New System.Drawing.Size(107, 90)
        Me.Btn_cotizacion.Name = "Btn_cotizacion"
        Me.Btn_cotizacion.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_cotizacion.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_cotizacion.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_cotizacion.ShortcutText = "F9"
        Me.Btn_cotizacion.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_cotizacion.ShowShortcut = True
        Me.Btn_cotizacion.Size = New System.Drawing.Size(107, 90)
        Me.Btn_cotizacion.TabIndex = 1171
        Me.Btn_cotizacion.Text = "Cotización"
        Me.Btn_cotizacion.TextColor = System.Drawing.Color.Empty
        Me.Btn_cotizacion.TextColorChecked = System.Drawing.Color.White
        Me.Btn_cotizacion.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_cotizacion.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_cotizacion.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_cotizacion.UseVisualStyleBackColor = False
        '
        'Btn_CargaAnticipo
        '
        Me.Btn_CargaAnticipo.BackColor = System.Drawing.Color.Transparent
        Me.Btn_CargaAnticipo.BackgroundColor = System.Drawing.Color.White
        Me.Btn_CargaAnticipo.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_CargaAnticipo.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_CargaAnticipo.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_CargaAnticipo.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_CargaAnticipo.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CargaAnticipo.BorderRadius = 20
        Me.Btn_CargaAnticipo.BorderSize = 1
        Me.Btn_CargaAnticipo.ButtonImage = My.Resources.Resources.Cobros2
        Me.Btn_CargaAnticipo.Checked = False
        Me.Btn_CargaAnticipo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_CargaAnticipo.FlatAppearance.BorderSize = 0
        Me.Btn_CargaAnticipo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_CargaAnticipo.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_CargaAnticipo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CargaAnticipo.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_CargaAnticipo.ImageSizeCustom = New System.Drawing.Size(27, 27)
        Me.Btn_CargaAnticipo.Location = New System.Drawing.Point(122, 105)
        Me.Btn_CargaAnticipo.MaximumSize = New System.Drawing.Size(107, 90)
        Me.Btn_CargaAnticipo.MinimumSize = New System.Drawing.Size(107, 90)
        Me.Btn_CargaAnticipo.Name = "Btn_CargaAnticipo"
        Me.Btn_CargaAnticipo.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_CargaAnticipo.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_CargaAnticipo.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_CargaAnticipo.ShortcutText = "F8"
        Me.Btn_CargaAnticipo.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CargaAnticipo.ShowShortcut = True
        Me.Btn_CargaAnticipo.Size = New System.Drawing.Size(107, 90)
        Me.Btn_CargaAnticipo.TabIndex = 1170
        Me.Btn_CargaAnticipo.Text = "Cargar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Anticipo" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Btn_CargaAnticipo.TextColor = System.Drawing.Color.Empty
        Me.Btn_CargaAnticipo.TextColorChecked = System.Drawing.Color.White
        Me.Btn_CargaAnticipo.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_CargaAnticipo.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_CargaAnticipo.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_CargaAnticipo.UseVisualStyleBackColor = False
        '
        'Btn_reimprimir
        '
        Me.Btn_reimprimir.BackColor = System.Drawing.Color.Transparent
        Me.Btn_reimprimir.BackgroundColor = System.Drawing.Color.White
        Me.Btn_reimprimir.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_reimprimir.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_reimprimir.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_reimprimir.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_reimprimir.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_reimprimir.BorderRadius = 20
        Me.Btn_reimprimir.BorderSize = 1
        Me.Btn_reimprimir.ButtonImage = My.Resources.Resources.Reimprimir
        Me.Btn_reimprimir.Checked = False
        Me.Btn_reimprimir.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_reimprimir.FlatAppearance.BorderSize = 0
        Me.Btn_reimprimir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_reimprimir.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_reimprimir.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_reimprimir.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_reimprimir.ImageSizeCustom = New System.Drawing.Size(27, 27)
        Me.Btn_reimprimir.Location = New System.Drawing.Point(9, 105)
        Me.Btn_reimprimir.MaximumSize = New System.Drawing.Size(107, 90)
        Me.Btn_reimprimir.MinimumSize = New System.Drawing.Size(107, 90)
        Me.Btn_reimprimir.Name = "Btn_reimprimir"
        Me.Btn_reimprimir.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_reimprimir.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_reimprimir.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_reimprimir.ShortcutText = "F7"
        Me.Btn_reimprimir.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_reimprimir.ShowShortcut = True
        Me.Btn_reimprimir.Size = New System.Drawing.Size(107, 90)
        Me.Btn_reimprimir.TabIndex = 1169
        Me.Btn_reimprimir.Text = "Reimprimir" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Btn_reimprimir.TextColor = System.Drawing.Color.Empty
        Me.Btn_reimprimir.TextColorChecked = System.Drawing.Color.White
        Me.Btn_reimprimir.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_reimprimir.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_reimprimir.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_reimprimir.UseVisualStyleBackColor = False
        '
        'Btn_Fidelizacion
        '
        Me.Btn_Fidelizacion.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Fidelizacion.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Fidelizacion.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Fidelizacion.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Fidelizacion.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Fidelizacion.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Fidelizacion.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Fidelizacion.BorderRadius = 20
        Me.Btn_Fidelizacion.BorderSize = 1
        Me.Btn_Fidelizacion.ButtonImage = My.Resources.Resources.PuntosFidelidad
        Me.Btn_Fidelizacion.Checked = False
        Me.Btn_Fidelizacion.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Fidelizacion.FlatAppearance.BorderSize = 0
        Me.Btn_Fidelizacion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Fidelizacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Fidelizacion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Fidelizacion.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Fidelizacion.ImageSizeCustom = New System.Drawing.Size(27, 27)
        Me.Btn_Fidelizacion.Location = New System.Drawing.Point(574, 201)
        Me.Btn_Fidelizacion.MaximumSize = New System.Drawing.Size(107, 90)
        Me.Btn_Fidelizacion.MinimumSize = New System.Drawing.Size(107, 90)
        Me.Btn_Fidelizacion.Name = "Btn_Fidelizacion"
        Me.Btn_Fidelizacion.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Fidelizacion.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Fidelizacion.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Fidelizacion.ShortcutText = "Alt+D"
        Me.Btn_Fidelizacion.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Fidelizacion.ShowShortcut = True
        Me.Btn_Fidelizacion.Size = New System.Drawing.Size(107, 90)
        Me.Btn_Fidelizacion.TabIndex = 1180
        Me.Btn_Fidelizacion.Text = "Fidelizacion" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Btn_Fidelizacion.TextColor = System.Drawing.Color.Empty
        Me.Btn_Fidelizacion.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Fidelizacion.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Fidelizacion.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Fidelizacion.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Fidelizacion.UseVisualStyleBackColor = False
        '
        'Btn_ReimpresionDespacho
        '
        Me.Btn_ReimpresionDespacho.BackColor = System.Drawing.Color.Transparent
        Me.Btn_ReimpresionDespacho.BackgroundColor = System.Drawing.Color.White
        Me.Btn_ReimpresionDespacho.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_ReimpresionDespacho.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_ReimpresionDespacho.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_ReimpresionDespacho.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_ReimpresionDespacho.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ReimpresionDespacho.BorderRadius = 20
        Me.Btn_ReimpresionDespacho.BorderSize = 1
        Me.Btn_ReimpresionDespacho.ButtonImage = My.Resources.Resources.NotaCredito
        Me.Btn_ReimpresionDespacho.Checked = False
        Me.Btn_ReimpresionDespacho.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_ReimpresionDespacho.FlatAppearance.BorderSize = 0
        Me.Btn_ReimpresionDespacho.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_ReimpresionDespacho.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_ReimpresionDespacho.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ReimpresionDespacho.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_ReimpresionDespacho.ImageSizeCustom = New System.Drawing.Size(27, 27)
        Me.Btn_ReimpresionDespacho.Location = New System.Drawing.Point(461, 201)
        Me.Btn_ReimpresionDespacho.MaximumSize = New System.Drawing.Size(107, 90)
        Me.Btn_ReimpresionDespacho.MinimumSize = New System.Drawing.Size(107, 90)
        Me.Btn_ReimpresionDespacho.Name = "Btn_ReimpresionDespacho"
        Me.Btn_ReimpresionDespacho.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_ReimpresionDespacho.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_ReimpresionDespacho.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_ReimpresionDespacho.ShortcutText = "Alt+C"
        Me.Btn_ReimpresionDespacho.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ReimpresionDespacho.ShowShortcut = True
        Me.Btn_ReimpresionDespacho.Size = New System.Drawing.Size(107, 90)
        Me.Btn_ReimpresionDespacho.TabIndex = 1179
        Me.Btn_ReimpresionDespacho.Text = "Reimprimir Despacho" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Btn_ReimpresionDespacho.TextColor = System.Drawing.Color.Empty
        Me.Btn_ReimpresionDespacho.TextColorChecked = System.Drawing.Color.White
        Me.Btn_ReimpresionDespacho.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_ReimpresionDespacho.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_ReimpresionDespacho.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_ReimpresionDespacho.UseVisualStyleBackColor = False
        '
        'btn_merchant
        '
        Me.btn_merchant.BackColor = System.Drawing.Color.Transparent
        Me.btn_merchant.BackgroundColor = System.Drawing.Color.White
        Me.btn_merchant.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_merchant.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_merchant.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_merchant.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_merchant.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_merchant.BorderRadius = 20
        Me.btn_merchant.BorderSize = 1
        Me.btn_merchant.ButtonImage = My.Resources.Resources.PuntoDeVenta
        Me.btn_merchant.Checked = False
        Me.btn_merchant.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_merchant.FlatAppearance.BorderSize = 0
        Me.btn_merchant.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_merchant.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_merchant.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_merchant.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_merchant.ImageSizeCustom = New System.Drawing.Size(27, 27)
        Me.btn_merchant.Location = New System.Drawing.Point(348, 201)
        Me.btn_merchant.MaximumSize = New System.Drawing.Size(107, 90)
        Me.btn_merchant.MinimumSize = New System.Drawing.Size(107, 90)
        Me.btn_merchant.Name = "btn_merchant"
        Me.btn_merchant.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_merchant.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_merchant.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_merchant.ShortcutText = "Alt+B"
        Me.btn_merchant.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_merchant.ShowShortcut = True
        Me.btn_merchant.Size = New System.Drawing.Size(107, 90)
        Me.btn_merchant.TabIndex = 1178
        Me.btn_merchant.Text = "Merchant"
        Me.btn_merchant.TextColor = System.Drawing.Color.Empty
        Me.btn_merchant.TextColorChecked = System.Drawing.Color.White
        Me.btn_merchant.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_merchant.TextColorHover = System.Drawing.Color.Empty
        Me.btn_merchant.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_merchant.UseVisualStyleBackColor = False
        '
        'btn_paseaboveda
        '
        Me.btn_paseaboveda.BackColor = System.Drawing.Color.Transparent
        Me.btn_paseaboveda.BackgroundColor = System.Drawing.Color.White
        Me.btn_paseaboveda.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_paseaboveda.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_paseaboveda.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_paseaboveda.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_paseaboveda.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_paseaboveda.BorderRadius = 20
        Me.btn_paseaboveda.BorderSize = 1
        Me.btn_paseaboveda.ButtonImage = My.Resources.Resources.Boveda2
        Me.btn_paseaboveda.Checked = False
        Me.btn_paseaboveda.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_paseaboveda.FlatAppearance.BorderSize = 0
        Me.btn_paseaboveda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_paseaboveda.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_paseaboveda.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_paseaboveda.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_paseaboveda.ImageSizeCustom = New System.Drawing.Size(27, 27)
        Me.btn_paseaboveda.Location = New System.Drawing.Point(235, 201)
        Me.btn_paseaboveda.MaximumSize = New System.Drawing.Size(107, 90)
        Me.btn_paseaboveda.MinimumSize = New System.Drawing.Size(107, 90)
        Me.btn_paseaboveda.Name = "btn_paseaboveda"
        Me.btn_paseaboveda.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_paseaboveda.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_paseaboveda.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_paseaboveda.ShortcutText = "Alt+A"
        Me.btn_paseaboveda.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_paseaboveda.ShowShortcut = True
        Me.btn_paseaboveda.Size = New System.Drawing.Size(107, 90)
        Me.btn_paseaboveda.TabIndex = 1177
        Me.btn_paseaboveda.Text = "Pase a Boveda" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.btn_paseaboveda.TextColor = System.Drawing.Color.Empty
        Me.btn_paseaboveda.TextColorChecked = System.Drawing.Color.White
        Me.btn_paseaboveda.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_paseaboveda.TextColorHover = System.Drawing.Color.Empty
        Me.btn_paseaboveda.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_paseaboveda.UseVisualStyleBackColor = False
        '
        'btn_cortez
        '
        Me.btn_cortez.BackColor = System.Drawing.Color.Transparent
        Me.btn_cortez.BackgroundColor = System.Drawing.Color.White
        Me.btn_cortez.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_cortez.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_cortez.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_cortez.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_cortez.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_cortez.BorderRadius = 20
        Me.btn_cortez.BorderSize = 1
        Me.btn_cortez.ButtonImage = My.Resources.Resources.Recibo
        Me.btn_cortez.Checked = False
        Me.btn_cortez.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_cortez.FlatAppearance.BorderSize = 0
        Me.btn_cortez.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_cortez.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_cortez.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_cortez.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_cortez.ImageSizeCustom = New System.Drawing.Size(27, 27)
        Me.btn_cortez.Location = New System.Drawing.Point(122, 201)
        Me.btn_cortez.MaximumSize = New System.Drawing.Size(107, 90)
        Me.btn_cortez.MinimumSize = New System.Drawing.Size(107, 90)
        Me.btn_cortez.Name = "btn_cortez"
        Me.btn_cortez.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_cortez.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_cortez.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_cortez.ShortcutText = "F12"
        Me.btn_cortez.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_cortez.ShowShortcut = True
        Me.btn_cortez.Size = New System.Drawing.Size(107, 90)
        Me.btn_cortez.TabIndex = 1176
        Me.btn_cortez.Text = "Cierre de Caja"
        Me.btn_cortez.TextColor = System.Drawing.Color.Empty
        Me.btn_cortez.TextColorChecked = System.Drawing.Color.White
        Me.btn_cortez.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_cortez.TextColorHover = System.Drawing.Color.Empty
        Me.btn_cortez.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_cortez.UseVisualStyleBackColor = False
        '
        'btn_ArqueoX
        '
        Me.btn_ArqueoX.BackColor = System.Drawing.Color.Transparent
        Me.btn_ArqueoX.BackgroundColor = System.Drawing.Color.White
        Me.btn_ArqueoX.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_ArqueoX.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_ArqueoX.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_ArqueoX.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_ArqueoX.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_ArqueoX.BorderRadius = 20
        Me.btn_ArqueoX.BorderSize = 1
        Me.btn_ArqueoX.ButtonImage = My.Resources.Resources.Arqueo
        Me.btn_ArqueoX.Checked = False
        Me.btn_ArqueoX.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_ArqueoX.FlatAppearance.BorderSize = 0
        Me.btn_ArqueoX.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_ArqueoX.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_ArqueoX.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_ArqueoX.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_ArqueoX.ImageSizeCustom = New System.Drawing.Size(27, 27)
        Me.btn_ArqueoX.Location = New System.Drawing.Point(9, 201)
        Me.btn_ArqueoX.MaximumSize = New System.Drawing.Size(107, 90)
        Me.btn_ArqueoX.MinimumSize = New System.Drawing.Size(107, 90)
        Me.btn_ArqueoX.Name = "btn_ArqueoX"
        Me.btn_ArqueoX.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_ArqueoX.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_ArqueoX.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_ArqueoX.ShortcutText = "F11"
        Me.btn_ArqueoX.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_ArqueoX.ShowShortcut = True
        Me.btn_ArqueoX.Size = New System.Drawing.Size(107, 90)
        Me.btn_ArqueoX.TabIndex = 1175
        Me.btn_ArqueoX.Text = "Arquear Caja"
        Me.btn_ArqueoX.TextColor = System.Drawing.Color.Empty
        Me.btn_ArqueoX.TextColorChecked = System.Drawing.Color.White
        Me.btn_ArqueoX.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_ArqueoX.TextColorHover = System.Drawing.Color.Empty
        Me.btn_ArqueoX.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_ArqueoX.UseVisualStyleBackColor = False
        '
        'Btn_CargarNotaEntrega
        '
        Me.Btn_CargarNotaEntrega.BackColor = System.Drawing.Color.Transparent
        Me.Btn_CargarNotaEntrega.BackgroundColor = System.Drawing.Color.White
        Me.Btn_CargarNotaEntrega.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_CargarNotaEntrega.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_CargarNotaEntrega.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_CargarNotaEntrega.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_CargarNotaEntrega.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CargarNotaEntrega.BorderRadius = 20
        Me.Btn_CargarNotaEntrega.BorderSize = 1
        Me.Btn_CargarNotaEntrega.ButtonImage = My.Resources.Resources.Carpeta
        Me.Btn_CargarNotaEntrega.Checked = False
        Me.Btn_CargarNotaEntrega.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_CargarNotaEntrega.FlatAppearance.BorderSize = 0
        Me.Btn_CargarNotaEntrega.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_CargarNotaEntrega.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_CargarNotaEntrega.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CargarNotaEntrega.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_CargarNotaEntrega.ImageSizeCustom = New System.Drawing.Size(27, 27)
        Me.Btn_CargarNotaEntrega.Location = New System.Drawing.Point(574, 297)
        Me.Btn_CargarNotaEntrega.MaximumSize = New System.Drawing.Size(107, 90)
        Me.Btn_CargarNotaEntrega.MinimumSize = New System.Drawing.Size(107, 90)
        Me.Btn_CargarNotaEntrega.Name = "Btn_CargarNotaEntrega"
        Me.Btn_CargarNotaEntrega.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_CargarNotaEntrega.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_CargarNotaEntrega.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_CargarNotaEntrega.ShortcutText = "Alt+L"
        Me.Btn_CargarNotaEntrega.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CargarNotaEntrega.ShowShortcut = True
        Me.Btn_CargarNotaEntrega.Size = New System.Drawing.Size(107, 90)
        Me.Btn_CargarNotaEntrega.TabIndex = 1186
        Me.Btn_CargarNotaEntrega.Text = "Cargar Orden de Entrega"
        Me.Btn_CargarNotaEntrega.TextColor = System.Drawing.Color.Empty
        Me.Btn_CargarNotaEntrega.TextColorChecked = System.Drawing.Color.White
        Me.Btn_CargarNotaEntrega.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_CargarNotaEntrega.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_CargarNotaEntrega.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_CargarNotaEntrega.UseVisualStyleBackColor = False
        '
        'Btn_NotaEntrega
        '
        Me.Btn_NotaEntrega.BackColor = System.Drawing.Color.Transparent
        Me.Btn_NotaEntrega.BackgroundColor = System.Drawing.Color.White
        Me.Btn_NotaEntrega.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_NotaEntrega.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_NotaEntrega.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_NotaEntrega.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_NotaEntrega.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_NotaEntrega.BorderRadius = 20
        Me.Btn_NotaEntrega.BorderSize = 1
        Me.Btn_NotaEntrega.ButtonImage = My.Resources.Resources.Delivery
        Me.Btn_NotaEntrega.Checked = False
        Me.Btn_NotaEntrega.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_NotaEntrega.FlatAppearance.BorderSize = 0
        Me.Btn_NotaEntrega.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_NotaEntrega.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_NotaEntrega.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_NotaEntrega.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_NotaEntrega.ImageSizeCustom = New System.Drawing.Size(27, 27)
        Me.Btn_NotaEntrega.Location = New System.Drawing.Point(461, 297)
        Me.Btn_NotaEntrega.MaximumSize = New System.Drawing.Size(107, 90)
        Me.Btn_NotaEntrega.MinimumSize = New System.Drawing.Size(107, 90)
        Me.Btn_NotaEntrega.Name = "Btn_NotaEntrega"
        Me.Btn_NotaEntrega.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_NotaEntrega.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_NotaEntrega.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_NotaEntrega.ShortcutText = "Alt+K"
        Me.Btn_NotaEntrega.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_NotaEntrega.ShowShortcut = True
        Me.Btn_NotaEntrega.Size = New System.Drawing.Size(107, 90)
        Me.Btn_NotaEntrega.TabIndex = 1185
        Me.Btn_NotaEntrega.Text = "Orden de" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Entrega" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Btn_NotaEntrega.TextColor = System.Drawing.Color.Empty
        Me.Btn_NotaEntrega.TextColorChecked = System.Drawing.Color.White
        Me.Btn_NotaEntrega.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_NotaEntrega.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_NotaEntrega.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_NotaEntrega.UseVisualStyleBackColor = False
        '
        'Btn_NotaDebito
        '
        Me.Btn_NotaDebito.BackColor = System.Drawing.Color.Transparent
        Me.Btn_NotaDebito.BackgroundColor = System.Drawing.Color.White
        Me.Btn_NotaDebito.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_NotaDebito.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_NotaDebito.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_NotaDebito.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_NotaDebito.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_NotaDebito.BorderRadius = 20
        Me.Btn_NotaDebito.BorderSize = 1
        Me.Btn_NotaDebito.ButtonImage = My.Resources.Resources.Nota
        Me.Btn_NotaDebito.Checked = False
        Me.Btn_NotaDebito.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_NotaDebito.FlatAppearance.BorderSize = 0
        Me.Btn_NotaDebito.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_NotaDebito.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_NotaDebito.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_NotaDebito.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_NotaDebito.ImageSizeCustom = New System.Drawing.Size(27, 27)
        Me.Btn_NotaDebito.Location = New System.Drawing.Point(348, 297)
        Me.Btn_NotaDebito.MaximumSize = New System.Drawing.Size(107, 90)
        Me.Btn_NotaDebito.MinimumSize = New System.Drawing.Size(107, 90)
        Me.Btn_NotaDebito.Name = "Btn_NotaDebito"
        Me.Btn_NotaDebito.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_NotaDebito.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_NotaDebito.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_NotaDebito.ShortcutText = "Alt+H"
        Me.Btn_NotaDebito.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_NotaDebito.ShowShortcut = True
        Me.Btn_NotaDebito.Size = New System.Drawing.Size(107, 90)
        Me.Btn_NotaDebito.TabIndex = 1184
        Me.Btn_NotaDebito.Text = "Nota de " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Débito"
        Me.Btn_NotaDebito.TextColor = System.Drawing.Color.Empty
        Me.Btn_NotaDebito.TextColorChecked = System.Drawing.Color.White
        Me.Btn_NotaDebito.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_NotaDebito.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_NotaDebito.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_NotaDebito.UseVisualStyleBackColor = False
        '
        'Btn_Egreso
        '
        Me.Btn_Egreso.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Egreso.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Egreso.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Egreso.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Egreso.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Egreso.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Egreso.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Egreso.BorderRadius = 20
        Me.Btn_Egreso.BorderSize = 1
        Me.Btn_Egreso.ButtonImage = My.Resources.Resources.Egresos
        Me.Btn_Egreso.Checked = False
        Me.Btn_Egreso.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Egreso.FlatAppearance.BorderSize = 0
        Me.Btn_Egreso.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Egreso.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Egreso.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Egreso.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Egreso.ImageSizeCustom = New System.Drawing.Size(27, 27)
        Me.Btn_Egreso.Location = New System.Drawing.Point(235, 297)
        Me.Btn_Egreso.MaximumSize = New System.Drawing.Size(107, 90)
        Me.Btn_Egreso.MinimumSize = New System.Drawing.Size(107, 90)
        Me.Btn_Egreso.Name = "Btn_Egreso"
        Me.Btn_Egreso.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Egreso.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Egreso.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Egreso.ShortcutText = "Alt+G"
        Me.Btn_Egreso.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Egreso.ShowShortcut = True
        Me.Btn_Egreso.Size = New System.Drawing.Size(107, 90)
        Me.Btn_Egreso.TabIndex = 1183
        Me.Btn_Egreso.Text = "Egresos de " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Caja" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Btn_Egreso.TextColor = System.Drawing.Color.Empty
        Me.Btn_Egreso.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Egreso.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Egreso.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Egreso.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Egreso.UseVisualStyleBackColor = False
        '
        'Btn_FondoCaja
        '
        Me.Btn_FondoCaja.BackColor = System.Drawing.Color.Transparent
        Me.Btn_FondoCaja.BackgroundColor = System.Drawing.Color.White
        Me.Btn_FondoCaja.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_FondoCaja.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_FondoCaja.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_FondoCaja.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_FondoCaja.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_FondoCaja.BorderRadius = 20
        Me.Btn_FondoCaja.BorderSize = 1
        Me.Btn_FondoCaja.ButtonImage = My.Resources.Resources.Efectivo2
        Me.Btn_FondoCaja.Checked = False
        Me.Btn_FondoCaja.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_FondoCaja.FlatAppearance.BorderSize = 0
        Me.Btn_FondoCaja.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_FondoCaja.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_FondoCaja.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_FondoCaja.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_FondoCaja.ImageSizeCustom = New System.Drawing.Size(27, 27)
        Me.Btn_FondoCaja.Location = New System.Drawing.Point(122, 297)
        Me.Btn_FondoCaja.MaximumSize = New System.Drawing.Size(107, 90)
        Me.Btn_FondoCaja.MinimumSize = New System.Drawing.Size(107, 90)
        Me.Btn_FondoCaja.Name = "Btn_FondoCaja"
        Me.Btn_FondoCaja.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_FondoCaja.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_FondoCaja.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_FondoCaja.ShortcutText = "Alt+F"
        Me.Btn_FondoCaja.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_FondoCaja.ShowShortcut = True
        Me.Btn_FondoCaja.Size = New System.Drawing.Size(107, 90)
        Me.Btn_FondoCaja.TabIndex = 1182
        Me.Btn_FondoCaja.Text = "Fondo de " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Caja"
        Me.Btn_FondoCaja.TextColor = System.Drawing.Color.Empty
        Me.Btn_FondoCaja.TextColorChecked = System.Drawing.Color.White
        Me.Btn_FondoCaja.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_FondoCaja.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_FondoCaja.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_FondoCaja.UseVisualStyleBackColor = False
        '
        'Btn_ReimprimirReciboCobro
        '
        Me.Btn_ReimprimirReciboCobro.BackColor = System.Drawing.Color.Transparent
        Me.Btn_ReimprimirReciboCobro.BackgroundColor = System.Drawing.Color.White
        Me.Btn_ReimprimirReciboCobro.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_ReimprimirReciboCobro.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_ReimprimirReciboCobro.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_ReimprimirReciboCobro.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_ReimprimirReciboCobro.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ReimprimirReciboCobro.BorderRadius = 20
        Me.Btn_ReimprimirReciboCobro.BorderSize = 1
        Me.Btn_ReimprimirReciboCobro.ButtonImage = My.Resources.Resources.Factura
        Me.Btn_ReimprimirReciboCobro.Checked = False
        Me.Btn_ReimprimirReciboCobro.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_ReimprimirReciboCobro.FlatAppearance.BorderSize = 0
        Me.Btn_ReimprimirReciboCobro.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_ReimprimirReciboCobro.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_ReimprimirReciboCobro.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ReimprimirReciboCobro.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_ReimprimirReciboCobro.ImageSizeCustom = New System.Drawing.Size(27, 27)
        Me.Btn_ReimprimirReciboCobro.Location = New System.Drawing.Point(9, 297)
        Me.Btn_ReimprimirReciboCobro.MaximumSize = New System.Drawing.Size(107, 90)
        Me.Btn_ReimprimirReciboCobro.MinimumSize = New System.Drawing.Size(107, 90)
        Me.Btn_ReimprimirReciboCobro.Name = "Btn_ReimprimirReciboCobro"
        Me.Btn_ReimprimirReciboCobro.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_ReimprimirReciboCobro.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_ReimprimirReciboCobro.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_ReimprimirReciboCobro.ShortcutText = "Alt+E"
        Me.Btn_ReimprimirReciboCobro.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ReimprimirReciboCobro.ShowShortcut = True
        Me.Btn_ReimprimirReciboCobro.Size = New System.Drawing.Size(107, 90)
        Me.Btn_ReimprimirReciboCobro.TabIndex = 1181
        Me.Btn_ReimprimirReciboCobro.Text = "Reimp. Recibo " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "de Cobro" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Btn_ReimprimirReciboCobro.TextColor = System.Drawing.Color.Empty
        Me.Btn_ReimprimirReciboCobro.TextColorChecked = System.Drawing.Color.White
        Me.Btn_ReimprimirReciboCobro.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_ReimprimirReciboCobro.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_ReimprimirReciboCobro.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_ReimprimirReciboCobro.UseVisualStyleBackColor = False
        '
        'Btn_Visor
        '
        Me.Btn_Visor.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Visor.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Visor.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Visor.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Visor.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Visor.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Visor.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Visor.BorderRadius = 20
        Me.Btn_Visor.BorderSize = 1
        Me.Btn_Visor.ButtonImage = My.Resources.Resources.QRCodeNegro
        Me.Btn_Visor.Checked = False
        Me.Btn_Visor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Visor.FlatAppearance.BorderSize = 0
        Me.Btn_Visor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Visor.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Visor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Visor.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Visor.ImageSizeCustom = New System.Drawing.Size(27, 27)
        Me.Btn_Visor.Location = New System.Drawing.Point(9, 393)
        Me.Btn_Visor.MaximumSize = New System.Drawing.Size(107, 90)
        Me.Btn_Visor.MinimumSize = New System.Drawing.Size(107, 90)
        Me.Btn_Visor.Name = "Btn_Visor"
        Me.Btn_Visor.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Visor.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Visor.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Visor.ShortcutText = "Crt+D"
        Me.Btn_Visor.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Visor.ShowShortcut = True
        Me.Btn_Visor.Size = New System.Drawing.Size(107, 90)
        Me.Btn_Visor.TabIndex = 1190
        Me.Btn_Visor.Text = "Visor"
        Me.Btn_Visor.TextColor = System.Drawing.Color.Empty
        Me.Btn_Visor.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Visor.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Visor.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Visor.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Visor.UseVisualStyleBackColor = False
        '
        'Btn_ExtraerCorteZ
        '
        Me.Btn_ExtraerCorteZ.BackColor = System.Drawing.Color.Transparent
        Me.Btn_ExtraerCorteZ.BackgroundColor = System.Drawing.Color.White
        Me.Btn_ExtraerCorteZ.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_ExtraerCorteZ.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_ExtraerCorteZ.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_ExtraerCorteZ.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_ExtraerCorteZ.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ExtraerCorteZ.BorderRadius = 20
        Me.Btn_ExtraerCorteZ.BorderSize = 1
        Me.Btn_ExtraerCorteZ.ButtonImage = My.Resources.Resources.FacturaContingencia
        Me.Btn_ExtraerCorteZ.Checked = False
        Me.Btn_ExtraerCorteZ.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_ExtraerCorteZ.FlatAppearance.BorderSize = 0
        Me.Btn_ExtraerCorteZ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_ExtraerCorteZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_ExtraerCorteZ.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ExtraerCorteZ.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_ExtraerCorteZ.ImageSizeCustom = New System.Drawing.Size(27, 27)
        Me.Btn_ExtraerCorteZ.Location = New System.Drawing.Point(235, 393)
        Me.Btn_ExtraerCorteZ.MaximumSize = New System.Drawing.Size(107, 90)
        Me.Btn_ExtraerCorteZ.MinimumSize = New System.Drawing.Size(107, 90)
        Me.Btn_ExtraerCorteZ.Name = "Btn_ExtraerCorteZ"
        Me.Btn_ExtraerCorteZ.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_ExtraerCorteZ.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_ExtraerCorteZ.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_ExtraerCorteZ.ShortcutText = ""
        Me.Btn_ExtraerCorteZ.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ExtraerCorteZ.ShowShortcut = False
        Me.Btn_ExtraerCorteZ.Size = New System.Drawing.Size(107, 90)
        Me.Btn_ExtraerCorteZ.TabIndex = 1189
        Me.Btn_ExtraerCorteZ.Text = "Extraer Corte Z a TXT"
        Me.Btn_ExtraerCorteZ.TextColor = System.Drawing.Color.Empty
        Me.Btn_ExtraerCorteZ.TextColorChecked = System.Drawing.Color.White
        Me.Btn_ExtraerCorteZ.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_ExtraerCorteZ.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_ExtraerCorteZ.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_ExtraerCorteZ.UseVisualStyleBackColor = False
        '
        'Btn_ConsultarExistencias
        '
        Me.Btn_ConsultarExistencias.BackColor = System.Drawing.Color.Transparent
        Me.Btn_ConsultarExistencias.BackgroundColor = System.Drawing.Color.White
        Me.Btn_ConsultarExistencias.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_ConsultarExistencias.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_ConsultarExistencias.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_ConsultarExistencias.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_ConsultarExistencias.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ConsultarExistencias.BorderRadius = 20
        Me.Btn_ConsultarExistencias.BorderSize = 1
        Me.Btn_ConsultarExistencias.ButtonImage = My.Resources.Resources.Lupa2
        Me.Btn_ConsultarExistencias.Checked = False
        Me.Btn_ConsultarExistencias.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_ConsultarExistencias.FlatAppearance.BorderSize = 0
        Me.Btn_ConsultarExistencias.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_ConsultarExistencias.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_ConsultarExistencias.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ConsultarExistencias.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_ConsultarExistencias.ImageSizeCustom = New System.Drawing.Size(27, 27)
        Me.Btn_ConsultarExistencias.Location = New System.Drawing.Point(122, 393)
        Me.Btn_ConsultarExistencias.MaximumSize = New System.Drawing.Size(107, 90)
        Me.Btn_ConsultarExistencias.MinimumSize = New System.Drawing.Size(107, 90)
        Me.Btn_ConsultarExistencias.Name = "Btn_ConsultarExistencias"
        Me.Btn_ConsultarExistencias.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_ConsultarExistencias.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_ConsultarExistencias.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_ConsultarExistencias.ShortcutText = "Crt+E"
        Me.Btn_ConsultarExistencias.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ConsultarExistencias.ShowShortcut = True
        Me.Btn_ConsultarExistencias.Size = New System.Drawing.Size(107, 90)
        Me.Btn_ConsultarExistencias.TabIndex = 1188
        Me.Btn_ConsultarExistencias.Text = "Consultar Existencias" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Sucursal" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Btn_ConsultarExistencias.TextColor = System.Drawing.Color.Empty
        Me.Btn_ConsultarExistencias.TextColorChecked = System.Drawing.Color.White
        Me.Btn_ConsultarExistencias.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_ConsultarExistencias.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_ConsultarExistencias.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_ConsultarExistencias.UseVisualStyleBackColor = False
        '
        'Btn_Calculadora
        '
        Me.Btn_Calculadora.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Calculadora.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Calculadora.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Calculadora.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Calculadora.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Calculadora.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Calculadora.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Calculadora.BorderRadius = 20
        Me.Btn_Calculadora.BorderSize = 1
        Me.Btn_Calculadora.ButtonImage = My.Resources.Resources.Calculadora
        Me.Btn_Calculadora.Checked = False
        Me.Btn_Calculadora.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Calculadora.FlatAppearance.BorderSize = 0
        Me.Btn_Calculadora.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Calculadora.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Calculadora.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Calculadora.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Calculadora.ImageSizeCustom = New System.Drawing.Size(27, 27)
        Me.Btn_Calculadora.Location = New System.Drawing.Point(348, 393)
        Me.Btn_Calculadora.MaximumSize = New System.Drawing.Size(107, 90)
        Me.Btn_Calculadora.MinimumSize = New System.Drawing.Size(107, 90)
        Me.Btn_Calculadora.Name = "Btn_Calculadora"
        Me.Btn_Calculadora.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Calculadora.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Calculadora.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Calculadora.ShortcutText = "Crt+C"
        Me.Btn_Calculadora.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Calculadora.ShowShortcut = True
        Me.Btn_Calculadora.Size = New System.Drawing.Size(107, 90)
        Me.Btn_Calculadora.TabIndex = 1187
        Me.Btn_Calculadora.Text = "Calculadora"
        Me.Btn_Calculadora.TextColor = System.Drawing.Color.Empty
        Me.Btn_Calculadora.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Calculadora.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Calculadora.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Calculadora.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Calculadora.UseVisualStyleBackColor = False
        '
        'btn_cancelar
        '
        Me.btn_cancelar.BackColor = System.Drawing.Color.Transparent
        Me.btn_cancelar.BackgroundColor = System.Drawing.Color.White
        Me.btn_cancelar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_cancelar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_cancelar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_cancelar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_cancelar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_cancelar.BorderRadius = 20
        Me.btn_cancelar.BorderSize = 1
        Me.btn_cancelar.ButtonImage = My.Resources.Resources.Salir
        Me.btn_cancelar.Checked = False
        Me.btn_cancelar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_cancelar.FlatAppearance.BorderSize = 0
        Me.btn_cancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_cancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_cancelar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_cancelar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_cancelar.ImageSizeCustom = New System.Drawing.Size(27, 27)
        Me.btn_cancelar.Location = New System.Drawing.Point(461, 393)
        Me.btn_cancelar.MaximumSize = New System.Drawing.Size(107, 90)
        Me.btn_cancelar.MinimumSize = New System.Drawing.Size(107, 90)
        Me.btn_cancelar.Name = "btn_cancelar"
        Me.btn_cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_cancelar.ShortcutText = "ESC"
        Me.btn_cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_cancelar.ShowShortcut = True
        Me.btn_cancelar.Size = New System.Drawing.Size(107, 90)
        Me.btn_cancelar.TabIndex = 1191
        Me.btn_cancelar.Text = "Salir"
        Me.btn_cancelar.TextColor = System.Drawing.Color.Empty
        Me.btn_cancelar.TextColorChecked = System.Drawing.Color.White
        Me.btn_cancelar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_cancelar.TextColorHover = System.Drawing.Color.Empty
        Me.btn_cancelar.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_cancelar.UseVisualStyleBackColor = False
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.ColorGroupBox1.BackgroundImageCustom = Nothing
        Me.ColorGroupBox1.BackgroundImageLayoutCustom = System.Windows.Forms.ImageLayout.Tile
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.btn_cancelar)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Visor)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_ExtraerCorteZ)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_ConsultarExistencias)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Calculadora)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_CargarNotaEntrega)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_NotaEntrega)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_CargaAnticipo)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_NotaDebito)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_cotizacion)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Egreso)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_CargarCotizacion)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_FondoCaja)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_ConsultaGiftCard)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_ReimprimirReciboCobro)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_ConsultaWallet)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Fidelizacion)
        Me.ColorGroupBox1.Controls.Add(Me.btn_ArqueoX)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_ReimpresionDespacho)
        Me.ColorGroupBox1.Controls.Add(Me.btn_cortez)
        Me.ColorGroupBox1.Controls.Add(Me.btn_merchant)
        Me.ColorGroupBox1.Controls.Add(Me.btn_paseaboveda)
        Me.ColorGroupBox1.Controls.Add(Me.btn_abrir)
        Me.ColorGroupBox1.Controls.Add(Me.btn_descuento)
        Me.ColorGroupBox1.Controls.Add(Me.btn_ncredito)
        Me.ColorGroupBox1.Controls.Add(Me.btn_retencion)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_cobro)
        Me.ColorGroupBox1.Controls.Add(Me.btn_contingencia)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_reimprimir)
        Me.ColorGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColorGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(702, 502)
        Me.ColorGroupBox1.TabIndex = 1192
        Me.ColorGroupBox1.TabStop = False
        '
        'Frm_Opciones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(702, 502)
        Me.ControlBox = False
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(718, 541)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(718, 541)
        Me.Name = "Frm_Opciones"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Opciones de caja"
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
