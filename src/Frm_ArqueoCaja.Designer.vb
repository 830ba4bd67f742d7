Partial Class Frm_ArqueoCaja
    Inherits System.Windows.Forms.Form

    'Nota: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Mensaje = New System.Windows.Forms.StatusStrip
        Me.Etiqueta = New System.Windows.Forms.ToolStripStatusLabel
        Me.Lbl_TransferenciaOM = New System.Windows.Forms.Label
        Me.Lbl_TarjCred = New System.Windows.Forms.Label
        Me.Lbl_TarjDeb = New System.Windows.Forms.Label
        Me.Lbl_TarjOM = New System.Windows.Forms.Label
        Me.Lbl_Efectivo = New System.Windows.Forms.Label
        Me.Txt_TransferenciaUSD = New System.Windows.Forms.TextBox
        Me.Txt_Efectivo = New System.Windows.Forms.TextBox
        Me.Txt_TarjCredito = New System.Windows.Forms.TextBox
        Me.Txt_TarjetaUSD = New System.Windows.Forms.TextBox
        Me.Txt_TarjDebito = New System.Windows.Forms.TextBox
        Me.Txt_Comentarios = New System.Windows.Forms.TextBox
        Me.Lbl_Cierre = New System.Windows.Forms.Label
        Me.Txt_cierre = New System.Windows.Forms.TextBox
        Me.Lbl_MontoApertura = New System.Windows.Forms.Label
        Me.Txt_MontoApertura = New System.Windows.Forms.TextBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Txt_Transferencia = New System.Windows.Forms.TextBox
        Me.Lbl_Transferencia = New System.Windows.Forms.Label
        Me.Lbl_NumCierre = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Lbl_NotaCredito = New System.Windows.Forms.Label
        Me.Txt_NotaCredito = New System.Windows.Forms.TextBox
        Me.Lbl_Retenciones = New System.Windows.Forms.Label
        Me.Txt_Retenciones = New System.Windows.Forms.TextBox
        Me.Lbl_FacturaCredito = New System.Windows.Forms.Label
        Me.Txt_FactCredito = New System.Windows.Forms.TextBox
        Me.Lbl_Dolares = New System.Windows.Forms.Label
        Me.Txt_Dolares = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.txt_nc1 = New System.Windows.Forms.TextBox
        Me.Txt_TransferenciaUSD1 = New System.Windows.Forms.TextBox
        Me.Txt_Efectivo1 = New System.Windows.Forms.TextBox
        Me.Txt_TarjCredito1 = New System.Windows.Forms.TextBox
        Me.Txt_TarjetaUSD1 = New System.Windows.Forms.TextBox
        Me.Txt_TarjDebito1 = New System.Windows.Forms.TextBox
        Me.Txt_Transferencia1 = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Txt_Dolares2 = New System.Windows.Forms.TextBox
        Me.txt_nc2 = New System.Windows.Forms.TextBox
        Me.Txt_TransferenciaUSD2 = New System.Windows.Forms.TextBox
        Me.Txt_Efectivo2 = New System.Windows.Forms.TextBox
        Me.Txt_TarjCredito2 = New System.Windows.Forms.TextBox
        Me.Txt_TarjetaUSD2 = New System.Windows.Forms.TextBox
        Me.Txt_TarjDebito2 = New System.Windows.Forms.TextBox
        Me.Txt_Transferencia2 = New System.Windows.Forms.TextBox
        Me.Txt_PagoNotaCred2 = New System.Windows.Forms.TextBox
        Me.lnk_efectivo = New System.Windows.Forms.LinkLabel
        Me.lnk_tarjUSD = New System.Windows.Forms.LinkLabel
        Me.lnk_tdeb = New System.Windows.Forms.LinkLabel
        Me.lnk_tcred = New System.Windows.Forms.LinkLabel
        Me.lnk_Dolares = New System.Windows.Forms.LinkLabel
        Me.lnk_transUSD = New System.Windows.Forms.LinkLabel
        Me.lnl_transf = New System.Windows.Forms.LinkLabel
        Me.lnk_nc = New System.Windows.Forms.LinkLabel
        Me.Lbl_SubTotal = New System.Windows.Forms.Label
        Me.Txt_SubTotalArqueo2 = New System.Windows.Forms.TextBox
        Me.Txt_SubTotalArqueo1 = New System.Windows.Forms.TextBox
        Me.Txt_SubTotalArqueoT = New System.Windows.Forms.TextBox
        Me.Lbl_CantFactCont = New System.Windows.Forms.Label
        Me.Txt_facturas = New System.Windows.Forms.TextBox
        Me.Lbl_CantNC = New System.Windows.Forms.Label
        Me.lnk_egresos = New System.Windows.Forms.LinkLabel
        Me.Txt_Egresos2 = New System.Windows.Forms.TextBox
        Me.Txt_Egresos1 = New System.Windows.Forms.TextBox
        Me.Lbl_Egresos = New System.Windows.Forms.Label
        Me.Txt_Egresos = New System.Windows.Forms.TextBox
        Me.lnk_FactCred = New System.Windows.Forms.LinkLabel
        Me.lnk_retenciones = New System.Windows.Forms.LinkLabel
        Me.txt_ret2 = New System.Windows.Forms.TextBox
        Me.txt_ret1 = New System.Windows.Forms.TextBox
        Me.txt_fc2 = New System.Windows.Forms.TextBox
        Me.txt_fc1 = New System.Windows.Forms.TextBox
        Me.Lbl_PagoNC = New System.Windows.Forms.Label
        Me.Txt_PagoNotaCred = New System.Windows.Forms.TextBox
        Me.lnk_pcnc = New System.Windows.Forms.LinkLabel
        Me.Txt_PagoNotaCred1 = New System.Windows.Forms.TextBox
        Me.Lbl_ReintDifPagoNC = New System.Windows.Forms.Label
        Me.Txt_ReiPagoNC = New System.Windows.Forms.TextBox
        Me.lnk_ReiPagoNC = New System.Windows.Forms.LinkLabel
        Me.Txt_nc = New System.Windows.Forms.TextBox
        Me.Txt_OM = New System.Windows.Forms.TextBox
        Me.Lbl_OM = New System.Windows.Forms.Label
        Me.Txt_VueltoEfectivo = New System.Windows.Forms.TextBox
        Me.Txt_VueltoMerchant = New System.Windows.Forms.TextBox
        Me.Lbl_VueltoEfectivo = New System.Windows.Forms.Label
        Me.Lbl_VueltoMerchant = New System.Windows.Forms.Label
        Me.Lnk_VueltoEfectivo = New System.Windows.Forms.LinkLabel
        Me.Lnk_Sobrante = New System.Windows.Forms.LinkLabel
        Me.Txt_Dolares1 = New System.Windows.Forms.TextBox
        Me.Txt_Euros2 = New System.Windows.Forms.TextBox
        Me.Txt_Euros1 = New System.Windows.Forms.TextBox
        Me.Txt_Euros = New System.Windows.Forms.TextBox
        Me.Txt_Pesos2 = New System.Windows.Forms.TextBox
        Me.Txt_Pesos1 = New System.Windows.Forms.TextBox
        Me.Txt_Pesos = New System.Windows.Forms.TextBox
        Me.lnk_Euro = New System.Windows.Forms.LinkLabel
        Me.Lbl_Euros = New System.Windows.Forms.Label
        Me.lnk_Pesos = New System.Windows.Forms.LinkLabel
        Me.Lbl_Pesos = New System.Windows.Forms.Label
        Me.lnk_transEUROS = New System.Windows.Forms.LinkLabel
        Me.Txt_transEUROS2 = New System.Windows.Forms.TextBox
        Me.Txt_transEUROS1 = New System.Windows.Forms.TextBox
        Me.Lbl_TransferanciaEuro = New System.Windows.Forms.Label
        Me.Txt_transEUROS = New System.Windows.Forms.TextBox
        Me.lnk_transPESOS = New System.Windows.Forms.LinkLabel
        Me.Txt_transPESOS2 = New System.Windows.Forms.TextBox
        Me.Txt_transPESOS1 = New System.Windows.Forms.TextBox
        Me.Lbl_TransferanciaPesos = New System.Windows.Forms.Label
        Me.Txt_transPESOS = New System.Windows.Forms.TextBox
        Me.Lnk_OM = New System.Windows.Forms.LinkLabel
        Me.Lnk_VueltoEfectivoUSD = New System.Windows.Forms.LinkLabel
        Me.Lbl_VueltoDolares = New System.Windows.Forms.Label
        Me.Txt_VueltoEfectivoUSD = New System.Windows.Forms.TextBox
        Me.Lnk_VueltoEfectivoCOP = New System.Windows.Forms.LinkLabel
        Me.Lbl_VueltoPesos = New System.Windows.Forms.Label
        Me.Txt_VueltoEfectivoCOP = New System.Windows.Forms.TextBox
        Me.Lnk_VueltoEfectivoEUR = New System.Windows.Forms.LinkLabel
        Me.Lbl_VueltoEuros = New System.Windows.Forms.Label
        Me.Txt_VueltoEfectivoEUR = New System.Windows.Forms.TextBox
        Me.Lnk_PaseaBoveda = New System.Windows.Forms.LinkLabel
        Me.Txt_PaseBoveda2 = New System.Windows.Forms.TextBox
        Me.Txt_PaseBoveda1 = New System.Windows.Forms.TextBox
        Me.Lbl_PaseABoveda = New System.Windows.Forms.Label
        Me.Txt_PaseBoveda = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Txt_Donaciones = New System.Windows.Forms.TextBox
        Me.Lbl_Donaciones = New System.Windows.Forms.Label
        Me.Lnk_Donaciones = New System.Windows.Forms.LinkLabel
        Me.Txt_Sobrante = New System.Windows.Forms.TextBox
        Me.Lbl_Sobrantes = New System.Windows.Forms.Label
        Me.Lnk_VueltoMerchant = New System.Windows.Forms.LinkLabel
        Me.Txt_VueltoPagoMovil = New System.Windows.Forms.TextBox
        Me.Lbl_VueltoPagoMovil = New System.Windows.Forms.Label
        Me.Lnk_VueltoPagoM = New System.Windows.Forms.LinkLabel
        Me.Txt_VueltoTransferenciaOM = New System.Windows.Forms.TextBox
        Me.Lbl_VueltoTransfOM = New System.Windows.Forms.Label
        Me.Lnk_VueltoTransfOM = New System.Windows.Forms.LinkLabel
        Me.Txt_VueltoTransferencia = New System.Windows.Forms.TextBox
        Me.Lbl_VueltoTransf = New System.Windows.Forms.Label
        Me.Lnk_VueltoTranf = New System.Windows.Forms.LinkLabel
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Txt_IGTF = New System.Windows.Forms.TextBox
        Me.Lbl_IGTF = New System.Windows.Forms.Label
        Me.Lnk_IGTF = New System.Windows.Forms.LinkLabel
        Me.Txt_IGTF2 = New System.Windows.Forms.TextBox
        Me.Txt_IGTF1 = New System.Windows.Forms.TextBox
        Me.Lnk_pagoMovil = New System.Windows.Forms.LinkLabel
        Me.Txt_PagoMovil2 = New System.Windows.Forms.TextBox
        Me.Txt_PagoMovil1 = New System.Windows.Forms.TextBox
        Me.Lbl_PagoMovil = New System.Windows.Forms.Label
        Me.Txt_PagoMovil = New System.Windows.Forms.TextBox
        Me.lnk_megaSoft = New System.Windows.Forms.LinkLabel
        Me.Txt_Megasoft2 = New System.Windows.Forms.TextBox
        Me.Txt_Megasoft1 = New System.Windows.Forms.TextBox
        Me.Lbl_TransferanciaMerchant = New System.Windows.Forms.Label
        Me.Txt_Megasoft = New System.Windows.Forms.TextBox
        Me.lnk_merchant = New System.Windows.Forms.LinkLabel
        Me.Txt_Merchant2 = New System.Windows.Forms.TextBox
        Me.Txt_Merchant1 = New System.Windows.Forms.TextBox
        Me.Lbl_Merchant = New System.Windows.Forms.Label
        Me.Txt_Merchant = New System.Windows.Forms.TextBox
        Me.cmb_Moneda = New System.Windows.Forms.ComboBox
        Me.Lbl_MonedaVisualizacion = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btn_merchant = New KLK_ComponentesVisuales.Buttons.RJButton
        Me.Btn_Calculadora = New KLK_ComponentesVisuales.Buttons.RJButton
        Me.Btn_Opciones = New KLK_ComponentesVisuales.Buttons.RJButton
        Me.btn_abrirGaveta = New KLK_ComponentesVisuales.Buttons.RJButton
        Me.Btn_Salir = New KLK_ComponentesVisuales.Buttons.RJButton
        Me.Btn_Guardar = New KLK_ComponentesVisuales.Buttons.RJButton
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Chk_Alterna = New System.Windows.Forms.CheckBox
        Me.Lbl_CantFactCred = New System.Windows.Forms.Label
        Me.Txt_TotalFactCredito = New System.Windows.Forms.TextBox
        Me.Lnk_MontoApertura = New System.Windows.Forms.LinkLabel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Txt_PagoPtosFidelidad2 = New System.Windows.Forms.TextBox
        Me.Txt_PagoPtosFidelidad1 = New System.Windows.Forms.TextBox
        Me.Txt_PagoPtosFidelidad = New System.Windows.Forms.TextBox
        Me.Lbl_PagoPtosFidelidad = New System.Windows.Forms.Label
        Me.Lnk_PagoPtosFidelidad = New System.Windows.Forms.LinkLabel
        Me.Lnk_BioPago = New System.Windows.Forms.LinkLabel
        Me.Txt_BioPago2 = New System.Windows.Forms.TextBox
        Me.Txt_BioPago1 = New System.Windows.Forms.TextBox
        Me.Lbl_BioPago = New System.Windows.Forms.Label
        Me.Txt_BioPago = New System.Windows.Forms.TextBox
        Me.Txt_OtrasFormasPago2 = New System.Windows.Forms.TextBox
        Me.Txt_OtrasFormasPago1 = New System.Windows.Forms.TextBox
        Me.Txt_OtrasFormasPago = New System.Windows.Forms.TextBox
        Me.Lbl_OtrasFormasPago = New System.Windows.Forms.Label
        Me.Lnk_OtrasFormasPago = New System.Windows.Forms.LinkLabel
        Me.Txt_BeneficioCorporativo2 = New System.Windows.Forms.TextBox
        Me.Txt_BeneficioCorporativo1 = New System.Windows.Forms.TextBox
        Me.Txt_BeneficioCorporativo = New System.Windows.Forms.TextBox
        Me.Lbl_BeneficioCorporativo = New System.Windows.Forms.Label
        Me.Lnk_BeneficioCorporativo = New System.Windows.Forms.LinkLabel
        Me.Txt_Cupon2 = New System.Windows.Forms.TextBox
        Me.Txt_Cupon1 = New System.Windows.Forms.TextBox
        Me.Txt_Cupon = New System.Windows.Forms.TextBox
        Me.Lbl_Cupon = New System.Windows.Forms.Label
        Me.Lnk_Cupon = New System.Windows.Forms.LinkLabel
        Me.Txt_PagosEcommerce2 = New System.Windows.Forms.TextBox
        Me.Txt_PagosEcommerce1 = New System.Windows.Forms.TextBox
        Me.Txt_PagosEcommerce = New System.Windows.Forms.TextBox
        Me.Lbl_PagosEcommerce = New System.Windows.Forms.Label
        Me.Lnk_PagosEcommerce = New System.Windows.Forms.LinkLabel
        Me.Txt_Wallet2 = New System.Windows.Forms.TextBox
        Me.Txt_Wallet1 = New System.Windows.Forms.TextBox
        Me.Txt_Wallet = New System.Windows.Forms.TextBox
        Me.Lbl_Wallet = New System.Windows.Forms.Label
        Me.Lnk_Wallet = New System.Windows.Forms.LinkLabel
        Me.Txt_OtrasRetenciones2 = New System.Windows.Forms.TextBox
        Me.Txt_OtrasRetenciones1 = New System.Windows.Forms.TextBox
        Me.Txt_OtrasRetenciones = New System.Windows.Forms.TextBox
        Me.Lbl_OtrasRetenciones = New System.Windows.Forms.Label
        Me.Lnk_OtrasRetenciones = New System.Windows.Forms.LinkLabel
        Me.Txt_GiftCard2 = New System.Windows.Forms.TextBox
        Me.Txt_GiftCard1 = New System.Windows.Forms.TextBox
        Me.Txt_GiftCard = New System.Windows.Forms.TextBox
        Me.Lbl_GiftCard = New System.Windows.Forms.Label
        Me.Lnk_GiftCard = New System.Windows.Forms.LinkLabel
        Me.Txt_Cashea1 = New System.Windows.Forms.TextBox
        Me.Lnk_Cashea = New System.Windows.Forms.LinkLabel
        Me.Txt_Cashea2 = New System.Windows.Forms.TextBox
        Me.Lbl_Cashea = New System.Windows.Forms.Label
        Me.Txt_Cashea = New System.Windows.Forms.TextBox
        Me.Txt_Reintegros2 = New System.Windows.Forms.TextBox
        Me.Txt_Reintegros1 = New System.Windows.Forms.TextBox
        Me.Txt_Anticipo2 = New System.Windows.Forms.TextBox
        Me.Txt_Anticipo1 = New System.Windows.Forms.TextBox
        Me.Txt_Reintegros = New System.Windows.Forms.TextBox
        Me.Lbl_Reintegros = New System.Windows.Forms.Label
        Me.Txt_Anticipo = New System.Windows.Forms.TextBox
        Me.Lnk_Reintegros = New System.Windows.Forms.LinkLabel
        Me.Lbl_Anticipos = New System.Windows.Forms.Label
        Me.Lnk_Anticipo = New System.Windows.Forms.LinkLabel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lnk_FactCont = New System.Windows.Forms.LinkLabel
        Me.Txt_TotalCierreX_Fisico = New System.Windows.Forms.TextBox
        Me.Lbl_TotalImpresora = New System.Windows.Forms.Label
        Me.Txt_CobradoFacturasContado = New System.Windows.Forms.TextBox
        Me.Lbl_FacturaContado = New System.Windows.Forms.Label
        Me.Txt_TotalArqueo2 = New System.Windows.Forms.TextBox
        Me.Txt_TotalArqueo1 = New System.Windows.Forms.TextBox
        Me.Txt_TotalArqueoTeorico = New System.Windows.Forms.TextBox
        Me.Lbl_Total = New System.Windows.Forms.Label
        Me.Lbl_Comentarios = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuTacladoEnPantalla = New System.Windows.Forms.ToolStripMenuItem
        Me.Mensaje.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Mensaje
        '
        Me.Mensaje.AutoSize = False
        Me.Mensaje.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Mensaje.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.Mensaje.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Etiqueta})
        Me.Mensaje.Location = New System.Drawing.Point(0, 700)
        Me.Mensaje.Name = "Mensaje"
        Me.Mensaje.Size = New System.Drawing.Size(689, 17)
        Me.Mensaje.TabIndex = 168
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
        'Lbl_TransferenciaOM
        '
        Me.Lbl_TransferenciaOM.AutoSize = True
        Me.Lbl_TransferenciaOM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_TransferenciaOM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_TransferenciaOM.Location = New System.Drawing.Point(4, 211)
        Me.Lbl_TransferenciaOM.Name = "Lbl_TransferenciaOM"
        Me.Lbl_TransferenciaOM.Size = New System.Drawing.Size(130, 13)
        Me.Lbl_TransferenciaOM.TabIndex = 171
        Me.Lbl_TransferenciaOM.Text = "Transferencia dolares"
        '
        'Lbl_TarjCred
        '
        Me.Lbl_TarjCred.AutoSize = True
        Me.Lbl_TarjCred.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_TarjCred.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_TarjCred.Location = New System.Drawing.Point(4, 136)
        Me.Lbl_TarjCred.Name = "Lbl_TarjCred"
        Me.Lbl_TarjCred.Size = New System.Drawing.Size(108, 13)
        Me.Lbl_TarjCred.TabIndex = 172
        Me.Lbl_TarjCred.Text = "Tarjeta de crédito"
        '
        'Lbl_TarjDeb
        '
        Me.Lbl_TarjDeb.AutoSize = True
        Me.Lbl_TarjDeb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_TarjDeb.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_TarjDeb.Location = New System.Drawing.Point(4, 111)
        Me.Lbl_TarjDeb.Name = "Lbl_TarjDeb"
        Me.Lbl_TarjDeb.Size = New System.Drawing.Size(86, 13)
        Me.Lbl_TarjDeb.TabIndex = 173
        Me.Lbl_TarjDeb.Text = "Tarjeta débito"
        '
        'Lbl_TarjOM
        '
        Me.Lbl_TarjOM.AutoSize = True
        Me.Lbl_TarjOM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_TarjOM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_TarjOM.Location = New System.Drawing.Point(4, 161)
        Me.Lbl_TarjOM.Name = "Lbl_TarjOM"
        Me.Lbl_TarjOM.Size = New System.Drawing.Size(70, 13)
        Me.Lbl_TarjOM.TabIndex = 174
        Me.Lbl_TarjOM.Text = "Tarjeta OM"
        '
        'Lbl_Efectivo
        '
        Me.Lbl_Efectivo.AutoSize = True
        Me.Lbl_Efectivo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Efectivo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_Efectivo.Location = New System.Drawing.Point(4, 11)
        Me.Lbl_Efectivo.Name = "Lbl_Efectivo"
        Me.Lbl_Efectivo.Size = New System.Drawing.Size(76, 13)
        Me.Lbl_Efectivo.TabIndex = 175
        Me.Lbl_Efectivo.Text = "Efectivo Bs."
        '
        'Txt_TransferenciaUSD
        '
        Me.Txt_TransferenciaUSD.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_TransferenciaUSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TransferenciaUSD.ForeColor = System.Drawing.Color.Black
        Me.Txt_TransferenciaUSD.Location = New System.Drawing.Point(181, 203)
        Me.Txt_TransferenciaUSD.MaxLength = 15
        Me.Txt_TransferenciaUSD.Multiline = True
        Me.Txt_TransferenciaUSD.Name = "Txt_TransferenciaUSD"
        Me.Txt_TransferenciaUSD.ReadOnly = True
        Me.Txt_TransferenciaUSD.Size = New System.Drawing.Size(144, 24)
        Me.Txt_TransferenciaUSD.TabIndex = 152
        Me.Txt_TransferenciaUSD.TabStop = False
        Me.Txt_TransferenciaUSD.Tag = "T"
        Me.Txt_TransferenciaUSD.Text = "0,00"
        Me.Txt_TransferenciaUSD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Efectivo
        '
        Me.Txt_Efectivo.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_Efectivo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Efectivo.ForeColor = System.Drawing.Color.Black
        Me.Txt_Efectivo.Location = New System.Drawing.Point(181, 3)
        Me.Txt_Efectivo.MaxLength = 15
        Me.Txt_Efectivo.Multiline = True
        Me.Txt_Efectivo.Name = "Txt_Efectivo"
        Me.Txt_Efectivo.ReadOnly = True
        Me.Txt_Efectivo.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Efectivo.TabIndex = 0
        Me.Txt_Efectivo.TabStop = False
        Me.Txt_Efectivo.Tag = "T"
        Me.Txt_Efectivo.Text = "0,00"
        Me.Txt_Efectivo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_TarjCredito
        '
        Me.Txt_TarjCredito.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_TarjCredito.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TarjCredito.ForeColor = System.Drawing.Color.Black
        Me.Txt_TarjCredito.Location = New System.Drawing.Point(181, 128)
        Me.Txt_TarjCredito.MaxLength = 15
        Me.Txt_TarjCredito.Multiline = True
        Me.Txt_TarjCredito.Name = "Txt_TarjCredito"
        Me.Txt_TarjCredito.ReadOnly = True
        Me.Txt_TarjCredito.Size = New System.Drawing.Size(144, 24)
        Me.Txt_TarjCredito.TabIndex = 151
        Me.Txt_TarjCredito.TabStop = False
        Me.Txt_TarjCredito.Tag = "T"
        Me.Txt_TarjCredito.Text = "0,00"
        Me.Txt_TarjCredito.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_TarjetaUSD
        '
        Me.Txt_TarjetaUSD.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_TarjetaUSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TarjetaUSD.ForeColor = System.Drawing.Color.Black
        Me.Txt_TarjetaUSD.Location = New System.Drawing.Point(181, 153)
        Me.Txt_TarjetaUSD.MaxLength = 15
        Me.Txt_TarjetaUSD.Multiline = True
        Me.Txt_TarjetaUSD.Name = "Txt_TarjetaUSD"
        Me.Txt_TarjetaUSD.ReadOnly = True
        Me.Txt_TarjetaUSD.Size = New System.Drawing.Size(144, 24)
        Me.Txt_TarjetaUSD.TabIndex = 149
        Me.Txt_TarjetaUSD.TabStop = False
        Me.Txt_TarjetaUSD.Tag = "T"
        Me.Txt_TarjetaUSD.Text = "0,00"
        Me.Txt_TarjetaUSD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_TarjDebito
        '
        Me.Txt_TarjDebito.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_TarjDebito.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TarjDebito.ForeColor = System.Drawing.Color.Black
        Me.Txt_TarjDebito.Location = New System.Drawing.Point(181, 103)
        Me.Txt_TarjDebito.MaxLength = 15
        Me.Txt_TarjDebito.Multiline = True
        Me.Txt_TarjDebito.Name = "Txt_TarjDebito"
        Me.Txt_TarjDebito.ReadOnly = True
        Me.Txt_TarjDebito.Size = New System.Drawing.Size(144, 24)
        Me.Txt_TarjDebito.TabIndex = 150
        Me.Txt_TarjDebito.TabStop = False
        Me.Txt_TarjDebito.Tag = "T"
        Me.Txt_TarjDebito.Text = "0,00"
        Me.Txt_TarjDebito.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Comentarios
        '
        Me.Txt_Comentarios.BackColor = System.Drawing.Color.White
        Me.Txt_Comentarios.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Comentarios.Location = New System.Drawing.Point(660, 309)
        Me.Txt_Comentarios.MaxLength = 100
        Me.Txt_Comentarios.Multiline = True
        Me.Txt_Comentarios.Name = "Txt_Comentarios"
        Me.Txt_Comentarios.Size = New System.Drawing.Size(326, 63)
        Me.Txt_Comentarios.TabIndex = 21
        Me.Txt_Comentarios.Text = "Comentarios"
        '
        'Lbl_Cierre
        '
        Me.Lbl_Cierre.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Cierre.AutoSize = True
        Me.Lbl_Cierre.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Cierre.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_Cierre.Location = New System.Drawing.Point(18, 501)
        Me.Lbl_Cierre.Name = "Lbl_Cierre"
        Me.Lbl_Cierre.Size = New System.Drawing.Size(119, 24)
        Me.Lbl_Cierre.TabIndex = 162
        Me.Lbl_Cierre.Text = "Total Cierre"
        '
        'Txt_cierre
        '
        Me.Txt_cierre.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Txt_cierre.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_cierre.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_cierre.ForeColor = System.Drawing.Color.Red
        Me.Txt_cierre.Location = New System.Drawing.Point(196, 495)
        Me.Txt_cierre.MaxLength = 15
        Me.Txt_cierre.Multiline = True
        Me.Txt_cierre.Name = "Txt_cierre"
        Me.Txt_cierre.ReadOnly = True
        Me.Txt_cierre.Size = New System.Drawing.Size(144, 30)
        Me.Txt_cierre.TabIndex = 168
        Me.Txt_cierre.Text = "0,00"
        Me.Txt_cierre.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_MontoApertura
        '
        Me.Lbl_MontoApertura.AutoSize = True
        Me.Lbl_MontoApertura.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_MontoApertura.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_MontoApertura.Location = New System.Drawing.Point(485, 58)
        Me.Lbl_MontoApertura.Name = "Lbl_MontoApertura"
        Me.Lbl_MontoApertura.Size = New System.Drawing.Size(93, 13)
        Me.Lbl_MontoApertura.TabIndex = 167
        Me.Lbl_MontoApertura.Text = "Monto apertura"
        '
        'Txt_MontoApertura
        '
        Me.Txt_MontoApertura.BackColor = System.Drawing.Color.White
        Me.Txt_MontoApertura.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_MontoApertura.ForeColor = System.Drawing.Color.Black
        Me.Txt_MontoApertura.Location = New System.Drawing.Point(605, 50)
        Me.Txt_MontoApertura.MaxLength = 15
        Me.Txt_MontoApertura.Multiline = True
        Me.Txt_MontoApertura.Name = "Txt_MontoApertura"
        Me.Txt_MontoApertura.ReadOnly = True
        Me.Txt_MontoApertura.Size = New System.Drawing.Size(115, 24)
        Me.Txt_MontoApertura.TabIndex = 161
        Me.Txt_MontoApertura.Text = "0,00"
        Me.Txt_MontoApertura.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Transferencia
        '
        Me.Txt_Transferencia.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_Transferencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Transferencia.ForeColor = System.Drawing.Color.Black
        Me.Txt_Transferencia.Location = New System.Drawing.Point(181, 178)
        Me.Txt_Transferencia.Multiline = True
        Me.Txt_Transferencia.Name = "Txt_Transferencia"
        Me.Txt_Transferencia.ReadOnly = True
        Me.Txt_Transferencia.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Transferencia.TabIndex = 185
        Me.Txt_Transferencia.TabStop = False
        Me.Txt_Transferencia.Tag = "T"
        Me.Txt_Transferencia.Text = "0,00"
        Me.Txt_Transferencia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_Transferencia
        '
        Me.Lbl_Transferencia.AutoSize = True
        Me.Lbl_Transferencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Transferencia.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_Transferencia.Location = New System.Drawing.Point(4, 186)
        Me.Lbl_Transferencia.Name = "Lbl_Transferencia"
        Me.Lbl_Transferencia.Size = New System.Drawing.Size(113, 13)
        Me.Lbl_Transferencia.TabIndex = 171
        Me.Lbl_Transferencia.Text = "Transferencias Bs."
        '
        'Lbl_NumCierre
        '
        Me.Lbl_NumCierre.AutoSize = True
        Me.Lbl_NumCierre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_NumCierre.ForeColor = System.Drawing.Color.Red
        Me.Lbl_NumCierre.Location = New System.Drawing.Point(119, 5)
        Me.Lbl_NumCierre.Name = "Lbl_NumCierre"
        Me.Lbl_NumCierre.Size = New System.Drawing.Size(71, 16)
        Me.Lbl_NumCierre.TabIndex = 1084
        Me.Lbl_NumCierre.Text = "00000001"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(16, 5)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(69, 16)
        Me.Label21.TabIndex = 1081
        Me.Label21.Text = "Cierre N°"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(19, 4)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(116, 18)
        Me.Label22.TabIndex = 1087
        Me.Label22.Text = "Tipo de Cobro"
        '
        'Lbl_NotaCredito
        '
        Me.Lbl_NotaCredito.AutoSize = True
        Me.Lbl_NotaCredito.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_NotaCredito.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_NotaCredito.Location = New System.Drawing.Point(5, 70)
        Me.Lbl_NotaCredito.Name = "Lbl_NotaCredito"
        Me.Lbl_NotaCredito.Size = New System.Drawing.Size(95, 13)
        Me.Lbl_NotaCredito.TabIndex = 1104
        Me.Lbl_NotaCredito.Text = "Nota de crédito"
        '
        'Txt_NotaCredito
        '
        Me.Txt_NotaCredito.BackColor = System.Drawing.Color.White
        Me.Txt_NotaCredito.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_NotaCredito.Location = New System.Drawing.Point(177, 61)
        Me.Txt_NotaCredito.MaxLength = 15
        Me.Txt_NotaCredito.Multiline = True
        Me.Txt_NotaCredito.Name = "Txt_NotaCredito"
        Me.Txt_NotaCredito.ReadOnly = True
        Me.Txt_NotaCredito.Size = New System.Drawing.Size(144, 24)
        Me.Txt_NotaCredito.TabIndex = 1103
        Me.Txt_NotaCredito.TabStop = False
        Me.Txt_NotaCredito.Text = "0,00"
        Me.Txt_NotaCredito.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_Retenciones
        '
        Me.Lbl_Retenciones.AutoSize = True
        Me.Lbl_Retenciones.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Retenciones.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_Retenciones.Location = New System.Drawing.Point(5, 95)
        Me.Lbl_Retenciones.Name = "Lbl_Retenciones"
        Me.Lbl_Retenciones.Size = New System.Drawing.Size(78, 13)
        Me.Lbl_Retenciones.TabIndex = 1110
        Me.Lbl_Retenciones.Text = "Retenciones"
        '
        'Txt_Retenciones
        '
        Me.Txt_Retenciones.BackColor = System.Drawing.Color.White
        Me.Txt_Retenciones.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Retenciones.Location = New System.Drawing.Point(177, 86)
        Me.Txt_Retenciones.MaxLength = 15
        Me.Txt_Retenciones.Multiline = True
        Me.Txt_Retenciones.Name = "Txt_Retenciones"
        Me.Txt_Retenciones.ReadOnly = True
        Me.Txt_Retenciones.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Retenciones.TabIndex = 1109
        Me.Txt_Retenciones.TabStop = False
        Me.Txt_Retenciones.Text = "0,00"
        Me.Txt_Retenciones.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_FacturaCredito
        '
        Me.Lbl_FacturaCredito.AutoSize = True
        Me.Lbl_FacturaCredito.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_FacturaCredito.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_FacturaCredito.Location = New System.Drawing.Point(5, 44)
        Me.Lbl_FacturaCredito.Name = "Lbl_FacturaCredito"
        Me.Lbl_FacturaCredito.Size = New System.Drawing.Size(110, 13)
        Me.Lbl_FacturaCredito.TabIndex = 1107
        Me.Lbl_FacturaCredito.Text = "Facturas a crédito"
        '
        'Txt_FactCredito
        '
        Me.Txt_FactCredito.BackColor = System.Drawing.Color.White
        Me.Txt_FactCredito.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_FactCredito.Location = New System.Drawing.Point(177, 36)
        Me.Txt_FactCredito.MaxLength = 15
        Me.Txt_FactCredito.Multiline = True
        Me.Txt_FactCredito.Name = "Txt_FactCredito"
        Me.Txt_FactCredito.ReadOnly = True
        Me.Txt_FactCredito.Size = New System.Drawing.Size(144, 24)
        Me.Txt_FactCredito.TabIndex = 1106
        Me.Txt_FactCredito.TabStop = False
        Me.Txt_FactCredito.Text = "0,00"
        Me.Txt_FactCredito.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_Dolares
        '
        Me.Lbl_Dolares.AutoSize = True
        Me.Lbl_Dolares.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Dolares.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_Dolares.Location = New System.Drawing.Point(4, 36)
        Me.Lbl_Dolares.Name = "Lbl_Dolares"
        Me.Lbl_Dolares.Size = New System.Drawing.Size(50, 13)
        Me.Lbl_Dolares.TabIndex = 1113
        Me.Lbl_Dolares.Text = "Dolares"
        '
        'Txt_Dolares
        '
        Me.Txt_Dolares.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_Dolares.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Dolares.ForeColor = System.Drawing.Color.Black
        Me.Txt_Dolares.Location = New System.Drawing.Point(181, 28)
        Me.Txt_Dolares.MaxLength = 15
        Me.Txt_Dolares.Multiline = True
        Me.Txt_Dolares.Name = "Txt_Dolares"
        Me.Txt_Dolares.ReadOnly = True
        Me.Txt_Dolares.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Dolares.TabIndex = 1112
        Me.Txt_Dolares.TabStop = False
        Me.Txt_Dolares.Tag = "T"
        Me.Txt_Dolares.Text = "0,00"
        Me.Txt_Dolares.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.White
        Me.Label29.Location = New System.Drawing.Point(227, 4)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(93, 18)
        Me.Label29.TabIndex = 1114
        Me.Label29.Text = "Recaudado"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.White
        Me.Label30.Location = New System.Drawing.Point(375, 3)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(85, 18)
        Me.Label30.TabIndex = 1123
        Me.Label30.Text = "Declarado"
        '
        'txt_nc1
        '
        Me.txt_nc1.BackColor = System.Drawing.Color.OldLace
        Me.txt_nc1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_nc1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txt_nc1.Location = New System.Drawing.Point(322, 61)
        Me.txt_nc1.MaxLength = 20
        Me.txt_nc1.Multiline = True
        Me.txt_nc1.Name = "txt_nc1"
        Me.txt_nc1.ReadOnly = True
        Me.txt_nc1.Size = New System.Drawing.Size(44, 24)
        Me.txt_nc1.TabIndex = 10
        Me.txt_nc1.Text = "0,00"
        Me.txt_nc1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txt_nc1.Visible = False
        '
        'Txt_TransferenciaUSD1
        '
        Me.Txt_TransferenciaUSD1.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_TransferenciaUSD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TransferenciaUSD1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_TransferenciaUSD1.Location = New System.Drawing.Point(327, 203)
        Me.Txt_TransferenciaUSD1.MaxLength = 20
        Me.Txt_TransferenciaUSD1.Multiline = True
        Me.Txt_TransferenciaUSD1.Name = "Txt_TransferenciaUSD1"
        Me.Txt_TransferenciaUSD1.ReadOnly = True
        Me.Txt_TransferenciaUSD1.Size = New System.Drawing.Size(144, 24)
        Me.Txt_TransferenciaUSD1.TabIndex = 8
        Me.Txt_TransferenciaUSD1.Tag = "A"
        Me.Txt_TransferenciaUSD1.Text = "0,00"
        Me.Txt_TransferenciaUSD1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Efectivo1
        '
        Me.Txt_Efectivo1.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_Efectivo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Efectivo1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_Efectivo1.Location = New System.Drawing.Point(327, 3)
        Me.Txt_Efectivo1.MaxLength = 20
        Me.Txt_Efectivo1.Multiline = True
        Me.Txt_Efectivo1.Name = "Txt_Efectivo1"
        Me.Txt_Efectivo1.ReadOnly = True
        Me.Txt_Efectivo1.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Efectivo1.TabIndex = 0
        Me.Txt_Efectivo1.Tag = "A"
        Me.Txt_Efectivo1.Text = "0,00"
        Me.Txt_Efectivo1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_TarjCredito1
        '
        Me.Txt_TarjCredito1.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_TarjCredito1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TarjCredito1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_TarjCredito1.Location = New System.Drawing.Point(327, 128)
        Me.Txt_TarjCredito1.MaxLength = 20
        Me.Txt_TarjCredito1.Multiline = True
        Me.Txt_TarjCredito1.Name = "Txt_TarjCredito1"
        Me.Txt_TarjCredito1.ReadOnly = True
        Me.Txt_TarjCredito1.Size = New System.Drawing.Size(144, 24)
        Me.Txt_TarjCredito1.TabIndex = 5
        Me.Txt_TarjCredito1.Tag = "A"
        Me.Txt_TarjCredito1.Text = "0,00"
        Me.Txt_TarjCredito1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_TarjetaUSD1
        '
        Me.Txt_TarjetaUSD1.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_TarjetaUSD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TarjetaUSD1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_TarjetaUSD1.Location = New System.Drawing.Point(327, 153)
        Me.Txt_TarjetaUSD1.MaxLength = 20
        Me.Txt_TarjetaUSD1.Multiline = True
        Me.Txt_TarjetaUSD1.Name = "Txt_TarjetaUSD1"
        Me.Txt_TarjetaUSD1.ReadOnly = True
        Me.Txt_TarjetaUSD1.Size = New System.Drawing.Size(144, 24)
        Me.Txt_TarjetaUSD1.TabIndex = 6
        Me.Txt_TarjetaUSD1.Tag = "A"
        Me.Txt_TarjetaUSD1.Text = "0,00"
        Me.Txt_TarjetaUSD1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_TarjDebito1
        '
        Me.Txt_TarjDebito1.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_TarjDebito1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TarjDebito1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_TarjDebito1.Location = New System.Drawing.Point(327, 103)
        Me.Txt_TarjDebito1.MaxLength = 20
        Me.Txt_TarjDebito1.Multiline = True
        Me.Txt_TarjDebito1.Name = "Txt_TarjDebito1"
        Me.Txt_TarjDebito1.ReadOnly = True
        Me.Txt_TarjDebito1.Size = New System.Drawing.Size(144, 24)
        Me.Txt_TarjDebito1.TabIndex = 4
        Me.Txt_TarjDebito1.Tag = "A"
        Me.Txt_TarjDebito1.Text = "0,00"
        Me.Txt_TarjDebito1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Transferencia1
        '
        Me.Txt_Transferencia1.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_Transferencia1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Transferencia1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_Transferencia1.Location = New System.Drawing.Point(327, 178)
        Me.Txt_Transferencia1.MaxLength = 20
        Me.Txt_Transferencia1.Multiline = True
        Me.Txt_Transferencia1.Name = "Txt_Transferencia1"
        Me.Txt_Transferencia1.ReadOnly = True
        Me.Txt_Transferencia1.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Transferencia1.TabIndex = 7
        Me.Txt_Transferencia1.Tag = "A"
        Me.Txt_Transferencia1.Text = "0,00"
        Me.Txt_Transferencia1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.White
        Me.Label31.Location = New System.Drawing.Point(519, 4)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(84, 18)
        Me.Label31.TabIndex = 1132
        Me.Label31.Text = "Diferencia"
        '
        'Txt_Dolares2
        '
        Me.Txt_Dolares2.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_Dolares2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Dolares2.ForeColor = System.Drawing.Color.Red
        Me.Txt_Dolares2.Location = New System.Drawing.Point(473, 28)
        Me.Txt_Dolares2.MaxLength = 15
        Me.Txt_Dolares2.Multiline = True
        Me.Txt_Dolares2.Name = "Txt_Dolares2"
        Me.Txt_Dolares2.ReadOnly = True
        Me.Txt_Dolares2.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Dolares2.TabIndex = 1131
        Me.Txt_Dolares2.Tag = "D"
        Me.Txt_Dolares2.Text = "0,00"
        Me.Txt_Dolares2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_nc2
        '
        Me.txt_nc2.BackColor = System.Drawing.Color.OldLace
        Me.txt_nc2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_nc2.ForeColor = System.Drawing.Color.Red
        Me.txt_nc2.Location = New System.Drawing.Point(367, 61)
        Me.txt_nc2.MaxLength = 15
        Me.txt_nc2.Multiline = True
        Me.txt_nc2.Name = "txt_nc2"
        Me.txt_nc2.ReadOnly = True
        Me.txt_nc2.Size = New System.Drawing.Size(40, 24)
        Me.txt_nc2.TabIndex = 1130
        Me.txt_nc2.Text = "0,00"
        Me.txt_nc2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txt_nc2.Visible = False
        '
        'Txt_TransferenciaUSD2
        '
        Me.Txt_TransferenciaUSD2.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_TransferenciaUSD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TransferenciaUSD2.ForeColor = System.Drawing.Color.Red
        Me.Txt_TransferenciaUSD2.Location = New System.Drawing.Point(473, 203)
        Me.Txt_TransferenciaUSD2.MaxLength = 15
        Me.Txt_TransferenciaUSD2.Multiline = True
        Me.Txt_TransferenciaUSD2.Name = "Txt_TransferenciaUSD2"
        Me.Txt_TransferenciaUSD2.ReadOnly = True
        Me.Txt_TransferenciaUSD2.Size = New System.Drawing.Size(144, 24)
        Me.Txt_TransferenciaUSD2.TabIndex = 1128
        Me.Txt_TransferenciaUSD2.Tag = "D"
        Me.Txt_TransferenciaUSD2.Text = "0,00"
        Me.Txt_TransferenciaUSD2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Efectivo2
        '
        Me.Txt_Efectivo2.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_Efectivo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Efectivo2.ForeColor = System.Drawing.Color.Red
        Me.Txt_Efectivo2.Location = New System.Drawing.Point(473, 3)
        Me.Txt_Efectivo2.MaxLength = 15
        Me.Txt_Efectivo2.Multiline = True
        Me.Txt_Efectivo2.Name = "Txt_Efectivo2"
        Me.Txt_Efectivo2.ReadOnly = True
        Me.Txt_Efectivo2.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Efectivo2.TabIndex = 1124
        Me.Txt_Efectivo2.Tag = "D"
        Me.Txt_Efectivo2.Text = "0,00"
        Me.Txt_Efectivo2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_TarjCredito2
        '
        Me.Txt_TarjCredito2.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_TarjCredito2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TarjCredito2.ForeColor = System.Drawing.Color.Red
        Me.Txt_TarjCredito2.Location = New System.Drawing.Point(473, 128)
        Me.Txt_TarjCredito2.MaxLength = 15
        Me.Txt_TarjCredito2.Multiline = True
        Me.Txt_TarjCredito2.Name = "Txt_TarjCredito2"
        Me.Txt_TarjCredito2.ReadOnly = True
        Me.Txt_TarjCredito2.Size = New System.Drawing.Size(144, 24)
        Me.Txt_TarjCredito2.TabIndex = 1127
        Me.Txt_TarjCredito2.Tag = "D"
        Me.Txt_TarjCredito2.Text = "0,00"
        Me.Txt_TarjCredito2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_TarjetaUSD2
        '
        Me.Txt_TarjetaUSD2.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_TarjetaUSD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TarjetaUSD2.ForeColor = System.Drawing.Color.Red
        Me.Txt_TarjetaUSD2.Location = New System.Drawing.Point(473, 153)
        Me.Txt_TarjetaUSD2.MaxLength = 15
        Me.Txt_TarjetaUSD2.Multiline = True
        Me.Txt_TarjetaUSD2.Name = "Txt_TarjetaUSD2"
        Me.Txt_TarjetaUSD2.ReadOnly = True
        Me.Txt_TarjetaUSD2.Size = New System.Drawing.Size(144, 24)
        Me.Txt_TarjetaUSD2.TabIndex = 1125
        Me.Txt_TarjetaUSD2.Tag = "D"
        Me.Txt_TarjetaUSD2.Text = "0,00"
        Me.Txt_TarjetaUSD2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_TarjDebito2
        '
        Me.Txt_TarjDebito2.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_TarjDebito2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TarjDebito2.ForeColor = System.Drawing.Color.Red
        Me.Txt_TarjDebito2.Location = New System.Drawing.Point(473, 103)
        Me.Txt_TarjDebito2.MaxLength = 15
        Me.Txt_TarjDebito2.Multiline = True
        Me.Txt_TarjDebito2.Name = "Txt_TarjDebito2"
        Me.Txt_TarjDebito2.ReadOnly = True
        Me.Txt_TarjDebito2.Size = New System.Drawing.Size(144, 24)
        Me.Txt_TarjDebito2.TabIndex = 1126
        Me.Txt_TarjDebito2.Tag = "D"
        Me.Txt_TarjDebito2.Text = "0,00"
        Me.Txt_TarjDebito2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Transferencia2
        '
        Me.Txt_Transferencia2.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_Transferencia2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Transferencia2.ForeColor = System.Drawing.Color.Red
        Me.Txt_Transferencia2.Location = New System.Drawing.Point(473, 178)
        Me.Txt_Transferencia2.Multiline = True
        Me.Txt_Transferencia2.Name = "Txt_Transferencia2"
        Me.Txt_Transferencia2.ReadOnly = True
        Me.Txt_Transferencia2.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Transferencia2.TabIndex = 1129
        Me.Txt_Transferencia2.Tag = "D"
        Me.Txt_Transferencia2.Text = "0,00"
        Me.Txt_Transferencia2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_PagoNotaCred2
        '
        Me.Txt_PagoNotaCred2.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_PagoNotaCred2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_PagoNotaCred2.ForeColor = System.Drawing.Color.Red
        Me.Txt_PagoNotaCred2.Location = New System.Drawing.Point(473, 528)
        Me.Txt_PagoNotaCred2.MaxLength = 15
        Me.Txt_PagoNotaCred2.Multiline = True
        Me.Txt_PagoNotaCred2.Name = "Txt_PagoNotaCred2"
        Me.Txt_PagoNotaCred2.ReadOnly = True
        Me.Txt_PagoNotaCred2.Size = New System.Drawing.Size(144, 24)
        Me.Txt_PagoNotaCred2.TabIndex = 1163
        Me.Txt_PagoNotaCred2.Tag = "D"
        Me.Txt_PagoNotaCred2.Text = "0,00"
        Me.Txt_PagoNotaCred2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lnk_efectivo
        '
        Me.lnk_efectivo.AutoSize = True
        Me.lnk_efectivo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnk_efectivo.LinkColor = System.Drawing.Color.Red
        Me.lnk_efectivo.Location = New System.Drawing.Point(145, 11)
        Me.lnk_efectivo.Name = "lnk_efectivo"
        Me.lnk_efectivo.Size = New System.Drawing.Size(22, 13)
        Me.lnk_efectivo.TabIndex = 22
        Me.lnk_efectivo.TabStop = True
        Me.lnk_efectivo.Tag = "L"
        Me.lnk_efectivo.Text = "(0)"
        '
        'lnk_tarjUSD
        '
        Me.lnk_tarjUSD.AutoSize = True
        Me.lnk_tarjUSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnk_tarjUSD.LinkColor = System.Drawing.Color.Red
        Me.lnk_tarjUSD.Location = New System.Drawing.Point(145, 161)
        Me.lnk_tarjUSD.Name = "lnk_tarjUSD"
        Me.lnk_tarjUSD.Size = New System.Drawing.Size(22, 13)
        Me.lnk_tarjUSD.TabIndex = 28
        Me.lnk_tarjUSD.TabStop = True
        Me.lnk_tarjUSD.Tag = "L"
        Me.lnk_tarjUSD.Text = "(0)"
        '
        'lnk_tdeb
        '
        Me.lnk_tdeb.AutoSize = True
        Me.lnk_tdeb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnk_tdeb.LinkColor = System.Drawing.Color.Red
        Me.lnk_tdeb.Location = New System.Drawing.Point(145, 111)
        Me.lnk_tdeb.Name = "lnk_tdeb"
        Me.lnk_tdeb.Size = New System.Drawing.Size(22, 13)
        Me.lnk_tdeb.TabIndex = 26
        Me.lnk_tdeb.TabStop = True
        Me.lnk_tdeb.Tag = "L"
        Me.lnk_tdeb.Text = "(0)"
        '
        'lnk_tcred
        '
        Me.lnk_tcred.AutoSize = True
        Me.lnk_tcred.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnk_tcred.LinkColor = System.Drawing.Color.Red
        Me.lnk_tcred.Location = New System.Drawing.Point(145, 136)
        Me.lnk_tcred.Name = "lnk_tcred"
        Me.lnk_tcred.Size = New System.Drawing.Size(22, 13)
        Me.lnk_tcred.TabIndex = 27
        Me.lnk_tcred.TabStop = True
        Me.lnk_tcred.Tag = "L"
        Me.lnk_tcred.Text = "(0)"
        '
        'lnk_Dolares
        '
        Me.lnk_Dolares.AutoSize = True
        Me.lnk_Dolares.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnk_Dolares.LinkColor = System.Drawing.Color.Red
        Me.lnk_Dolares.Location = New System.Drawing.Point(145, 36)
        Me.lnk_Dolares.Name = "lnk_Dolares"
        Me.lnk_Dolares.Size = New System.Drawing.Size(22, 13)
        Me.lnk_Dolares.TabIndex = 23
        Me.lnk_Dolares.TabStop = True
        Me.lnk_Dolares.Tag = "L"
        Me.lnk_Dolares.Text = "(0)"
        '
        'lnk_transUSD
        '
        Me.lnk_transUSD.AutoSize = True
        Me.lnk_transUSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub
End Class
