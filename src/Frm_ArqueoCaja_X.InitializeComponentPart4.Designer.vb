Partial Class Frm_ArqueoCaja_X
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Me.Panel1.Controls.Add(Me.Lbl_TransferenciaOM)
        Me.Panel1.Controls.Add(Me.lnk_merchant)
        Me.Panel1.Controls.Add(Me.Txt_Merchant2)
        Me.Panel1.Controls.Add(Me.Txt_Merchant1)
        Me.Panel1.Controls.Add(Me.Lbl_Merchant)
        Me.Panel1.Controls.Add(Me.Txt_Merchant)
        Me.Panel1.Controls.Add(Me.Txt_IGTF2)
        Me.Panel1.Controls.Add(Me.Txt_IGTF1)
        Me.Panel1.Controls.Add(Me.Txt_Dolares)
        Me.Panel1.Controls.Add(Me.Txt_IGTF)
        Me.Panel1.Controls.Add(Me.Lbl_Dolares)
        Me.Panel1.Controls.Add(Me.Lbl_IGTF)
        Me.Panel1.Controls.Add(Me.Txt_Transferencia1)
        Me.Panel1.Controls.Add(Me.Lnk_IGTF)
        Me.Panel1.Controls.Add(Me.Txt_TarjDebito1)
        Me.Panel1.Controls.Add(Me.Txt_TarjetaUSD1)
        Me.Panel1.Controls.Add(Me.Txt_TarjCredito1)
        Me.Panel1.Controls.Add(Me.Txt_Efectivo1)
        Me.Panel1.Controls.Add(Me.Lnk_PaseaBoveda)
        Me.Panel1.Controls.Add(Me.Txt_TransferenciaUSD1)
        Me.Panel1.Controls.Add(Me.Txt_PaseBoveda2)
        Me.Panel1.Controls.Add(Me.Txt_PaseBoveda1)
        Me.Panel1.Controls.Add(Me.Txt_Transferencia2)
        Me.Panel1.Controls.Add(Me.Lbl_PaseABoveda)
        Me.Panel1.Controls.Add(Me.Txt_TarjDebito2)
        Me.Panel1.Controls.Add(Me.Txt_PaseBoveda)
        Me.Panel1.Controls.Add(Me.Txt_TarjetaUSD2)
        Me.Panel1.Controls.Add(Me.Txt_TarjCredito2)
        Me.Panel1.Controls.Add(Me.Txt_Efectivo2)
        Me.Panel1.Controls.Add(Me.Txt_TransferenciaUSD2)
        Me.Panel1.Controls.Add(Me.Txt_Dolares2)
        Me.Panel1.Controls.Add(Me.lnk_efectivo)
        Me.Panel1.Controls.Add(Me.lnk_tarjUSD)
        Me.Panel1.Controls.Add(Me.lnk_tdeb)
        Me.Panel1.Controls.Add(Me.lnk_tcred)
        Me.Panel1.Controls.Add(Me.lnk_Dolares)
        Me.Panel1.Controls.Add(Me.lnk_Pesos)
        Me.Panel1.Controls.Add(Me.lnk_transUSD)
        Me.Panel1.Controls.Add(Me.Lbl_Pesos)
        Me.Panel1.Controls.Add(Me.lnl_transf)
        Me.Panel1.Controls.Add(Me.lnk_Euro)
        Me.Panel1.Controls.Add(Me.Lbl_Euros)
        Me.Panel1.Controls.Add(Me.Txt_Egresos)
        Me.Panel1.Controls.Add(Me.Txt_Euros2)
        Me.Panel1.Controls.Add(Me.Lbl_Egresos)
        Me.Panel1.Controls.Add(Me.Txt_Euros1)
        Me.Panel1.Controls.Add(Me.Txt_Egresos1)
        Me.Panel1.Controls.Add(Me.Txt_Euros)
        Me.Panel1.Controls.Add(Me.Txt_Egresos2)
        Me.Panel1.Controls.Add(Me.Txt_Pesos2)
        Me.Panel1.Controls.Add(Me.lnk_egresos)
        Me.Panel1.Controls.Add(Me.Txt_Pesos1)
        Me.Panel1.Controls.Add(Me.Txt_Pesos)
        Me.Panel1.Controls.Add(Me.Txt_Dolares1)
        Me.Panel1.Controls.Add(Me.Txt_PagoNotaCred1)
        Me.Panel1.Controls.Add(Me.lnk_pcnc)
        Me.Panel1.Controls.Add(Me.Txt_PagoNotaCred2)
        Me.Panel1.Controls.Add(Me.Lbl_PagoNC)
        Me.Panel1.Controls.Add(Me.Txt_PagoNotaCred)
        Me.Panel1.Location = New System.Drawing.Point(15, 23)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(639, 415)
        Me.Panel1.TabIndex = 1415
        '
        'Txt_PagoPtosFidelidad2
        '
        Me.Txt_PagoPtosFidelidad2.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_PagoPtosFidelidad2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_PagoPtosFidelidad2.ForeColor = System.Drawing.Color.Red
        Me.Txt_PagoPtosFidelidad2.Location = New System.Drawing.Point(473, 428)
        Me.Txt_PagoPtosFidelidad2.MaxLength = 15
        Me.Txt_PagoPtosFidelidad2.Multiline = True
        Me.Txt_PagoPtosFidelidad2.Name = "Txt_PagoPtosFidelidad2"
        Me.Txt_PagoPtosFidelidad2.ReadOnly = True
        Me.Txt_PagoPtosFidelidad2.Size = New System.Drawing.Size(144, 24)
        Me.Txt_PagoPtosFidelidad2.TabIndex = 1504
        Me.Txt_PagoPtosFidelidad2.Tag = "D"
        Me.Txt_PagoPtosFidelidad2.Text = "0,00"
        Me.Txt_PagoPtosFidelidad2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_PagoPtosFidelidad1
        '
        Me.Txt_PagoPtosFidelidad1.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_PagoPtosFidelidad1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_PagoPtosFidelidad1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_PagoPtosFidelidad1.Location = New System.Drawing.Point(327, 428)
        Me.Txt_PagoPtosFidelidad1.MaxLength = 20
        Me.Txt_PagoPtosFidelidad1.Multiline = True
        Me.Txt_PagoPtosFidelidad1.Name = "Txt_PagoPtosFidelidad1"
        Me.Txt_PagoPtosFidelidad1.ReadOnly = True
        Me.Txt_PagoPtosFidelidad1.Size = New System.Drawing.Size(144, 24)
        Me.Txt_PagoPtosFidelidad1.TabIndex = 1503
        Me.Txt_PagoPtosFidelidad1.Tag = "A"
        Me.Txt_PagoPtosFidelidad1.Text = "0,00"
        Me.Txt_PagoPtosFidelidad1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_PagoPtosFidelidad
        '
        Me.Txt_PagoPtosFidelidad.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_PagoPtosFidelidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_PagoPtosFidelidad.ForeColor = System.Drawing.Color.Black
        Me.Txt_PagoPtosFidelidad.Location = New System.Drawing.Point(181, 428)
        Me.Txt_PagoPtosFidelidad.MaxLength = 15
        Me.Txt_PagoPtosFidelidad.Multiline = True
        Me.Txt_PagoPtosFidelidad.Name = "Txt_PagoPtosFidelidad"
        Me.Txt_PagoPtosFidelidad.ReadOnly = True
        Me.Txt_PagoPtosFidelidad.Size = New System.Drawing.Size(144, 24)
        Me.Txt_PagoPtosFidelidad.TabIndex = 1500
        Me.Txt_PagoPtosFidelidad.Tag = "T"
        Me.Txt_PagoPtosFidelidad.Text = "0,00"
        Me.Txt_PagoPtosFidelidad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_PagoPtosFidelidad
        '
        Me.Lbl_PagoPtosFidelidad.AutoSize = True
        Me.Lbl_PagoPtosFidelidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_PagoPtosFidelidad.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_PagoPtosFidelidad.Location = New System.Drawing.Point(4, 436)
        Me.Lbl_PagoPtosFidelidad.Name = "Lbl_PagoPtosFidelidad"
        Me.Lbl_PagoPtosFidelidad.Size = New System.Drawing.Size(130, 13)
        Me.Lbl_PagoPtosFidelidad.TabIndex = 1501
        Me.Lbl_PagoPtosFidelidad.Text = "Pagos Ptos. Fidelidad"
        '
        'Lnk_PagoPtosFidelidad
        '
        Me.Lnk_PagoPtosFidelidad.AutoSize = True
        Me.Lnk_PagoPtosFidelidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lnk_PagoPtosFidelidad.LinkColor = System.Drawing.Color.Red
        Me.Lnk_PagoPtosFidelidad.Location = New System.Drawing.Point(145, 435)
        Me.Lnk_PagoPtosFidelidad.Name = "Lnk_PagoPtosFidelidad"
        Me.Lnk_PagoPtosFidelidad.Size = New System.Drawing.Size(22, 13)
        Me.Lnk_PagoPtosFidelidad.TabIndex = 1502
        Me.Lnk_PagoPtosFidelidad.TabStop = True
        Me.Lnk_PagoPtosFidelidad.Tag = "L"
        Me.Lnk_PagoPtosFidelidad.Text = "(0)"
        '
        'Txt_BioPago1
        '
        Me.Txt_BioPago1.BackColor = System.Drawing.Color.White
        Me.Txt_BioPago1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_BioPago1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_BioPago1.Location = New System.Drawing.Point(327, 303)
        Me.Txt_BioPago1.MaxLength = 20
        Me.Txt_BioPago1.Multiline = True
        Me.Txt_BioPago1.Name = "Txt_BioPago1"
        Me.Txt_BioPago1.Size = New System.Drawing.Size(144, 24)
        Me.Txt_BioPago1.TabIndex = 1499
        Me.Txt_BioPago1.Tag = "A"
        Me.Txt_BioPago1.Text = "0,00"
        Me.Txt_BioPago1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lnk_BioPago
        '
        Me.Lnk_BioPago.AutoSize = True
        Me.Lnk_BioPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lnk_BioPago.LinkColor = System.Drawing.Color.Red
        Me.Lnk_BioPago.Location = New System.Drawing.Point(145, 311)
        Me.Lnk_BioPago.Name = "Lnk_BioPago"
        Me.Lnk_BioPago.Size = New System.Drawing.Size(22, 13)
        Me.Lnk_BioPago.TabIndex = 1498
        Me.Lnk_BioPago.TabStop = True
        Me.Lnk_BioPago.Tag = "L"
        Me.Lnk_BioPago.Text = "(0)"
        '
        'Txt_BioPago2
        '
        Me.Txt_BioPago2.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_BioPago2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_BioPago2.ForeColor = System.Drawing.Color.Red
        Me.Txt_BioPago2.Location = New System.Drawing.Point(473, 303)
        Me.Txt_BioPago2.MaxLength = 15
        Me.Txt_BioPago2.Multiline = True
        Me.Txt_BioPago2.Name = "Txt_BioPago2"
        Me.Txt_BioPago2.ReadOnly = True
        Me.Txt_BioPago2.Size = New System.Drawing.Size(144, 24)
        Me.Txt_BioPago2.TabIndex = 1497
        Me.Txt_BioPago2.Tag = "D"
        Me.Txt_BioPago2.Text = "0,00"
        Me.Txt_BioPago2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_BioPago
        '
        Me.Lbl_BioPago.AutoSize = True
        Me.Lbl_BioPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_BioPago.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_BioPago.Location = New System.Drawing.Point(4, 311)
        Me.Lbl_BioPago.Name = "Lbl_BioPago"
        Me.Lbl_BioPago.Size = New System.Drawing.Size(54, 13)
        Me.Lbl_BioPago.TabIndex = 1496
        Me.Lbl_BioPago.Text = "BioPago"
        '
        'Txt_BioPago
        '
        Me.Txt_BioPago.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_BioPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_BioPago.ForeColor = System.Drawing.Color.Black
        Me.Txt_BioPago.Location = New System.Drawing.Point(181, 303)
        Me.Txt_BioPago.MaxLength = 15
        Me.Txt_BioPago.Multiline = True
        Me.Txt_BioPago.Name = "Txt_BioPago"
        Me.Txt_BioPago.ReadOnly = True
        Me.Txt_BioPago.Size = New System.Drawing.Size(144, 24)
        Me.Txt_BioPago.TabIndex = 1495
        Me.Txt_BioPago.Tag = "T"
        Me.Txt_BioPago.Text = "0,00"
        Me.Txt_BioPago.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_OtrasFormasPago2
        '
        Me.Txt_OtrasFormasPago2.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_OtrasFormasPago2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_OtrasFormasPago2.ForeColor = System.Drawing.Color.Red
        Me.Txt_OtrasFormasPago2.Location = New System.Drawing.Point(473, 503)
        Me.Txt_OtrasFormasPago2.MaxLength = 15
        Me.Txt_OtrasFormasPago2.Multiline = True
        Me.Txt_OtrasFormasPago2.Name = "Txt_OtrasFormasPago2"
        Me.Txt_OtrasFormasPago2.ReadOnly = True
        Me.Txt_OtrasFormasPago2.Size = New System.Drawing.Size(144, 24)
        Me.Txt_OtrasFormasPago2.TabIndex = 1465
        Me.Txt_OtrasFormasPago2.Tag = "D"
        Me.Txt_OtrasFormasPago2.Text = "0,00"
        Me.Txt_OtrasFormasPago2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_OtrasFormasPago1
        '
        Me.Txt_OtrasFormasPago1.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_OtrasFormasPago1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_OtrasFormasPago1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_OtrasFormasPago1.Location = New System.Drawing.Point(327, 503)
        Me.Txt_OtrasFormasPago1.MaxLength = 20
        Me.Txt_OtrasFormasPago1.Multiline = True
        Me.Txt_OtrasFormasPago1.Name = "Txt_OtrasFormasPago1"
        Me.Txt_OtrasFormasPago1.ReadOnly = True
        Me.Txt_OtrasFormasPago1.Size = New System.Drawing.Size(144, 24)
        Me.Txt_OtrasFormasPago1.TabIndex = 1464
        Me.Txt_OtrasFormasPago1.Tag = "A"
        Me.Txt_OtrasFormasPago1.Text = "0,00"
        Me.Txt_OtrasFormasPago1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_OtrasFormasPago
        '
        Me.Txt_OtrasFormasPago.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_OtrasFormasPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_OtrasFormasPago.ForeColor = System.Drawing.Color.Black
        Me.Txt_OtrasFormasPago.Location = New System.Drawing.Point(181, 503)
        Me.Txt_OtrasFormasPago.MaxLength = 15
        Me.Txt_OtrasFormasPago.Multiline = True
        Me.Txt_OtrasFormasPago.Name = "Txt_OtrasFormasPago"
        Me.Txt_OtrasFormasPago.ReadOnly = True
        Me.Txt_OtrasFormasPago.Size = New System.Drawing.Size(144, 24)
        Me.Txt_OtrasFormasPago.TabIndex = 1461
        Me.Txt_OtrasFormasPago.Tag = "T"
        Me.Txt_OtrasFormasPago.Text = "0,00"
        Me.Txt_OtrasFormasPago.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_OtrasFormasPago
        '
        Me.Lbl_OtrasFormasPago.AutoSize = True
        Me.Lbl_OtrasFormasPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_OtrasFormasPago.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_OtrasFormasPago.Location = New System.Drawing.Point(4, 511)
        Me.Lbl_OtrasFormasPago.Name = "Lbl_OtrasFormasPago"
        Me.Lbl_OtrasFormasPago.Size = New System.Drawing.Size(132, 13)
        Me.Lbl_OtrasFormasPago.TabIndex = 1462
        Me.Lbl_OtrasFormasPago.Text = "Otras Formas de Pago"
        '
        'Lnk_OtrasFormasPago
        '
        Me.Lnk_OtrasFormasPago.AutoSize = True
        Me.Lnk_OtrasFormasPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lnk_OtrasFormasPago.LinkColor = System.Drawing.Color.Red
        Me.Lnk_OtrasFormasPago.Location = New System.Drawing.Point(145, 510)
        Me.Lnk_OtrasFormasPago.Name = "Lnk_OtrasFormasPago"
        Me.Lnk_OtrasFormasPago.Size = New System.Drawing.Size(22, 13)
        Me.Lnk_OtrasFormasPago.TabIndex = 1463
        Me.Lnk_OtrasFormasPago.TabStop = True
        Me.Lnk_OtrasFormasPago.Tag = "L"
        Me.Lnk_OtrasFormasPago.Text = "(0)"
        '
        'Txt_BeneficioCorporativo2
        '
        Me.Txt_BeneficioCorporativo2.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_BeneficioCorporativo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_BeneficioCorporativo2.ForeColor = System.Drawing.Color.Red
        Me.Txt_BeneficioCorporativo2.Location = New System.Drawing.Point(473, 453)
        Me.Txt_BeneficioCorporativo2.MaxLength = 15
        Me.Txt_BeneficioCorporativo2.Multiline = True
        Me.Txt_BeneficioCorporativo2.Name = "Txt_BeneficioCorporativo2"
        Me.Txt_BeneficioCorporativo2.ReadOnly = True
        Me.Txt_BeneficioCorporativo2.Size = New System.Drawing.Size(144, 24)
        Me.Txt_BeneficioCorporativo2.TabIndex = 1460
        Me.Txt_BeneficioCorporativo2.Tag = "D"
        Me.Txt_BeneficioCorporativo2.Text = "0,00"
        Me.Txt_BeneficioCorporativo2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_BeneficioCorporativo1
        '
        Me.Txt_BeneficioCorporativo1.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_BeneficioCorporativo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_BeneficioCorporativo1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_BeneficioCorporativo1.Location = New System.Drawing.Point(327, 453)
        Me.Txt_BeneficioCorporativo1.MaxLength = 20
        Me.Txt_BeneficioCorporativo1.Multiline = True
        Me.Txt_BeneficioCorporativo1.Name = "Txt_BeneficioCorporativo1"
        Me.Txt_BeneficioCorporativo1.ReadOnly = True
        Me.Txt_BeneficioCorporativo1.Size = New System.Drawing.Size(144, 24)
        Me.Txt_BeneficioCorporativo1.TabIndex = 1459
        Me.Txt_BeneficioCorporativo1.Tag = "A"
        Me.Txt_BeneficioCorporativo1.Text = "0,00"
        Me.Txt_BeneficioCorporativo1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_BeneficioCorporativo
        '
        Me.Txt_BeneficioCorporativo.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_BeneficioCorporativo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_BeneficioCorporativo.ForeColor = System.Drawing.Color.Black
        Me.Txt_BeneficioCorporativo.Location = New System.Drawing.Point(181, 453)
        Me.Txt_BeneficioCorporativo.MaxLength = 15
        Me.Txt_BeneficioCorporativo.Multiline = True
        Me.Txt_BeneficioCorporativo.Name = "Txt_BeneficioCorporativo"
        Me.Txt_BeneficioCorporativo.ReadOnly = True
        Me.Txt_BeneficioCorporativo.Size = New System.Drawing.Size(144, 24)
        Me.Txt_BeneficioCorporativo.TabIndex = 1456
        Me.Txt_BeneficioCorporativo.Tag = "T"
        Me.Txt_BeneficioCorporativo.Text = "0,00"
        Me.Txt_BeneficioCorporativo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_BeneficioCorporativo
        '
        Me.Lbl_BeneficioCorporativo.AutoSize = True
        Me.Lbl_BeneficioCorporativo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_BeneficioCorporativo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_BeneficioCorporativo.Location = New System.Drawing.Point(4, 461)
        Me.Lbl_BeneficioCorporativo.Name = "Lbl_BeneficioCorporativo"
        Me.Lbl_BeneficioCorporativo.Size = New System.Drawing.Size(129, 13)
        Me.Lbl_BeneficioCorporativo.TabIndex = 1457
        Me.Lbl_BeneficioCorporativo.Text = "Beneficio Corporativo"
        '
        'Lnk_BeneficioCorporativo
        '
        Me.Lnk_BeneficioCorporativo.AutoSize = True
        Me.Lnk_BeneficioCorporativo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lnk_BeneficioCorporativo.LinkColor = System.Drawing.Color.Red
        Me.Lnk_BeneficioCorporativo.Location = New System.Drawing.Point(145, 460)
        Me.Lnk_BeneficioCorporativo.Name = "Lnk_BeneficioCorporativo"
        Me.Lnk_BeneficioCorporativo.Size = New System.Drawing.Size(22, 13)
        Me.Lnk_BeneficioCorporativo.TabIndex = 1458
        Me.Lnk_BeneficioCorporativo.TabStop = True
        Me.Lnk_BeneficioCorporativo.Tag = "L"
        Me.Lnk_BeneficioCorporativo.Text = "(0)"
        '
        'Txt_Cupon2
        '
        Me.Txt_Cupon2.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_Cupon2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Cupon2.ForeColor = System.Drawing.Color.Red
        Me.Txt_Cupon2.Location = New System.Drawing.Point(473, 403)
        Me.Txt_Cupon2.MaxLength = 15
        Me.Txt_Cupon2.Multiline = True
        Me.Txt_Cupon2.Name = "Txt_Cupon2"
        Me.Txt_Cupon2.ReadOnly = True
        Me.Txt_Cupon2.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Cupon2.TabIndex = 1455
        Me.Txt_Cupon2.Tag = "D"
        Me.Txt_Cupon2.Text = "0,00"
        Me.Txt_Cupon2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Cupon1
        '
        Me.Txt_Cupon1.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_Cupon1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Cupon1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_Cupon1.Location = New System.Drawing.Point(327, 403)
        Me.Txt_Cupon1.MaxLength = 20
        Me.Txt_Cupon1.Multiline = True
        Me.Txt_Cupon1.Name = "Txt_Cupon1"
        Me.Txt_Cupon1.ReadOnly = True
        Me.Txt_Cupon1.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Cupon1.TabIndex = 1454
        Me.Txt_Cupon1.Tag = "A"
        Me.Txt_Cupon1.Text = "0,00"
        Me.Txt_Cupon1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Cupon
        '
        Me.Txt_Cupon.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_Cupon.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Cupon.ForeColor = System.Drawing.Color.Black
        Me.Txt_Cupon.Location = New System.Drawing.Point(181, 403)
        Me.Txt_Cupon.MaxLength = 15
        Me.Txt_Cupon.Multiline = True
        Me.Txt_Cupon.Name = "Txt_Cupon"
        Me.Txt_Cupon.ReadOnly = True
        Me.Txt_Cupon.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Cupon.TabIndex = 1451
        Me.Txt_Cupon.Tag = "T"
        Me.Txt_Cupon.Text = "0,00"
        Me.Txt_Cupon.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_Cupon
        '
        Me.Lbl_Cupon.AutoSize = True
        Me.Lbl_Cupon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Cupon.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_Cupon.Location = New System.Drawing.Point(4, 411)
        Me.Lbl_Cupon.Name = "Lbl_Cupon"
        Me.Lbl_Cupon.Size = New System.Drawing.Size(43, 13)
        Me.Lbl_Cupon.TabIndex = 1452
        Me.Lbl_Cupon.Text = "Cupón"
        '
        'Lnk_Cupon
        '
        Me.Lnk_Cupon.AutoSize = True
        Me.Lnk_Cupon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lnk_Cupon.LinkColor = System.Drawing.Color.Red
        Me.Lnk_Cupon.Location = New System.Drawing.Point(145, 410)
        Me.Lnk_Cupon.Name = "Lnk_Cupon"
        Me.Lnk_Cupon.Size = New System.Drawing.Size(22, 13)
        Me.Lnk_Cupon.TabIndex = 1453
        Me.Lnk_Cupon.TabStop = True
        Me.Lnk_Cupon.Tag = "L"
        Me.Lnk_Cupon.Text = "(0)"
        '
        'Txt_PagosEcommerce2
        '
        Me.Txt_PagosEcommerce2.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_PagosEcommerce2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_PagosEcommerce2.ForeColor = System.Drawing.Color.Red
        Me.Txt_PagosEcommerce2.Location = New System.Drawing.Point(473, 478)
        Me.Txt_PagosEcommerce2.MaxLength = 15
        Me.Txt_PagosEcommerce2.Multiline = True
        Me.Txt_PagosEcommerce2.Name = "Txt_PagosEcommerce2"
        Me.Txt_PagosEcommerce2.ReadOnly = True
        Me.Txt_PagosEcommerce2.Size = New System.Drawing.Size(144, 24)
        Me.Txt_PagosEcommerce2.TabIndex = 1450
        Me.Txt_PagosEcommerce2.Tag = "D"
        Me.Txt_PagosEcommerce2.Text = "0,00"
        Me.Txt_PagosEcommerce2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_PagosEcommerce1
        '
        Me.Txt_PagosEcommerce1.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_PagosEcommerce1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_PagosEcommerce1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_PagosEcommerce1.Location = New System.Drawing.Point(327, 478)
        Me.Txt_PagosEcommerce1.MaxLength = 20
        Me.Txt_PagosEcommerce1.Multiline = True
        Me.Txt_PagosEcommerce1.Name = "Txt_PagosEcommerce1"
        Me.Txt_PagosEcommerce1.ReadOnly = True
        Me.Txt_PagosEcommerce1.Size = New System.Drawing.Size(144, 24)
        Me.Txt_PagosEcommerce1.TabIndex = 1449
        Me.Txt_PagosEcommerce1.Tag = "A"
        Me.Txt_PagosEcommerce1.Text = "0,00"
        Me.Txt_PagosEcommerce1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_PagosEcommerce
        '
        Me.Txt_PagosEcommerce.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_PagosEcommerce.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_PagosEcommerce.ForeColor = System.Drawing.Color.Black
        Me.Txt_PagosEcommerce.Location = New System.Drawing.Point(181, 478)
        Me.Txt_PagosEcommerce.MaxLength = 15
        Me.Txt_PagosEcommerce.Multiline = True
        Me.Txt_PagosEcommerce.Name = "Txt_PagosEcommerce"
        Me.Txt_PagosEcommerce.ReadOnly = True
        Me.Txt_PagosEcommerce.Size = New System.Drawing.Size(144, 24)
        Me.Txt_PagosEcommerce.TabIndex = 1446
        Me.Txt_PagosEcommerce.Tag = "T"
        Me.Txt_PagosEcommerce.Text = "0,00"
        Me.Txt_PagosEcommerce.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_PagosEcommerce
        '
        Me.Lbl_PagosEcommerce.AutoSize = True
        Me.Lbl_PagosEcommerce.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_PagosEcommerce.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_PagosEcommerce.Location = New System.Drawing.Point(4, 486)
        Me.Lbl_PagosEcommerce.Name = "Lbl_PagosEcommerce"
        Me.Lbl_PagosEcommerce.Size = New System.Drawing.Size(111, 13)
        Me.Lbl_PagosEcommerce.TabIndex = 1447
        Me.Lbl_PagosEcommerce.Text = "Pagos Ecommerce"
        '
        'Lnk_PagosEcommerce
        '
        Me.Lnk_PagosEcommerce.AutoSize = True
        Me.Lnk_PagosEcommerce.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lnk_PagosEcommerce.LinkColor = System.Drawing.Color.Red
        Me.Lnk_PagosEcommerce.Location = New System.Drawing.Point(145, 485)
        Me.Lnk_PagosEcommerce.Name = "Lnk_PagosEcommerce"
        Me.Lnk_PagosEcommerce.Size = New System.Drawing.Size(22, 13)
        Me.Lnk_PagosEcommerce.TabIndex = 1448
        Me.Lnk_PagosEcommerce.TabStop = True
        Me.Lnk_PagosEcommerce.Tag = "L"
        Me.Lnk_PagosEcommerce.Text = "(0)"
        '
        'Txt_Wallet2
        '
        Me.Txt_Wallet2.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_Wallet2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Wallet2.ForeColor = System.Drawing.Color.Red
        Me.Txt_Wallet2.Location = New System.Drawing.Point(473, 378)
        Me.Txt_Wallet2.MaxLength = 15
        Me.Txt_Wallet2.Multiline = True
        Me.Txt_Wallet2.Name = "Txt_Wallet2"
        Me.Txt_Wallet2.ReadOnly = True
        Me.Txt_Wallet2.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Wallet2.TabIndex = 1445
        Me.Txt_Wallet2.Tag = "D"
        Me.Txt_Wallet2.Text = "0,00"
        Me.Txt_Wallet2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Wallet1
        '
        Me.Txt_Wallet1.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_Wallet1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Wallet1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_Wallet1.Location = New System.Drawing.Point(327, 378)
        Me.Txt_Wallet1.MaxLength = 20
        Me.Txt_Wallet1.Multiline = True
        Me.Txt_Wallet1.Name = "Txt_Wallet1"
        Me.Txt_Wallet1.ReadOnly = True
        Me.Txt_Wallet1.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Wallet1.TabIndex = 1444
        Me.Txt_Wallet1.Tag = "A"
        Me.Txt_Wallet1.Text = "0,00"
        Me.Txt_Wallet1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Wallet
        '
        Me.Txt_Wallet.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_Wallet.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Wallet.ForeColor = System.Drawing.Color.Black
        Me.Txt_Wallet.Location = New System.Drawing.Point(181, 378)
        Me.Txt_Wallet.MaxLength = 15
        Me.Txt_Wallet.Multiline = True
        Me.Txt_Wallet.Name = "Txt_Wallet"
        Me.Txt_Wallet.ReadOnly = True
        Me.Txt_Wallet.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Wallet.TabIndex = 1441
        Me.Txt_Wallet.Tag = "T"
        Me.Txt_Wallet.Text = "0,00"
        Me.Txt_Wallet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_Wallet
        '
        Me.Lbl_Wallet.AutoSize = True
        Me.Lbl_Wallet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Wallet.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_Wallet.Location = New System.Drawing.Point(4, 386)
        Me.Lbl_Wallet.Name = "Lbl_Wallet"
        Me.Lbl_Wallet.Size = New System.Drawing.Size(43, 13)
        Me.Lbl_Wallet.TabIndex = 1442
        Me.Lbl_Wallet.Text = "Wallet"
        '
        'Lnk_Wallet
        '
        Me.Lnk_Wallet.AutoSize = True
        Me.Lnk_Wallet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lnk_Wallet.LinkColor = System.Drawing.Color.Red
        Me.Lnk_Wallet.Location = New System.Drawing.Point(145, 385)
        Me.Lnk_Wallet.Name = "Lnk_Wallet"
        Me.Lnk_Wallet.Size = New System.Drawing.Size(22, 13)
        Me.Lnk_Wallet.TabIndex = 1443
        Me.Lnk_Wallet.TabStop = True
        Me.Lnk_Wallet.Tag = "L"
        Me.Lnk_Wallet.Text = "(0)"
        '
        'Txt_OtrasRetenciones2
        '
        Me.Txt_OtrasRetenciones2.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_OtrasRetenciones2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_OtrasRetenciones2.ForeColor = System.Drawing.Color.Red
        Me.Txt_OtrasRetenciones2.Location = New System.Drawing.Point(473, 678)
        Me.Txt_OtrasRetenciones2.MaxLength = 15
        Me.Txt_OtrasRetenciones2.Multiline = True
        Me.Txt_OtrasRetenciones2.Name = "Txt_OtrasRetenciones2"
        Me.Txt_OtrasRetenciones2.ReadOnly = True
        Me.Txt_OtrasRetenciones2.Size = New System.Drawing.Size(144, 24)
        Me.Txt_OtrasRetenciones2.TabIndex = 1440
        Me.Txt_OtrasRetenciones2.Tag = "D"
        Me.Txt_OtrasRetenciones2.Text = "0,00"
        Me.Txt_OtrasRetenciones2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_OtrasRetenciones2.Visible = False
        '
        'Txt_OtrasRetenciones1
        '
        Me.Txt_OtrasRetenciones1.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_OtrasRetenciones1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_OtrasRetenciones1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_OtrasRetenciones1.Location = New System.Drawing.Point(327, 678)
        Me.Txt_OtrasRetenciones1.MaxLength = 20
        Me.Txt_OtrasRetenciones1.Multiline = True
        Me.Txt_OtrasRetenciones1.Name = "Txt_OtrasRetenciones1"
        Me.Txt_OtrasRetenciones1.ReadOnly = True
        Me.Txt_OtrasRetenciones1.Size = New System.Drawing.Size(144, 24)
        Me.Txt_OtrasRetenciones1.TabIndex = 1439
        Me.Txt_OtrasRetenciones1.Tag = "A"
        Me.Txt_OtrasRetenciones1.Text = "0,00"
        Me.Txt_OtrasRetenciones1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_OtrasRetenciones1.Visible = False
        '
        'Txt_OtrasRetenciones
        '
        Me.Txt_OtrasRetenciones.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_OtrasRetenciones.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_OtrasRetenciones.ForeColor = System.Drawing.Color.Black
        Me.Txt_OtrasRetenciones.Location = New System.Drawing.Point(181, 678)
        Me.Txt_OtrasRetenciones.MaxLength = 15
        Me.Txt_OtrasRetenciones.Multiline = True
        Me.Txt_OtrasRetenciones.Name = "Txt_OtrasRetenciones"
        Me.Txt_OtrasRetenciones.ReadOnly = True
        Me.Txt_OtrasRetenciones.Size = New System.Drawing.Size(144, 24)
        Me.Txt_OtrasRetenciones.TabIndex = 1436
        Me.Txt_OtrasRetenciones.Tag = "T"
        Me.Txt_OtrasRetenciones.Text = "0,00"
        Me.Txt_OtrasRetenciones.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_OtrasRetenciones.Visible = False
        '
        'Lbl_OtrasRetenciones
        '
        Me.Lbl_OtrasRetenciones.AutoSize = True
        Me.Lbl_OtrasRetenciones.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_OtrasRetenciones.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_OtrasRetenciones.Location = New System.Drawing.Point(4, 685)
        Me.Lbl_OtrasRetenciones.Name = "Lbl_OtrasRetenciones"
        Me.Lbl_OtrasRetenciones.Size = New System.Drawing.Size(112, 13)
        Me.Lbl_OtrasRetenciones.TabIndex = 1437
        Me.Lbl_OtrasRetenciones.Text = "Otras Retenciones"
        Me.Lbl_OtrasRetenciones.Visible = False
        '
        'Lnk_OtrasRetenciones
        '
        Me.Lnk_OtrasRetenciones.AutoSize = True
        Me.Lnk_OtrasRetenciones.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lnk_OtrasRetenciones.LinkColor = System.Drawing.Color.Red
        Me.Lnk_OtrasRetenciones.Location = New System.Drawing.Point(145, 685)
        Me.Lnk_OtrasRetenciones.Name = "Lnk_OtrasRetenciones"
        Me.Lnk_OtrasRetenciones.Size = New System.Drawing.Size(22, 13)
        Me.Lnk_OtrasRetenciones.TabIndex = 1438
        Me.Lnk_OtrasRetenciones.TabStop = True
        Me.Lnk_OtrasRetenciones.Tag = "L"
        Me.Lnk_OtrasRetenciones.Text = "(0)"
        Me.Lnk_OtrasRetenciones.Visible = False
        '
        'Txt_GiftCard2
        '
        Me.Txt_GiftCard2.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_GiftCard2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_GiftCard2.ForeColor = System.Drawing.Color.Red
        Me.Txt_GiftCard2.Location = New System.Drawing.Point(473, 353)
        Me.Txt_GiftCard2.MaxLength = 15
        Me.Txt_GiftCard2.Multiline = True
        Me.Txt_GiftCard2.Name = "Txt_GiftCard2"
        Me.Txt_GiftCard2.ReadOnly = True
        Me.Txt_GiftCard2.Size = New System.Drawing.Size(144, 24)
        Me.Txt_GiftCard2.TabIndex = 1435
        Me.Txt_GiftCard2.Tag = "D"
        Me.Txt_GiftCard2.Text = "0,00"
        Me.Txt_GiftCard2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_GiftCard1
        '
        Me.Txt_GiftCard1.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_GiftCard1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_GiftCard1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_GiftCard1.Location = New System.Drawing.Point(327, 353)
        Me.Txt_GiftCard1.MaxLength = 20
        Me.Txt_GiftCard1.Multiline = True
        Me.Txt_GiftCard1.Name = "Txt_GiftCard1"
        Me.Txt_GiftCard1.ReadOnly = True
        Me.Txt_GiftCard1.Size = New System.Drawing.Size(144, 24)
        Me.Txt_GiftCard1.TabIndex = 1434
        Me.Txt_GiftCard1.Tag = "A"
        Me.Txt_GiftCard1.Text = "0,00"
        Me.Txt_GiftCard1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_GiftCard
        '
        Me.Txt_GiftCard.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_GiftCard.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_GiftCard.ForeColor = System.Drawing.Color.Black
        Me.Txt_GiftCard.Location = New System.Drawing.Point(181, 353)
        Me.Txt_GiftCard.MaxLength = 15
        Me.Txt_GiftCard.Multiline = True
        Me.Txt_GiftCard.Name = "Txt_GiftCard"
        Me.Txt_GiftCard.ReadOnly = True
        Me.Txt_GiftCard.Size = New System.Drawing.Size(144, 24)
        Me.Txt_GiftCard.TabIndex = 1431
        Me.Txt_GiftCard.Tag = "T"
        Me.Txt_GiftCard.Text = "0,00"
        Me.Txt_GiftCard.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_GiftCard
        '
        Me.Lbl_GiftCard.AutoSize = True
        Me.Lbl_GiftCard.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_GiftCard.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_GiftCard.Location = New System.Drawing.Point(4, 361)
        Me.Lbl_GiftCard.Name = "Lbl_GiftCard"
        Me.Lbl_GiftCard.Size = New System.Drawing.Size(63, 13)
        Me.Lbl_GiftCard.TabIndex = 1432
        Me.Lbl_GiftCard.Text = "Gift Cards"
        '
        'Lnk_GiftCard
        '
        Me.Lnk_GiftCard.AutoSize = True
        Me.Lnk_GiftCard.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lnk_GiftCard.LinkColor = System.Drawing.Color.Red
        Me.Lnk_GiftCard.Location = New System.Drawing.Point(145, 360)
        Me.Lnk_GiftCard.Name = "Lnk_GiftCard"
        Me.Lnk_GiftCard.Size = New System.Drawing.Size(22, 13)
        Me.Lnk_GiftCard.TabIndex = 1433
        Me.Lnk_GiftCard.TabStop = True
        Me.Lnk_GiftCard.Tag = "L"
        Me.Lnk_GiftCard.Text = "(0)"
        '
        'Txt_Cashea1
        '
        Me.Txt_Cashea1.BackColor = System.Drawing.Color.White
        Me.Txt_Cashea1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Cashea1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_Cashea1.Location = New System.Drawing.Point(327, 328)
        Me.Txt_Cashea1.MaxLength = 20
        Me.Txt_Cashea1.Multiline = True
        Me.Txt_Cashea1.Name = "Txt_Cashea1"
        Me.Txt_Cashea1.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Cashea1.TabIndex = 1426
        Me.Txt_Cashea1.Tag = "A"
        Me.Txt_Cashea1.Text = "0,00"
        Me.Txt_Cashea1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lnk_Cashea
        '
        Me.Lnk_Cashea.AutoSize = True
        Me.Lnk_Cashea.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lnk_Cashea.LinkColor = System.Drawing.Color.Red
        Me.Lnk_Cashea.Location = New System.Drawing.Point(145, 336)
        Me.Lnk_Cashea.Name = "Lnk_Cashea"
        Me.Lnk_Cashea.Size = New System.Drawing.Size(22, 13)
        Me.Lnk_Cashea.TabIndex = 1430
        Me.Lnk_Cashea.TabStop = True
        Me.Lnk_Cashea.Tag = "L"
        Me.Lnk_Cashea.Text = "(0)"
        '
        'Txt_Cashea2
        '
        Me.Txt_Cashea2.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_Cashea2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Cashea2.ForeColor = System.Drawing.Color.Red
        Me.Txt_Cashea2.Location = New System.Drawing.Point(473, 328)
        Me.Txt_Cashea2.MaxLength = 15
        Me.Txt_Cashea2.Multiline = True
        Me.Txt_Cashea2.Name = "Txt_Cashea2"
        Me.Txt_Cashea2.ReadOnly = True
        Me.Txt_Cashea2.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Cashea2.TabIndex = 1429
        Me.Txt_Cashea2.Tag = "D"
        Me.Txt_Cashea2.Text = "0,00"
        Me.Txt_Cashea2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_Cashea
        '
        Me.Lbl_Cashea.AutoSize = True
        Me.Lbl_Cashea.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Cashea.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_Cashea.Location = New System.Drawing.Point(4, 336)
        Me.Lbl_Cashea.Name = "Lbl_Cashea"
        Me.Lbl_Cashea.Size = New System.Drawing.Size(49, 13)
        Me.Lbl_Cashea.TabIndex = 1428
        Me.Lbl_Cashea.Text = "Cashea"
        '
        'Txt_Cashea
        '
        Me.Txt_Cashea.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_Cashea.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Cashea.ForeColor = System.Drawing.Color.Black
        Me.Txt_Cashea.Location = New System.Drawing.Point(181, 328)
        Me.Txt_Cashea.MaxLength = 15
        Me.Txt_Cashea.Multiline = True
        Me.Txt_Cashea.Name = "Txt_Cashea"
        Me.Txt_Cashea.ReadOnly = True
        Me.Txt_Cashea.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Cashea.TabIndex = 1427
        Me.Txt_Cashea.TabStop = False
        Me.Txt_Cashea.Tag = "T"
        Me.Txt_Cashea.Text = "0,00"
        Me.Txt_Cashea.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Reintegros2
        '
        Me.Txt_Reintegros2.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_Reintegros2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Reintegros2.ForeColor = System.Drawing.Color.Red
        Me.Txt_Reintegros2.Location = New System.Drawing.Point(473, 603)
        Me.Txt_Reintegros2.MaxLength = 15
        Me.Txt_Reintegros2.Multiline = True
        Me.Txt_Reintegros2.Name = "Txt_Reintegros2"
        Me.Txt_Reintegros2.ReadOnly = True
        Me.Txt_Reintegros2.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Reintegros2.TabIndex = 1425
        Me.Txt_Reintegros2.Tag = "D"
        Me.Txt_Reintegros2.Text = "0,00"
        Me.Txt_Reintegros2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Reintegros1
        '
        Me.Txt_Reintegros1.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_Reintegros1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Reintegros1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_Reintegros1.Location = New System.Drawing.Point(327, 603)
        Me.Txt_Reintegros1.MaxLength = 20
        Me.Txt_Reintegros1.Multiline = True
        Me.Txt_Reintegros1.Name = "Txt_Reintegros1"
        Me.Txt_Reintegros1.ReadOnly = True
        Me.Txt_Reintegros1.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Reintegros1.TabIndex = 1424
        Me.Txt_Reintegros1.Tag = "A"
        Me.Txt_Reintegros1.Text = "0,00"
        Me.Txt_Reintegros1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Anticipo2
        '
        Me.Txt_Anticipo2.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_Anticipo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Anticipo2.ForeColor = System.Drawing.Color.Red
        Me.Txt_Anticipo2.Location = New System.Drawing.Point(473, 553)
        Me.Txt_Anticipo2.MaxLength = 15
        Me.Txt_Anticipo2.Multiline = True
        Me.Txt_Anticipo2.Name = "Txt_Anticipo2"
        Me.Txt_Anticipo2.ReadOnly = True
        Me.Txt_Anticipo2.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Anticipo2.TabIndex = 1419
        Me.Txt_Anticipo2.Tag = "D"
        Me.Txt_Anticipo2.Text = "0,00"
        Me.Txt_Anticipo2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Anticipo1
        '
        Me.Txt_Anticipo1.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_Anticipo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Anticipo1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_Anticipo1.Location = New System.Drawing.Point(327, 553)
        Me.Txt_Anticipo1.MaxLength = 20
        Me.Txt_Anticipo1.Multiline = True
        Me.Txt_Anticipo1.Name = "Txt_Anticipo1"
        Me.Txt_Anticipo1.ReadOnly = True
        Me.Txt_Anticipo1.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Anticipo1.TabIndex = 1418
        Me.Txt_Anticipo1.Tag = "A"
        Me.Txt_Anticipo1.Text = "0,00"
        Me.Txt_Anticipo1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Reintegros
        '
        Me.Txt_Reintegros.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_Reintegros.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Reintegros.ForeColor = System.Drawing.Color.Black
        Me.Txt_Reintegros.Location = New System.Drawing.Point(181, 603)
        Me.Txt_Reintegros.MaxLength = 15
        Me.Txt_Reintegros.Multiline = True
        Me.Txt_Reintegros.Name = "Txt_Reintegros"
        Me.Txt_Reintegros.ReadOnly = True
        Me.Txt_Reintegros.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Reintegros.TabIndex = 1421
        Me.Txt_Reintegros.Tag = "T"
        Me.Txt_Reintegros.Text = "0,00"
        Me.Txt_Reintegros.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_Reintegros
        '
        Me.Lbl_Reintegros.AutoSize = True
        Me.Lbl_Reintegros.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Reintegros.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_Reintegros.Location = New System.Drawing.Point(4, 611)
        Me.Lbl_Reintegros.Name = "Lbl_Reintegros"
        Me.Lbl_Reintegros.Size = New System.Drawing.Size(68, 13)
        Me.Lbl_Reintegros.TabIndex = 1422
        Me.Lbl_Reintegros.Text = "Reintegros"
        '
        'Txt_Anticipo
        '
        Me.Txt_Anticipo.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_Anticipo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Anticipo.ForeColor = System.Drawing.Color.Black
        Me.Txt_Anticipo.Location = New System.Drawing.Point(181, 553)
        Me.Txt_Anticipo.MaxLength = 15
        Me.Txt_Anticipo.Multiline = True
        Me.Txt_Anticipo.Name = "Txt_Anticipo"
        Me.Txt_Anticipo.ReadOnly = True
        Me.Txt_Anticipo.Size = New System.Drawing.Size(144, 24)
        Me.Txt_Anticipo.TabIndex = 1415
        Me.Txt_Anticipo.Tag = "T"
        Me.Txt_Anticipo.Text = "0,00"
        Me.Txt_Anticipo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lnk_Reintegros
        '
        Me.Lnk_Reintegros.AutoSize = True
        Me.Lnk_Reintegros.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lnk_Reintegros.LinkColor = System.Drawing.Color.Red
        Me.Lnk_Reintegros.Location = New System.Drawing.Point(145, 611)
        Me.Lnk_Reintegros.Name = "Lnk_Reintegros"
        Me.Lnk_Reintegros.Size = New System.Drawing.Size(22, 13)
        Me.Lnk_Reintegros.TabIndex = 1423
        Me.Lnk_Reintegros.TabStop = True
        Me.Lnk_Reintegros.Tag = "L"
        Me.Lnk_Reintegros.Text = "(0)"
        '
        'Lbl_Anticipos
        '
        Me.Lbl_Anticipos.AutoSize = True
        Me.Lbl_Anticipos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Anticipos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_Anticipos.Location = New System.Drawing.Point(4, 561)
        Me.Lbl_Anticipos.Name = "Lbl_Anticipos"
        Me.Lbl_Anticipos.Size = New System.Drawing.Size(124, 13)
        Me.Lbl_Anticipos.TabIndex = 1416
        Me.Lbl_Anticipos.Text = "Anticipos Generados"
        '
        'Lnk_Anticipo
        '
        Me.Lnk_Anticipo.AutoSize = True
        Me.Lnk_Anticipo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lnk_Anticipo.LinkColor = System.Drawing.Color.Red
        Me.Lnk_Anticipo.Location = New System.Drawing.Point(145, 560)
        Me.Lnk_Anticipo.Name = "Lnk_Anticipo"
        Me.Lnk_Anticipo.Size = New System.Drawing.Size(22, 13)
        Me.Lnk_Anticipo.TabIndex = 1417
        Me.Lnk_Anticipo.TabStop = True
        Me.Lnk_Anticipo.Tag = "L"
        Me.Lnk_Anticipo.Text = "(0)"
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Controls.Add(Me.Label37)
        Me.Panel4.Controls.Add(Me.GroupBox2)
        Me.Panel4.Controls.Add(Me.Txt_TotalArqueo2)
        Me.Panel4.Controls.Add(Me.Txt_TotalArqueo1)
        Me.Panel4.Controls.Add(Me.Txt_TotalArqueoTeorico)
        Me.Panel4.Controls.Add(Me.Lbl_Total)
        Me.Panel4.Controls.Add(Me.Lbl_Comentarios)
        Me.Panel4.Controls.Add(Me.Txt_Comentarios)
        Me.Panel4.Controls.Add(Me.Panel1)
        Me.Panel4.Controls.Add(Me.Label36)
        Me.Panel4.Controls.Add(Me.GroupBox1)
        Me.Panel4.Controls.Add(Me.Lbl_TransferanciaEuro)
        Me.Panel4.Controls.Add(Me.Txt_transEUROS1)
        Me.Panel4.Controls.Add(Me.lnk_transEUROS)
        Me.Panel4.Controls.Add(Me.Txt_SubTotalArqueo2)
        Me.Panel4.Controls.Add(Me.Txt_SubTotalArqueo1)
        Me.Panel4.Controls.Add(Me.Txt_transEUROS2)
        Me.Panel4.Controls.Add(Me.Txt_SubTotalArqueoT)
        Me.Panel4.Controls.Add(Me.Txt_transPESOS)
        Me.Panel4.Controls.Add(Me.Lbl_SubTotal)
        Me.Panel4.Controls.Add(Me.Txt_transEUROS)
        Me.Panel4.Controls.Add(Me.lnk_transPESOS)
        Me.Panel4.Controls.Add(Me.Lbl_Cierre)
        Me.Panel4.Controls.Add(Me.Label31)
        Me.Panel4.Controls.Add(Me.Txt_cierre)
        Me.Panel4.Controls.Add(Me.Label30)
    End Sub

End Class
