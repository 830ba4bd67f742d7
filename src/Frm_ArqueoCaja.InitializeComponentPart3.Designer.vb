Partial Class Frm_ArqueoCaja
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        '
        'Lnk_Donaciones
        '
        Me.Lnk_Donaciones.TabStop = True
        Me.Lnk_Donaciones.Text = "(0)"
        '
        'Txt_Sobrante
        '
        Me.Txt_Sobrante.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_Sobrante.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Sobrante.Location = New System.Drawing.Point(195, 211)
        Me.Txt_Sobrante.MaxLength = 15
        Me.Txt_Sobrante.Multiline = True
        Me.Txt_Sobrante.Name = "Txt_Sobrante"
        Me.Txt_Sobrante.ReadOnly = True
        Me.Txt_Sobrante.Size = New System.Drawing.Size(131, 24)
        Me.Txt_Sobrante.TabIndex = 1325
        Me.Txt_Sobrante.Text = "0,00"
        Me.Txt_Sobrante.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_Sobrantes
        '
        Me.Lbl_Sobrantes.AutoSize = True
        Me.Lbl_Sobrantes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Sobrantes.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_Sobrantes.Location = New System.Drawing.Point(7, 219)
        Me.Lbl_Sobrantes.Name = "Lbl_Sobrantes"
        Me.Lbl_Sobrantes.Size = New System.Drawing.Size(121, 13)
        Me.Lbl_Sobrantes.TabIndex = 1326
        Me.Lbl_Sobrantes.Text = "Sobrante en vueltos"
        '
        'Lnk_VueltoMerchant
        '
        Me.Lnk_VueltoMerchant.AutoSize = True
        Me.Lnk_VueltoMerchant.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lnk_VueltoMerchant.LinkColor = System.Drawing.Color.Red
        Me.Lnk_VueltoMerchant.Location = New System.Drawing.Point(164, 192)
        Me.Lnk_VueltoMerchant.Name = "Lnk_VueltoMerchant"
        Me.Lnk_VueltoMerchant.Size = New System.Drawing.Size(22, 13)
        Me.Lnk_VueltoMerchant.TabIndex = 1327
        Me.Lnk_VueltoMerchant.TabStop = True
        Me.Lnk_VueltoMerchant.Text = "(0)"
        '
        'Txt_VueltoPagoMovil
        '
        Me.Txt_VueltoPagoMovil.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_VueltoPagoMovil.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_VueltoPagoMovil.Location = New System.Drawing.Point(195, 161)
        Me.Txt_VueltoPagoMovil.MaxLength = 15
        Me.Txt_VueltoPagoMovil.Multiline = True
        Me.Txt_VueltoPagoMovil.Name = "Txt_VueltoPagoMovil"
        Me.Txt_VueltoPagoMovil.ReadOnly = True
        Me.Txt_VueltoPagoMovil.Size = New System.Drawing.Size(131, 24)
        Me.Txt_VueltoPagoMovil.TabIndex = 1322
        Me.Txt_VueltoPagoMovil.Text = "0,00"
        Me.Txt_VueltoPagoMovil.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_VueltoPagoMovil
        '
        Me.Lbl_VueltoPagoMovil.AutoSize = True
        Me.Lbl_VueltoPagoMovil.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_VueltoPagoMovil.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_VueltoPagoMovil.Location = New System.Drawing.Point(7, 169)
        Me.Lbl_VueltoPagoMovil.Name = "Lbl_VueltoPagoMovil"
        Me.Lbl_VueltoPagoMovil.Size = New System.Drawing.Size(110, 13)
        Me.Lbl_VueltoPagoMovil.TabIndex = 1323
        Me.Lbl_VueltoPagoMovil.Text = "Vuelto Pago Móvil"
        '
        'Lnk_VueltoPagoM
        '
        Me.Lnk_VueltoPagoM.AutoSize = True
        Me.Lnk_VueltoPagoM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lnk_VueltoPagoM.LinkColor = System.Drawing.Color.Red
        Me.Lnk_VueltoPagoM.Location = New System.Drawing.Point(164, 169)
        Me.Lnk_VueltoPagoM.Name = "Lnk_VueltoPagoM"
        Me.Lnk_VueltoPagoM.Size = New System.Drawing.Size(22, 13)
        Me.Lnk_VueltoPagoM.TabIndex = 1324
        Me.Lnk_VueltoPagoM.TabStop = True
        Me.Lnk_VueltoPagoM.Text = "(0)"
        '
        'Txt_VueltoTransferenciaOM
        '
        Me.Txt_VueltoTransferenciaOM.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_VueltoTransferenciaOM.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_VueltoTransferenciaOM.Location = New System.Drawing.Point(195, 136)
        Me.Txt_VueltoTransferenciaOM.MaxLength = 15
        Me.Txt_VueltoTransferenciaOM.Multiline = True
        Me.Txt_VueltoTransferenciaOM.Name = "Txt_VueltoTransferenciaOM"
        Me.Txt_VueltoTransferenciaOM.ReadOnly = True
        Me.Txt_VueltoTransferenciaOM.Size = New System.Drawing.Size(131, 24)
        Me.Txt_VueltoTransferenciaOM.TabIndex = 1319
        Me.Txt_VueltoTransferenciaOM.Text = "0,00"
        Me.Txt_VueltoTransferenciaOM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_VueltoTransfOM
        '
        Me.Lbl_VueltoTransfOM.AutoSize = True
        Me.Lbl_VueltoTransfOM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_VueltoTransfOM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_VueltoTransfOM.Location = New System.Drawing.Point(7, 144)
        Me.Lbl_VueltoTransfOM.Name = "Lbl_VueltoTransfOM"
        Me.Lbl_VueltoTransfOM.Size = New System.Drawing.Size(148, 13)
        Me.Lbl_VueltoTransfOM.TabIndex = 1320
        Me.Lbl_VueltoTransfOM.Text = "Vuelto Transferencia OM"
        '
        'Lnk_VueltoTransfOM
        '
        Me.Lnk_VueltoTransfOM.AutoSize = True
        Me.Lnk_VueltoTransfOM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lnk_VueltoTransfOM.LinkColor = System.Drawing.Color.Red
        Me.Lnk_VueltoTransfOM.Location = New System.Drawing.Point(164, 144)
        Me.Lnk_VueltoTransfOM.Name = "Lnk_VueltoTransfOM"
        Me.Lnk_VueltoTransfOM.Size = New System.Drawing.Size(22, 13)
        Me.Lnk_VueltoTransfOM.TabIndex = 1321
        Me.Lnk_VueltoTransfOM.TabStop = True
        Me.Lnk_VueltoTransfOM.Text = "(0)"
        '
        'Txt_VueltoTransferencia
        '
        Me.Txt_VueltoTransferencia.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_VueltoTransferencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_VueltoTransferencia.Location = New System.Drawing.Point(195, 111)
        Me.Txt_VueltoTransferencia.MaxLength = 15
        Me.Txt_VueltoTransferencia.Multiline = True
        Me.Txt_VueltoTransferencia.Name = "Txt_VueltoTransferencia"
        Me.Txt_VueltoTransferencia.ReadOnly = True
        Me.Txt_VueltoTransferencia.Size = New System.Drawing.Size(131, 24)
        Me.Txt_VueltoTransferencia.TabIndex = 1316
        Me.Txt_VueltoTransferencia.Text = "0,00"
        Me.Txt_VueltoTransferencia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_VueltoTransf
        '
        Me.Lbl_VueltoTransf.AutoSize = True
        Me.Lbl_VueltoTransf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_VueltoTransf.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_VueltoTransf.Location = New System.Drawing.Point(7, 119)
        Me.Lbl_VueltoTransf.Name = "Lbl_VueltoTransf"
        Me.Lbl_VueltoTransf.Size = New System.Drawing.Size(125, 13)
        Me.Lbl_VueltoTransf.TabIndex = 1317
        Me.Lbl_VueltoTransf.Text = "Vuelto Transferencia"
        '
        'Lnk_VueltoTranf
        '
        Me.Lnk_VueltoTranf.AutoSize = True
        Me.Lnk_VueltoTranf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lnk_VueltoTranf.LinkColor = System.Drawing.Color.Red
        Me.Lnk_VueltoTranf.Location = New System.Drawing.Point(164, 119)
        Me.Lnk_VueltoTranf.Name = "Lnk_VueltoTranf"
        Me.Lnk_VueltoTranf.Size = New System.Drawing.Size(22, 13)
        Me.Lnk_VueltoTranf.TabIndex = 1318
        Me.Lnk_VueltoTranf.TabStop = True
        Me.Lnk_VueltoTranf.Text = "(0)"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.White
        Me.Label36.Location = New System.Drawing.Point(795, 4)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(64, 18)
        Me.Label36.TabIndex = 1238
        Me.Label36.Text = "Vueltos"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.White
        Me.Label37.Location = New System.Drawing.Point(769, 376)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(132, 18)
        Me.Label37.TabIndex = 1239
        Me.Label37.Text = "Cierre Teórico Z"
        '
        'Txt_IGTF
        '
        Me.Txt_IGTF.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_IGTF.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_IGTF.Location = New System.Drawing.Point(181, 653)
        Me.Txt_IGTF.MaxLength = 15
        Me.Txt_IGTF.Multiline = True
        Me.Txt_IGTF.Name = "Txt_IGTF"
        Me.Txt_IGTF.ReadOnly = True
        Me.Txt_IGTF.Size = New System.Drawing.Size(144, 24)
        Me.Txt_IGTF.TabIndex = 1240
        Me.Txt_IGTF.Tag = "T"
        Me.Txt_IGTF.Text = "0,00"
        Me.Txt_IGTF.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_IGTF
        '
        Me.Lbl_IGTF.AutoSize = True
        Me.Lbl_IGTF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_IGTF.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_IGTF.Location = New System.Drawing.Point(3, 663)
        Me.Lbl_IGTF.Name = "Lbl_IGTF"
        Me.Lbl_IGTF.Size = New System.Drawing.Size(35, 13)
        Me.Lbl_IGTF.TabIndex = 1241
        Me.Lbl_IGTF.Text = "IGTF"
        '
        'Lnk_IGTF
        '
        Me.Lnk_IGTF.AutoSize = True
        Me.Lnk_IGTF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lnk_IGTF.LinkColor = System.Drawing.Color.Red
        Me.Lnk_IGTF.Location = New System.Drawing.Point(145, 660)
        Me.Lnk_IGTF.Name = "Lnk_IGTF"
        Me.Lnk_IGTF.Size = New System.Drawing.Size(22, 13)
        Me.Lnk_IGTF.TabIndex = 1242
        Me.Lnk_IGTF.TabStop = True
        Me.Lnk_IGTF.Tag = "L"
        Me.Lnk_IGTF.Text = "(0)"
        '
        'Txt_IGTF2
        '
        Me.Txt_IGTF2.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_IGTF2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_IGTF2.ForeColor = System.Drawing.Color.Red
        Me.Txt_IGTF2.Location = New System.Drawing.Point(473, 653)
        Me.Txt_IGTF2.MaxLength = 15
        Me.Txt_IGTF2.Multiline = True
        Me.Txt_IGTF2.Name = "Txt_IGTF2"
        Me.Txt_IGTF2.ReadOnly = True
        Me.Txt_IGTF2.Size = New System.Drawing.Size(144, 24)
        Me.Txt_IGTF2.TabIndex = 1246
        Me.Txt_IGTF2.Tag = "D"
        Me.Txt_IGTF2.Text = "0,00"
        Me.Txt_IGTF2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_IGTF1
        '
        Me.Txt_IGTF1.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_IGTF1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_IGTF1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_IGTF1.Location = New System.Drawing.Point(327, 653)
        Me.Txt_IGTF1.MaxLength = 20
        Me.Txt_IGTF1.Multiline = True
        Me.Txt_IGTF1.Name = "Txt_IGTF1"
        Me.Txt_IGTF1.ReadOnly = True
        Me.Txt_IGTF1.Size = New System.Drawing.Size(144, 24)
        Me.Txt_IGTF1.TabIndex = 1243
        Me.Txt_IGTF1.Tag = "A"
        Me.Txt_IGTF1.Text = "0,00"
        Me.Txt_IGTF1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lnk_pagoMovil
        '
        Me.Lnk_pagoMovil.AutoSize = True
        Me.Lnk_pagoMovil.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lnk_pagoMovil.LinkColor = System.Drawing.Color.Red
        Me.Lnk_pagoMovil.Location = New System.Drawing.Point(145, 286)
        Me.Lnk_pagoMovil.Name = "Lnk_pagoMovil"
        Me.Lnk_pagoMovil.Size = New System.Drawing.Size(22, 13)
        Me.Lnk_pagoMovil.TabIndex = 1398
        Me.Lnk_pagoMovil.TabStop = True
        Me.Lnk_pagoMovil.Tag = "L"
        Me.Lnk_pagoMovil.Text = "(0)"
        '
        'Txt_PagoMovil2
        '
        Me.Txt_PagoMovil2.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_PagoMovil2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_PagoMovil2.ForeColor = System.Drawing.Color.Red
        Me.Txt_PagoMovil2.Location = New System.Drawing.Point(473, 278)
        Me.Txt_PagoMovil2.MaxLength = 15
        Me.Txt_PagoMovil2.Multiline = True
        Me.Txt_PagoMovil2.Name = "Txt_PagoMovil2"
        Me.Txt_PagoMovil2.ReadOnly = True
        Me.Txt_PagoMovil2.Size = New System.Drawing.Size(144, 24)
        Me.Txt_PagoMovil2.TabIndex = 1397
        Me.Txt_PagoMovil2.Tag = "D"
        Me.Txt_PagoMovil2.Text = "0,00"
        Me.Txt_PagoMovil2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_PagoMovil1
        '
        Me.Txt_PagoMovil1.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_PagoMovil1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_PagoMovil1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_PagoMovil1.Location = New System.Drawing.Point(327, 278)
        Me.Txt_PagoMovil1.MaxLength = 20
        Me.Txt_PagoMovil1.Multiline = True
        Me.Txt_PagoMovil1.Name = "Txt_PagoMovil1"
        Me.Txt_PagoMovil1.ReadOnly = True
        Me.Txt_PagoMovil1.Size = New System.Drawing.Size(144, 24)
        Me.Txt_PagoMovil1.TabIndex = 1394
        Me.Txt_PagoMovil1.Tag = "A"
        Me.Txt_PagoMovil1.Text = "0,00"
        Me.Txt_PagoMovil1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_PagoMovil
        '
        Me.Lbl_PagoMovil.AutoSize = True
        Me.Lbl_PagoMovil.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_PagoMovil.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_PagoMovil.Location = New System.Drawing.Point(4, 286)
        Me.Lbl_PagoMovil.Name = "Lbl_PagoMovil"
        Me.Lbl_PagoMovil.Size = New System.Drawing.Size(70, 13)
        Me.Lbl_PagoMovil.TabIndex = 1396
        Me.Lbl_PagoMovil.Text = "Pago Móvil"
        '
        'Txt_PagoMovil
        '
        Me.Txt_PagoMovil.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_PagoMovil.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_PagoMovil.ForeColor = System.Drawing.Color.Black
        Me.Txt_PagoMovil.Location = New System.Drawing.Point(181, 278)
        Me.Txt_PagoMovil.MaxLength = 15
        Me.Txt_PagoMovil.Multiline = True
        Me.Txt_PagoMovil.Name = "Txt_PagoMovil"
        Me.Txt_PagoMovil.ReadOnly = True
        Me.Txt_PagoMovil.Size = New System.Drawing.Size(144, 24)
        Me.Txt_PagoMovil.TabIndex = 1395
        Me.Txt_PagoMovil.Tag = "T"
        Me.Txt_PagoMovil.Text = "0,00"
        Me.Txt_PagoMovil.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lnk_megaSoft
        '
        Me.lnk_megaSoft.AutoSize = True
        Me.lnk_megaSoft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnk_megaSoft.LinkColor = System.Drawing.Color.Red
        Me.lnk_megaSoft.Location = New System.Drawing.Point(145, 261)
        Me.lnk_megaSoft.Name = "lnk_megaSoft"
        Me.lnk_megaSoft.Size = New System.Drawing.Size(22, 13)
        Me.lnk_megaSoft.TabIndex = 1393
        Me.lnk_megaSoft.TabStop = True
        Me.lnk_megaSoft.Tag = "L"
        Me.lnk_megaSoft.Text = "(0)"
        '
        'Txt_Megasoft2
        '
        Me.Txt_Megasoft2.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_Megasoft2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Megasoft2.ForeColor = System.Drawing.Color.Red
        Me.Txt_Megasoft2.Location = New System.Drawing.Point(473, 253)
        Me.Txt_Megasoft2.MaxLength = 15
        Me.Txt_Megasoft2.Multiline = True
        Me.Txt_Megasoft2.Name = "Txt_Megasoft2"
        Me.Txt_Megasoft2.ReadOnly = True
        Me.Txt_Megasoft2.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Megasoft2.TabIndex = 1392
        Me.Txt_Megasoft2.Tag = "D"
        Me.Txt_Megasoft2.Text = "0,00"
        Me.Txt_Megasoft2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Megasoft1
        '
        Me.Txt_Megasoft1.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_Megasoft1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Megasoft1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_Megasoft1.Location = New System.Drawing.Point(327, 253)
        Me.Txt_Megasoft1.MaxLength = 20
        Me.Txt_Megasoft1.Multiline = True
        Me.Txt_Megasoft1.Name = "Txt_Megasoft1"
        Me.Txt_Megasoft1.ReadOnly = True
        Me.Txt_Megasoft1.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Megasoft1.TabIndex = 1389
        Me.Txt_Megasoft1.Tag = "A"
        Me.Txt_Megasoft1.Text = "0,00"
        Me.Txt_Megasoft1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_TransferanciaMerchant
        '
        Me.Lbl_TransferanciaMerchant.AutoSize = True
        Me.Lbl_TransferanciaMerchant.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_TransferanciaMerchant.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_TransferanciaMerchant.Location = New System.Drawing.Point(4, 261)
        Me.Lbl_TransferanciaMerchant.Name = "Lbl_TransferanciaMerchant"
        Me.Lbl_TransferanciaMerchant.Size = New System.Drawing.Size(142, 13)
        Me.Lbl_TransferanciaMerchant.TabIndex = 1391
        Me.Lbl_TransferanciaMerchant.Text = "Transferencia Merchant"
        '
        'Txt_Megasoft
        '
        Me.Txt_Megasoft.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_Megasoft.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Megasoft.ForeColor = System.Drawing.Color.Black
        Me.Txt_Megasoft.Location = New System.Drawing.Point(181, 253)
        Me.Txt_Megasoft.MaxLength = 15
        Me.Txt_Megasoft.Multiline = True
        Me.Txt_Megasoft.Name = "Txt_Megasoft"
        Me.Txt_Megasoft.ReadOnly = True
        Me.Txt_Megasoft.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Megasoft.TabIndex = 1390
        Me.Txt_Megasoft.Tag = "T"
        Me.Txt_Megasoft.Text = "0,00"
        Me.Txt_Megasoft.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lnk_merchant
        '
        Me.lnk_merchant.AutoSize = True
        Me.lnk_merchant.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnk_merchant.LinkColor = System.Drawing.Color.Red
        Me.lnk_merchant.Location = New System.Drawing.Point(145, 236)
        Me.lnk_merchant.Name = "lnk_merchant"
        Me.lnk_merchant.Size = New System.Drawing.Size(22, 13)
        Me.lnk_merchant.TabIndex = 1388
        Me.lnk_merchant.TabStop = True
        Me.lnk_merchant.Tag = "L"
        Me.lnk_merchant.Text = "(0)"
        '
        'Txt_Merchant2
        '
        Me.Txt_Merchant2.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_Merchant2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Merchant2.ForeColor = System.Drawing.Color.Red
        Me.Txt_Merchant2.Location = New System.Drawing.Point(473, 228)
        Me.Txt_Merchant2.MaxLength = 15
        Me.Txt_Merchant2.Multiline = True
        Me.Txt_Merchant2.Name = "Txt_Merchant2"
        Me.Txt_Merchant2.ReadOnly = True
        Me.Txt_Merchant2.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Merchant2.TabIndex = 1387
        Me.Txt_Merchant2.Tag = "D"
        Me.Txt_Merchant2.Text = "0,00"
        Me.Txt_Merchant2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Merchant1
        '
        Me.Txt_Merchant1.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_Merchant1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Merchant1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_Merchant1.Location = New System.Drawing.Point(327, 228)
        Me.Txt_Merchant1.MaxLength = 20
        Me.Txt_Merchant1.Multiline = True
        Me.Txt_Merchant1.Name = "Txt_Merchant1"
        Me.Txt_Merchant1.ReadOnly = True
        Me.Txt_Merchant1.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Merchant1.TabIndex = 1384
        Me.Txt_Merchant1.Tag = "A"
        Me.Txt_Merchant1.Text = "0,00"
        Me.Txt_Merchant1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_Merchant
        '
        Me.Lbl_Merchant.AutoSize = True
        Me.Lbl_Merchant.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Merchant.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_Merchant.Location = New System.Drawing.Point(4, 236)
        Me.Lbl_Merchant.Name = "Lbl_Merchant"
        Me.Lbl_Merchant.Size = New System.Drawing.Size(60, 13)
        Me.Lbl_Merchant.TabIndex = 1386
        Me.Lbl_Merchant.Text = "Merchant"
        '
        'Txt_Merchant
        '
        Me.Txt_Merchant.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_Merchant.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Merchant.ForeColor = System.Drawing.Color.Black
        Me.Txt_Merchant.Location = New System.Drawing.Point(181, 228)
        Me.Txt_Merchant.MaxLength = 15
        Me.Txt_Merchant.Multiline = True
        Me.Txt_Merchant.Name = "Txt_Merchant"
        Me.Txt_Merchant.ReadOnly = True
        Me.Txt_Merchant.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Merchant.TabIndex = 1385
        Me.Txt_Merchant.Tag = "T"
        Me.Txt_Merchant.Text = "0,00"
        Me.Txt_Merchant.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmb_Moneda
        '
        Me.cmb_Moneda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Moneda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_Moneda.FormattingEnabled = True
        Me.cmb_Moneda.Location = New System.Drawing.Point(933, 24)
        Me.cmb_Moneda.Name = "cmb_Moneda"
        Me.cmb_Moneda.Size = New System.Drawing.Size(61, 21)
        Me.cmb_Moneda.TabIndex = 1399
        '
        'Lbl_MonedaVisualizacion
        '
        Me.Lbl_MonedaVisualizacion.AutoSize = True
        Me.Lbl_MonedaVisualizacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_MonedaVisualizacion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_MonedaVisualizacion.Location = New System.Drawing.Point(797, 30)
        Me.Lbl_MonedaVisualizacion.Name = "Lbl_MonedaVisualizacion"
        Me.Lbl_MonedaVisualizacion.Size = New System.Drawing.Size(130, 13)
        Me.Lbl_MonedaVisualizacion.TabIndex = 1400
        Me.Lbl_MonedaVisualizacion.Text = "Moneda Visualización"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btn_merchant)
        Me.Panel2.Controls.Add(Me.Btn_Calculadora)
        Me.Panel2.Controls.Add(Me.Btn_Opciones)
        Me.Panel2.Controls.Add(Me.btn_abrirGaveta)
        Me.Panel2.Controls.Add(Me.Btn_Salir)
        Me.Panel2.Controls.Add(Me.Btn_Guardar)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 610)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1008, 77)
        Me.Panel2.TabIndex = 1413
        '
        'btn_merchant
        '
        Me.btn_merchant.Anchor = System.Windows.Forms.AnchorStyles.None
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
        Me.btn_merchant.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.btn_merchant.Location = New System.Drawing.Point(635, 5)
        Me.btn_merchant.MaximumSize = New System.Drawing.Size(150, 68)
        Me.btn_merchant.MinimumSize = New System.Drawing.Size(150, 68)
        Me.btn_merchant.Name = "btn_merchant"
        Me.btn_merchant.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_merchant.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_merchant.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_merchant.ShortcutText = "F10"
        Me.btn_merchant.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_merchant.ShowShortcut = True
        Me.btn_merchant.Size = New System.Drawing.Size(150, 68)
        Me.btn_merchant.TabIndex = 1171
        Me.btn_merchant.Text = "Merchant"
        Me.btn_merchant.TextColor = System.Drawing.Color.Empty
        Me.btn_merchant.TextColorChecked = System.Drawing.Color.White
        Me.btn_merchant.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_merchant.TextColorHover = System.Drawing.Color.Empty
        Me.btn_merchant.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_merchant.UseVisualStyleBackColor = False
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
        Me.Btn_Calculadora.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_Calculadora.Location = New System.Drawing.Point(479, 5)
        Me.Btn_Calculadora.MaximumSize = New System.Drawing.Size(150, 68)
        Me.Btn_Calculadora.MinimumSize = New System.Drawing.Size(150, 68)
        Me.Btn_Calculadora.Name = "Btn_Calculadora"
        Me.Btn_Calculadora.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Calculadora.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Calculadora.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Calculadora.ShortcutText = "F9"
        Me.Btn_Calculadora.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Calculadora.ShowShortcut = True
        Me.Btn_Calculadora.Size = New System.Drawing.Size(150, 68)
        Me.Btn_Calculadora.TabIndex = 1170
        Me.Btn_Calculadora.Text = "Calculadora"
        Me.Btn_Calculadora.TextColor = System.Drawing.Color.Empty
        Me.Btn_Calculadora.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Calculadora.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Calculadora.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Calculadora.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Calculadora.UseVisualStyleBackColor = False
        '
        'Btn_Opciones
        '
        Me.Btn_Opciones.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Opciones.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Opciones.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Opciones.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Opciones.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Opciones.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Opciones.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Opciones.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Opciones.BorderRadius = 20
        Me.Btn_Opciones.BorderSize = 1
        Me.Btn_Opciones.ButtonImage = My.Resources.Resources.Opciones
        Me.Btn_Opciones.Checked = False
        Me.Btn_Opciones.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Opciones.FlatAppearance.BorderSize = 0
        Me.Btn_Opciones.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Opciones.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Opciones.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Opciones.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Opciones.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_Opciones.Location = New System.Drawing.Point(323, 5)
        Me.Btn_Opciones.MaximumSize = New System.Drawing.Size(150, 68)
        Me.Btn_Opciones.MinimumSize = New System.Drawing.Size(150, 68)
        Me.Btn_Opciones.Name = "Btn_Opciones"
        Me.Btn_Opciones.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Opciones.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Opciones.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Opciones.ShortcutText = "F3"
        Me.Btn_Opciones.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Opciones.ShowShortcut = True
        Me.Btn_Opciones.Size = New System.Drawing.Size(150, 68)
        Me.Btn_Opciones.TabIndex = 1169
        Me.Btn_Opciones.Text = "Opciones" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " (Reporte X)"
        Me.Btn_Opciones.TextColor = System.Drawing.Color.Empty
        Me.Btn_Opciones.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Opciones.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Opciones.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Opciones.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Opciones.UseVisualStyleBackColor = False
        '
        'btn_abrirGaveta
        '
        Me.btn_abrirGaveta.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_abrirGaveta.BackColor = System.Drawing.Color.Transparent
        Me.btn_abrirGaveta.BackgroundColor = System.Drawing.Color.White
        Me.btn_abrirGaveta.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_abrirGaveta.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_abrirGaveta.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_abrirGaveta.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_abrirGaveta.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_abrirGaveta.BorderRadius = 20
        Me.btn_abrirGaveta.BorderSize = 1
        Me.btn_abrirGaveta.ButtonImage = My.Resources.Resources.Autorizacion2
        Me.btn_abrirGaveta.Checked = False
        Me.btn_abrirGaveta.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_abrirGaveta.FlatAppearance.BorderSize = 0
        Me.btn_abrirGaveta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_abrirGaveta.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_abrirGaveta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_abrirGaveta.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_abrirGaveta.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.btn_abrirGaveta.Location = New System.Drawing.Point(168, 4)
        Me.btn_abrirGaveta.MaximumSize = New System.Drawing.Size(150, 68)
        Me.btn_abrirGaveta.MinimumSize = New System.Drawing.Size(150, 68)
        Me.btn_abrirGaveta.Name = "btn_abrirGaveta"
        Me.btn_abrirGaveta.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_abrirGaveta.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_abrirGaveta.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_abrirGaveta.ShortcutText = "F11"
        Me.btn_abrirGaveta.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_abrirGaveta.ShowShortcut = True
        Me.btn_abrirGaveta.Size = New System.Drawing.Size(150, 68)
        Me.btn_abrirGaveta.TabIndex = 1167
        Me.btn_abrirGaveta.Text = "Abrir Gaveta"
        Me.btn_abrirGaveta.TextColor = System.Drawing.Color.Empty
        Me.btn_abrirGaveta.TextColorChecked = System.Drawing.Color.White
        Me.btn_abrirGaveta.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_abrirGaveta.TextColorHover = System.Drawing.Color.Empty
        Me.btn_abrirGaveta.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_abrirGaveta.UseVisualStyleBackColor = False
        '
        'Btn_Salir
        '
        Me.Btn_Salir.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Salir.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Salir.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Salir.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Salir.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Salir.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Salir.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Salir.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Salir.BorderRadius = 20
        Me.Btn_Salir.BorderSize = 1
        Me.Btn_Salir.ButtonImage = My.Resources.Resources.Cancelar
        Me.Btn_Salir.Checked = False
        Me.Btn_Salir.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Salir.FlatAppearance.BorderSize = 0
        Me.Btn_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Salir.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Salir.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Salir.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Salir.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_Salir.Location = New System.Drawing.Point(791, 6)
        Me.Btn_Salir.MaximumSize = New System.Drawing.Size(150, 68)
        Me.Btn_Salir.MinimumSize = New System.Drawing.Size(150, 68)
        Me.Btn_Salir.Name = "Btn_Salir"
        Me.Btn_Salir.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Salir.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Salir.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Salir.ShortcutText = "ESC"
        Me.Btn_Salir.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Salir.ShowShortcut = True
        Me.Btn_Salir.Size = New System.Drawing.Size(150, 68)
        Me.Btn_Salir.TabIndex = 1168
        Me.Btn_Salir.Text = "Cancelar"
        Me.Btn_Salir.TextColor = System.Drawing.Color.Empty
        Me.Btn_Salir.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Salir.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Salir.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Salir.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Salir.UseVisualStyleBackColor = False
        '
        'Btn_Guardar
        '
        Me.Btn_Guardar.Anchor = System.Windows.Forms.AnchorStyles.None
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
        Me.Btn_Guardar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Guardar.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_Guardar.Location = New System.Drawing.Point(12, 4)
        Me.Btn_Guardar.MaximumSize = New System.Drawing.Size(150, 68)
        Me.Btn_Guardar.MinimumSize = New System.Drawing.Size(150, 68)
        Me.Btn_Guardar.Name = "Btn_Guardar"
        Me.Btn_Guardar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Guardar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Guardar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Guardar.ShortcutText = "F2"
        Me.Btn_Guardar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Guardar.ShowShortcut = True
        Me.Btn_Guardar.Size = New System.Drawing.Size(150, 68)
        Me.Btn_Guardar.TabIndex = 1166
        Me.Btn_Guardar.Text = "Cerrar Caja " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Corte Z)"
        Me.Btn_Guardar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Guardar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Guardar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Guardar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Guardar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Guardar.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Chk_Alterna)
        Me.Panel3.Controls.Add(Me.Lbl_CantFactCred)
        Me.Panel3.Controls.Add(Me.Txt_TotalFactCredito)
        Me.Panel3.Controls.Add(Me.Label21)
        Me.Panel3.Controls.Add(Me.Lbl_MonedaVisualizacion)
        Me.Panel3.Controls.Add(Me.Lnk_MontoApertura)
        Me.Panel3.Controls.Add(Me.cmb_Moneda)
        Me.Panel3.Controls.Add(Me.Txt_MontoApertura)
        Me.Panel3.Controls.Add(Me.Lbl_MontoApertura)
        Me.Panel3.Controls.Add(Me.Lbl_NumCierre)
        Me.Panel3.Controls.Add(Me.Txt_facturas)
        Me.Panel3.Controls.Add(Me.Lbl_CantFactCont)
        Me.Panel3.Controls.Add(Me.Txt_nc)
        Me.Panel3.Controls.Add(Me.Lbl_CantNC)
        Me.Panel3.Controls.Add(Me.Lbl_ReintDifPagoNC)
        Me.Panel3.Controls.Add(Me.Txt_ReiPagoNC)
        Me.Panel3.Controls.Add(Me.lnk_ReiPagoNC)
        Me.Panel3.Controls.Add(Me.Txt_OM)
        Me.Panel3.Controls.Add(Me.Lbl_OM)
        Me.Panel3.Controls.Add(Me.Lnk_OM)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1008, 78)
        Me.Panel3.TabIndex = 1414
        '
        'Chk_Alterna
        '
        Me.Chk_Alterna.AutoSize = True
        Me.Chk_Alterna.BackColor = System.Drawing.Color.White
        Me.Chk_Alterna.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Chk_Alterna.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Chk_Alterna.ForeColor = System.Drawing.Color.Red
        Me.Chk_Alterna.Location = New System.Drawing.Point(798, 50)
        Me.Chk_Alterna.Name = "Chk_Alterna"
        Me.Chk_Alterna.Size = New System.Drawing.Size(79, 21)
        Me.Chk_Alterna.TabIndex = 1414
        Me.Chk_Alterna.Text = "Alterna"
        Me.Chk_Alterna.UseVisualStyleBackColor = False
        Me.Chk_Alterna.Visible = False
        '
        'Lbl_CantFactCred
        '
        Me.Lbl_CantFactCred.AutoSize = True
        Me.Lbl_CantFactCred.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_CantFactCred.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_CantFactCred.Location = New System.Drawing.Point(28, 58)
        Me.Lbl_CantFactCred.Name = "Lbl_CantFactCred"
        Me.Lbl_CantFactCred.Size = New System.Drawing.Size(76, 13)
        Me.Lbl_CantFactCred.TabIndex = 1413
        Me.Lbl_CantFactCred.Text = "Fact.Crédito"
        '
        'Txt_TotalFactCredito
        '
        Me.Txt_TotalFactCredito.BackColor = System.Drawing.Color.White
        Me.Txt_TotalFactCredito.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TotalFactCredito.Location = New System.Drawing.Point(117, 50)
        Me.Txt_TotalFactCredito.MaxLength = 15
        Me.Txt_TotalFactCredito.Multiline = True
        Me.Txt_TotalFactCredito.Name = "Txt_TotalFactCredito"
        Me.Txt_TotalFactCredito.ReadOnly = True
        Me.Txt_TotalFactCredito.Size = New System.Drawing.Size(91, 24)
        Me.Txt_TotalFactCredito.TabIndex = 1412
        Me.Txt_TotalFactCredito.TabStop = False
        Me.Txt_TotalFactCredito.Text = "0"
        Me.Txt_TotalFactCredito.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lnk_MontoApertura
        '
        Me.Lnk_MontoApertura.AutoSize = True
        Me.Lnk_MontoApertura.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lnk_MontoApertura.LinkColor = System.Drawing.Color.Red
        Me.Lnk_MontoApertura.Location = New System.Drawing.Point(575, 58)
        Me.Lnk_MontoApertura.Name = "Lnk_MontoApertura"
        Me.Lnk_MontoApertura.Size = New System.Drawing.Size(20, 13)
        Me.Lnk_MontoApertura.TabIndex = 1411
        Me.Lnk_MontoApertura.TabStop = True
        Me.Lnk_MontoApertura.Text = "(*)"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.Txt_PagoPtosFidelidad2)
        Me.Panel1.Controls.Add(Me.Txt_PagoPtosFidelidad1)
        Me.Panel1.Controls.Add(Me.Txt_PagoPtosFidelidad)
        Me.Panel1.Controls.Add(Me.Lbl_PagoPtosFidelidad)
        Me.Panel1.Controls.Add(Me.Lnk_PagoPtosFidelidad)
        Me.Panel1.Controls.Add(Me.Lnk_BioPago)
        Me.Panel1.Controls.Add(Me.Txt_BioPago2)
        Me.Panel1.Controls.Add(Me.Txt_BioPago1)
        Me.Panel1.Controls.Add(Me.Lbl_BioPago)
        Me.Panel1.Controls.Add(Me.Txt_BioPago)
        Me.Panel1.Controls.Add(Me.Txt_OtrasFormasPago2)
        Me.Panel1.Controls.Add(Me.Txt_OtrasFormasPago1)
        Me.Panel1.Controls.Add(Me.Txt_OtrasFormasPago)
        Me.Panel1.Controls.Add(Me.Lbl_OtrasFormasPago)
        Me.Panel1.Controls.Add(Me.Lnk_OtrasFormasPago)
        Me.Panel1.Controls.Add(Me.Txt_BeneficioCorporativo2)
        Me.Panel1.Controls.Add(Me.Txt_BeneficioCorporativo1)
        Me.Panel1.Controls.Add(Me.Txt_BeneficioCorporativo)
        Me.Panel1.Controls.Add(Me.Lbl_BeneficioCorporativo)
        Me.Panel1.Controls.Add(Me.Lnk_BeneficioCorporativo)
        Me.Panel1.Controls.Add(Me.Txt_Cupon2)
        Me.Panel1.Controls.Add(Me.Txt_Cupon1)
        Me.Panel1.Controls.Add(Me.Txt_Cupon)
        Me.Panel1.Controls.Add(Me.Lbl_Cupon)
        Me.Panel1.Controls.Add(Me.Lnk_Cupon)
        Me.Panel1.Controls.Add(Me.Txt_PagosEcommerce2)
        Me.Panel1.Controls.Add(Me.Txt_PagosEcommerce1)
        Me.Panel1.Controls.Add(Me.Txt_PagosEcommerce)
        Me.Panel1.Controls.Add(Me.Lbl_PagosEcommerce)
        Me.Panel1.Controls.Add(Me.Lnk_PagosEcommerce)
        Me.Panel1.Controls.Add(Me.Txt_Wallet2)
        Me.Panel1.Controls.Add(Me.Txt_Wallet1)
        Me.Panel1.Controls.Add(Me.Txt_Wallet)
        Me.Panel1.Controls.Add(Me.Lbl_Wallet)
        Me.Panel1.Controls.Add(Me.Lnk_Wallet)
        Me.Panel1.Controls.Add(Me.Txt_OtrasRetenciones2)
        Me.Panel1.Controls.Add(Me.Txt_OtrasRetenciones1)
        Me.Panel1.Controls.Add(Me.Txt_OtrasRetenciones)
        Me.Panel1.Controls.Add(Me.Lbl_OtrasRetenciones)
        Me.Panel1.Controls.Add(Me.Lnk_OtrasRetenciones)
        Me.Panel1.Controls.Add(Me.Txt_GiftCard2)
        Me.Panel1.Controls.Add(Me.Txt_GiftCard1)
        Me.Panel1.Controls.Add(Me.Txt_GiftCard)
        Me.Panel1.Controls.Add(Me.Lbl_GiftCard)
        Me.Panel1.Controls.Add(Me.Lnk_GiftCard)
        Me.Panel1.Controls.Add(Me.Txt_Cashea1)
        Me.Panel1.Controls.Add(Me.Lnk_Cashea)
        Me.Panel1.Controls.Add(Me.Txt_Cashea2)
        Me.Panel1.Controls.Add(Me.Lbl_Cashea)
        Me.Panel1.Controls.Add(Me.Txt_Cashea)
        Me.Panel1.Controls.Add(Me.Txt_Reintegros2)
        Me.Panel1.Controls.Add(Me.Txt_Reintegros1)
        Me.Panel1.Controls.Add(Me.Txt_Anticipo2)
        Me.Panel1.Controls.Add(Me.Txt_Anticipo1)
        Me.Panel1.Controls.Add(Me.Txt_Reintegros)
        Me.Panel1.Controls.Add(Me.Lbl_Reintegros)
        Me.Panel1.Controls.Add(Me.Txt_Anticipo)
        Me.Panel1.Controls.Add(Me.Lnk_Reintegros)
        Me.Panel1.Controls.Add(Me.Lbl_Anticipos)
        Me.Panel1.Controls.Add(Me.Lnk_Anticipo)
        Me.Panel1.Controls.Add(Me.Txt_Efectivo)
        Me.Panel1.Controls.Add(Me.Txt_Transferencia)
        Me.Panel1.Controls.Add(Me.Lnk_pagoMovil)
        Me.Panel1.Controls.Add(Me.Lbl_Transferencia)
        Me.Panel1.Controls.Add(Me.Txt_PagoMovil2)
        Me.Panel1.Controls.Add(Me.Txt_TarjDebito)
        Me.Panel1.Controls.Add(Me.Txt_PagoMovil1)
        Me.Panel1.Controls.Add(Me.Txt_TarjetaUSD)
        Me.Panel1.Controls.Add(Me.Lbl_PagoMovil)
        Me.Panel1.Controls.Add(Me.Txt_TarjCredito)
        Me.Panel1.Controls.Add(Me.Txt_PagoMovil)
        Me.Panel1.Controls.Add(Me.Txt_TransferenciaUSD)
        Me.Panel1.Controls.Add(Me.lnk_megaSoft)
        Me.Panel1.Controls.Add(Me.Lbl_Efectivo)
        Me.Panel1.Controls.Add(Me.Txt_Megasoft2)
        Me.Panel1.Controls.Add(Me.Lbl_TarjOM)
        Me.Panel1.Controls.Add(Me.Txt_Megasoft1)
        Me.Panel1.Controls.Add(Me.Lbl_TarjDeb)
        Me.Panel1.Controls.Add(Me.Lbl_TransferanciaMerchant)
    End Sub

End Class
