Partial Class Frm_ArqueoCaja_X
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Overloads Sub InitializeComponentPart3()
        Me.Txt_VueltoMerchant.MaxLength = 15
        Me.Txt_VueltoMerchant.Multiline = True
        Me.Txt_VueltoMerchant.Name = "Txt_VueltoMerchant"
        Me.Txt_VueltoMerchant.ReadOnly = True
        Me.Txt_VueltoMerchant.Size = New System.Drawing.Size(131, 24)
        Me.Txt_VueltoMerchant.TabIndex = 1325
        Me.Txt_VueltoMerchant.Text = "0,00"
        Me.Txt_VueltoMerchant.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_VueltoMerchant
        '
        Me.Lbl_VueltoMerchant.AutoSize = True
        Me.Lbl_VueltoMerchant.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_VueltoMerchant.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_VueltoMerchant.Location = New System.Drawing.Point(8, 194)
        Me.Lbl_VueltoMerchant.Name = "Lbl_VueltoMerchant"
        Me.Lbl_VueltoMerchant.Size = New System.Drawing.Size(144, 13)
        Me.Lbl_VueltoMerchant.TabIndex = 1326
        Me.Lbl_VueltoMerchant.Text = "Vuelto Transf. Merchant"
        '
        'Lnk_VueltoMerchant
        '
        Me.Lnk_VueltoMerchant.AutoSize = True
        Me.Lnk_VueltoMerchant.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lnk_VueltoMerchant.LinkColor = System.Drawing.Color.Red
        Me.Lnk_VueltoMerchant.Location = New System.Drawing.Point(165, 194)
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
        Me.Label37.Location = New System.Drawing.Point(769, 368)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(133, 18)
        Me.Label37.TabIndex = 1239
        Me.Label37.Text = "Cierre Teórico X"
        '
        'Txt_IGTF
        '
        Me.Txt_IGTF.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_IGTF.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_IGTF.ForeColor = System.Drawing.Color.Black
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
        Me.Lbl_IGTF.Location = New System.Drawing.Point(3, 661)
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
        'lnk_pagoMovil
        '
        Me.lnk_pagoMovil.AutoSize = True
        Me.lnk_pagoMovil.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnk_pagoMovil.LinkColor = System.Drawing.Color.Red
        Me.lnk_pagoMovil.Location = New System.Drawing.Point(145, 286)
        Me.lnk_pagoMovil.Name = "lnk_pagoMovil"
        Me.lnk_pagoMovil.Size = New System.Drawing.Size(22, 13)
        Me.lnk_pagoMovil.TabIndex = 1398
        Me.lnk_pagoMovil.TabStop = True
        Me.lnk_pagoMovil.Tag = "L"
        Me.lnk_pagoMovil.Text = "(0)"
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
        Me.Txt_PagoMovil1.BackColor = System.Drawing.Color.White
        Me.Txt_PagoMovil1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_PagoMovil1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_PagoMovil1.Location = New System.Drawing.Point(327, 278)
        Me.Txt_PagoMovil1.MaxLength = 20
        Me.Txt_PagoMovil1.Multiline = True
        Me.Txt_PagoMovil1.Name = "Txt_PagoMovil1"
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
        Me.Txt_Megasoft1.BackColor = System.Drawing.Color.White
        Me.Txt_Megasoft1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Megasoft1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_Megasoft1.Location = New System.Drawing.Point(327, 253)
        Me.Txt_Megasoft1.MaxLength = 20
        Me.Txt_Megasoft1.Multiline = True
        Me.Txt_Megasoft1.Name = "Txt_Megasoft1"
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
        Me.Txt_Merchant1.BackColor = System.Drawing.Color.White
        Me.Txt_Merchant1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Merchant1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_Merchant1.Location = New System.Drawing.Point(327, 228)
        Me.Txt_Merchant1.MaxLength = 20
        Me.Txt_Merchant1.Multiline = True
        Me.Txt_Merchant1.Name = "Txt_Merchant1"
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
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.btn_paseaboveda)
        Me.Panel2.Controls.Add(Me.Btn_Salir)
        Me.Panel2.Controls.Add(Me.Btn_Calculadora)
        Me.Panel2.Controls.Add(Me.Btn_AbrirGaveta)
        Me.Panel2.Controls.Add(Me.Btn_imprimeRX)
        Me.Panel2.Controls.Add(Me.Btn_cierreX)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 610)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1008, 77)
        Me.Panel2.TabIndex = 1413
        '
        'btn_paseaboveda
        '
        Me.btn_paseaboveda.Anchor = System.Windows.Forms.AnchorStyles.None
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
        Me.btn_paseaboveda.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.btn_paseaboveda.Location = New System.Drawing.Point(473, 4)
        Me.btn_paseaboveda.MaximumSize = New System.Drawing.Size(150, 68)
        Me.btn_paseaboveda.MinimumSize = New System.Drawing.Size(150, 68)
        Me.btn_paseaboveda.Name = "btn_paseaboveda"
        Me.btn_paseaboveda.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_paseaboveda.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_paseaboveda.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_paseaboveda.ShortcutText = "F10"
        Me.btn_paseaboveda.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_paseaboveda.ShowShortcut = True
        Me.btn_paseaboveda.Size = New System.Drawing.Size(150, 68)
        Me.btn_paseaboveda.TabIndex = 1428
        Me.btn_paseaboveda.Text = "Pase a Boveda"
        Me.btn_paseaboveda.TextColor = System.Drawing.Color.Empty
        Me.btn_paseaboveda.TextColorChecked = System.Drawing.Color.White
        Me.btn_paseaboveda.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_paseaboveda.TextColorHover = System.Drawing.Color.Empty
        Me.btn_paseaboveda.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_paseaboveda.UseVisualStyleBackColor = False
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
        Me.Btn_Salir.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_Salir.Location = New System.Drawing.Point(787, 4)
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
        Me.Btn_Salir.TabIndex = 1427
        Me.Btn_Salir.Text = "Cancelar"
        Me.Btn_Salir.TextColor = System.Drawing.Color.Empty
        Me.Btn_Salir.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Salir.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Salir.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Salir.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Salir.UseVisualStyleBackColor = False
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
        Me.Btn_Calculadora.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_Calculadora.Location = New System.Drawing.Point(317, 4)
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
        Me.Btn_Calculadora.TabIndex = 1500
        Me.Btn_Calculadora.Text = "Calculadora"
        Me.Btn_Calculadora.TextColor = System.Drawing.Color.Empty
        Me.Btn_Calculadora.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Calculadora.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Calculadora.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Calculadora.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Calculadora.UseVisualStyleBackColor = False
        '
        'Btn_AbrirGaveta
        '
        Me.Btn_AbrirGaveta.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_AbrirGaveta.BackColor = System.Drawing.Color.Transparent
        Me.Btn_AbrirGaveta.BackgroundColor = System.Drawing.Color.White
        Me.Btn_AbrirGaveta.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_AbrirGaveta.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_AbrirGaveta.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_AbrirGaveta.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_AbrirGaveta.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_AbrirGaveta.BorderRadius = 20
        Me.Btn_AbrirGaveta.BorderSize = 1
        Me.Btn_AbrirGaveta.ButtonImage = My.Resources.Resources.Autorizacion2
        Me.Btn_AbrirGaveta.Checked = False
        Me.Btn_AbrirGaveta.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_AbrirGaveta.FlatAppearance.BorderSize = 0
        Me.Btn_AbrirGaveta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_AbrirGaveta.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_AbrirGaveta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_AbrirGaveta.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_AbrirGaveta.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_AbrirGaveta.Location = New System.Drawing.Point(630, 4)
        Me.Btn_AbrirGaveta.MaximumSize = New System.Drawing.Size(150, 68)
        Me.Btn_AbrirGaveta.MinimumSize = New System.Drawing.Size(150, 68)
        Me.Btn_AbrirGaveta.Name = "Btn_AbrirGaveta"
        Me.Btn_AbrirGaveta.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_AbrirGaveta.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_AbrirGaveta.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_AbrirGaveta.ShortcutText = "F11"
        Me.Btn_AbrirGaveta.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_AbrirGaveta.ShowShortcut = True
        Me.Btn_AbrirGaveta.Size = New System.Drawing.Size(150, 68)
        Me.Btn_AbrirGaveta.TabIndex = 1429
        Me.Btn_AbrirGaveta.Text = "Abrir Gaveta"
        Me.Btn_AbrirGaveta.TextColor = System.Drawing.Color.Empty
        Me.Btn_AbrirGaveta.TextColorChecked = System.Drawing.Color.White
        Me.Btn_AbrirGaveta.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_AbrirGaveta.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_AbrirGaveta.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_AbrirGaveta.UseVisualStyleBackColor = False
        '
        'Btn_imprimeRX
        '
        Me.Btn_imprimeRX.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_imprimeRX.BackColor = System.Drawing.Color.Transparent
        Me.Btn_imprimeRX.BackgroundColor = System.Drawing.Color.White
        Me.Btn_imprimeRX.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_imprimeRX.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_imprimeRX.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_imprimeRX.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_imprimeRX.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_imprimeRX.BorderRadius = 20
        Me.Btn_imprimeRX.BorderSize = 1
        Me.Btn_imprimeRX.ButtonImage = My.Resources.Resources.Reimprimir
        Me.Btn_imprimeRX.Checked = False
        Me.Btn_imprimeRX.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_imprimeRX.FlatAppearance.BorderSize = 0
        Me.Btn_imprimeRX.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_imprimeRX.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_imprimeRX.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_imprimeRX.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_imprimeRX.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_imprimeRX.Location = New System.Drawing.Point(161, 4)
        Me.Btn_imprimeRX.MaximumSize = New System.Drawing.Size(150, 68)
        Me.Btn_imprimeRX.MinimumSize = New System.Drawing.Size(150, 68)
        Me.Btn_imprimeRX.Name = "Btn_imprimeRX"
        Me.Btn_imprimeRX.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_imprimeRX.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_imprimeRX.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_imprimeRX.ShortcutText = "F8"
        Me.Btn_imprimeRX.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_imprimeRX.ShowShortcut = True
        Me.Btn_imprimeRX.Size = New System.Drawing.Size(150, 68)
        Me.Btn_imprimeRX.TabIndex = 1501
        Me.Btn_imprimeRX.Text = "Imprimir Reporte X"
        Me.Btn_imprimeRX.TextColor = System.Drawing.Color.Empty
        Me.Btn_imprimeRX.TextColorChecked = System.Drawing.Color.White
        Me.Btn_imprimeRX.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_imprimeRX.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_imprimeRX.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_imprimeRX.UseVisualStyleBackColor = False
        '
        'Btn_cierreX
        '
        Me.Btn_cierreX.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_cierreX.BackColor = System.Drawing.Color.Transparent
        Me.Btn_cierreX.BackgroundColor = System.Drawing.Color.White
        Me.Btn_cierreX.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_cierreX.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_cierreX.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_cierreX.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_cierreX.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_cierreX.BorderRadius = 20
        Me.Btn_cierreX.BorderSize = 1
        Me.Btn_cierreX.ButtonImage = My.Resources.Resources.Guardar
        Me.Btn_cierreX.Checked = False
        Me.Btn_cierreX.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_cierreX.FlatAppearance.BorderSize = 0
        Me.Btn_cierreX.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_cierreX.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_cierreX.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_cierreX.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_cierreX.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_cierreX.Location = New System.Drawing.Point(5, 3)
        Me.Btn_cierreX.MaximumSize = New System.Drawing.Size(150, 68)
        Me.Btn_cierreX.MinimumSize = New System.Drawing.Size(150, 68)
        Me.Btn_cierreX.Name = "Btn_cierreX"
        Me.Btn_cierreX.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_cierreX.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_cierreX.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_cierreX.ShortcutText = "F3"
        Me.Btn_cierreX.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_cierreX.ShowShortcut = True
        Me.Btn_cierreX.Size = New System.Drawing.Size(150, 68)
        Me.Btn_cierreX.TabIndex = 1502
        Me.Btn_cierreX.Text = "Cerrar Arqueo X"
        Me.Btn_cierreX.TextColor = System.Drawing.Color.Empty
        Me.Btn_cierreX.TextColorChecked = System.Drawing.Color.White
        Me.Btn_cierreX.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_cierreX.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_cierreX.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_cierreX.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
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
        Me.Chk_Alterna.TabIndex = 1415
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
        Me.Panel1.Controls.Add(Me.Txt_BioPago1)
        Me.Panel1.Controls.Add(Me.Lnk_BioPago)
        Me.Panel1.Controls.Add(Me.Txt_BioPago2)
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
        Me.Panel1.Controls.Add(Me.lnk_pagoMovil)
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
        Me.Panel1.Controls.Add(Me.Lbl_TarjCred)
        Me.Panel1.Controls.Add(Me.Txt_Megasoft)
    End Sub

End Class
