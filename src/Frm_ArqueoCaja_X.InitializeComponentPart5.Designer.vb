Partial Class Frm_ArqueoCaja_X
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ArqueoCaja_X))
        Me.Panel4.Controls.Add(Me.Lbl_TransferanciaPesos)
        Me.Panel4.Controls.Add(Me.Label29)
        Me.Panel4.Controls.Add(Me.Txt_transPESOS2)
        Me.Panel4.Controls.Add(Me.Label22)
        Me.Panel4.Controls.Add(Me.Txt_transPESOS1)
        Me.Panel4.Location = New System.Drawing.Point(0, 78)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1008, 532)
        Me.Panel4.TabIndex = 1416
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label2.Location = New System.Drawing.Point(453, 502)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 24)
        Me.Label2.TabIndex = 1426
        Me.Label2.Text = "Positiva"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(345, 502)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 24)
        Me.Label1.TabIndex = 1425
        Me.Label1.Text = "Diferencia:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lnk_FactCont)
        Me.GroupBox2.Controls.Add(Me.Txt_TotalCierreX_Fisico)
        Me.GroupBox2.Controls.Add(Me.Lbl_TotalImpresora)
        Me.GroupBox2.Controls.Add(Me.Txt_CobradoFacturasContado)
        Me.GroupBox2.Controls.Add(Me.Lbl_FacturaContado)
        Me.GroupBox2.Controls.Add(Me.Txt_FactCredito)
        Me.GroupBox2.Controls.Add(Me.Lbl_FacturaCredito)
        Me.GroupBox2.Controls.Add(Me.lnk_FactCred)
        Me.GroupBox2.Controls.Add(Me.Txt_NotaCredito)
        Me.GroupBox2.Controls.Add(Me.lnk_nc)
        Me.GroupBox2.Controls.Add(Me.Lbl_NotaCredito)
        Me.GroupBox2.Controls.Add(Me.txt_nc1)
        Me.GroupBox2.Controls.Add(Me.txt_nc2)
        Me.GroupBox2.Controls.Add(Me.txt_fc1)
        Me.GroupBox2.Controls.Add(Me.txt_fc2)
        Me.GroupBox2.Controls.Add(Me.Txt_Retenciones)
        Me.GroupBox2.Controls.Add(Me.lnk_retenciones)
        Me.GroupBox2.Controls.Add(Me.Lbl_Retenciones)
        Me.GroupBox2.Controls.Add(Me.txt_ret1)
        Me.GroupBox2.Controls.Add(Me.txt_ret2)
        Me.GroupBox2.Location = New System.Drawing.Point(665, 381)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(338, 154)
        Me.GroupBox2.TabIndex = 1424
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Tag = "A"
        '
        'lnk_FactCont
        '
        Me.lnk_FactCont.AutoSize = True
        Me.lnk_FactCont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnk_FactCont.LinkColor = System.Drawing.Color.Red
        Me.lnk_FactCont.Location = New System.Drawing.Point(138, 19)
        Me.lnk_FactCont.Name = "lnk_FactCont"
        Me.lnk_FactCont.Size = New System.Drawing.Size(22, 13)
        Me.lnk_FactCont.TabIndex = 1421
        Me.lnk_FactCont.TabStop = True
        Me.lnk_FactCont.Text = "(0)"
        '
        'Txt_TotalCierreX_Fisico
        '
        Me.Txt_TotalCierreX_Fisico.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Txt_TotalCierreX_Fisico.BackColor = System.Drawing.Color.White
        Me.Txt_TotalCierreX_Fisico.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TotalCierreX_Fisico.ForeColor = System.Drawing.Color.Red
        Me.Txt_TotalCierreX_Fisico.Location = New System.Drawing.Point(177, 112)
        Me.Txt_TotalCierreX_Fisico.MaxLength = 15
        Me.Txt_TotalCierreX_Fisico.Multiline = True
        Me.Txt_TotalCierreX_Fisico.Name = "Txt_TotalCierreX_Fisico"
        Me.Txt_TotalCierreX_Fisico.ReadOnly = True
        Me.Txt_TotalCierreX_Fisico.Size = New System.Drawing.Size(144, 27)
        Me.Txt_TotalCierreX_Fisico.TabIndex = 1420
        Me.Txt_TotalCierreX_Fisico.TabStop = False
        Me.Txt_TotalCierreX_Fisico.Text = "0,00"
        Me.Txt_TotalCierreX_Fisico.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_TotalImpresora
        '
        Me.Lbl_TotalImpresora.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Lbl_TotalImpresora.AutoSize = True
        Me.Lbl_TotalImpresora.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_TotalImpresora.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_TotalImpresora.Location = New System.Drawing.Point(5, 116)
        Me.Lbl_TotalImpresora.Name = "Lbl_TotalImpresora"
        Me.Lbl_TotalImpresora.Size = New System.Drawing.Size(155, 24)
        Me.Lbl_TotalImpresora.TabIndex = 1419
        Me.Lbl_TotalImpresora.Text = "Total Teórico X"
        '
        'Txt_CobradoFacturasContado
        '
        Me.Txt_CobradoFacturasContado.BackColor = System.Drawing.Color.White
        Me.Txt_CobradoFacturasContado.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_CobradoFacturasContado.Location = New System.Drawing.Point(177, 11)
        Me.Txt_CobradoFacturasContado.MaxLength = 15
        Me.Txt_CobradoFacturasContado.Multiline = True
        Me.Txt_CobradoFacturasContado.Name = "Txt_CobradoFacturasContado"
        Me.Txt_CobradoFacturasContado.ReadOnly = True
        Me.Txt_CobradoFacturasContado.Size = New System.Drawing.Size(144, 24)
        Me.Txt_CobradoFacturasContado.TabIndex = 1155
        Me.Txt_CobradoFacturasContado.TabStop = False
        Me.Txt_CobradoFacturasContado.Text = "0,00"
        Me.Txt_CobradoFacturasContado.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_FacturaContado
        '
        Me.Lbl_FacturaContado.AutoSize = True
        Me.Lbl_FacturaContado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_FacturaContado.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_FacturaContado.Location = New System.Drawing.Point(5, 19)
        Me.Lbl_FacturaContado.Name = "Lbl_FacturaContado"
        Me.Lbl_FacturaContado.Size = New System.Drawing.Size(124, 13)
        Me.Lbl_FacturaContado.TabIndex = 1156
        Me.Lbl_FacturaContado.Text = "Facturas de contado"
        '
        'Txt_TotalArqueo2
        '
        Me.Txt_TotalArqueo2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Txt_TotalArqueo2.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_TotalArqueo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TotalArqueo2.ForeColor = System.Drawing.Color.Red
        Me.Txt_TotalArqueo2.Location = New System.Drawing.Point(488, 468)
        Me.Txt_TotalArqueo2.MaxLength = 15
        Me.Txt_TotalArqueo2.Multiline = True
        Me.Txt_TotalArqueo2.Name = "Txt_TotalArqueo2"
        Me.Txt_TotalArqueo2.ReadOnly = True
        Me.Txt_TotalArqueo2.Size = New System.Drawing.Size(144, 27)
        Me.Txt_TotalArqueo2.TabIndex = 1420
        Me.Txt_TotalArqueo2.Text = "0,00"
        Me.Txt_TotalArqueo2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_TotalArqueo1
        '
        Me.Txt_TotalArqueo1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Txt_TotalArqueo1.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_TotalArqueo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TotalArqueo1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_TotalArqueo1.Location = New System.Drawing.Point(342, 468)
        Me.Txt_TotalArqueo1.MaxLength = 15
        Me.Txt_TotalArqueo1.Multiline = True
        Me.Txt_TotalArqueo1.Name = "Txt_TotalArqueo1"
        Me.Txt_TotalArqueo1.Size = New System.Drawing.Size(144, 27)
        Me.Txt_TotalArqueo1.TabIndex = 1419
        Me.Txt_TotalArqueo1.Text = "0,00"
        Me.Txt_TotalArqueo1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_TotalArqueoTeorico
        '
        Me.Txt_TotalArqueoTeorico.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Txt_TotalArqueoTeorico.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Txt_TotalArqueoTeorico.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TotalArqueoTeorico.Location = New System.Drawing.Point(196, 468)
        Me.Txt_TotalArqueoTeorico.MaxLength = 15
        Me.Txt_TotalArqueoTeorico.Multiline = True
        Me.Txt_TotalArqueoTeorico.Name = "Txt_TotalArqueoTeorico"
        Me.Txt_TotalArqueoTeorico.ReadOnly = True
        Me.Txt_TotalArqueoTeorico.Size = New System.Drawing.Size(144, 27)
        Me.Txt_TotalArqueoTeorico.TabIndex = 1418
        Me.Txt_TotalArqueoTeorico.TabStop = False
        Me.Txt_TotalArqueoTeorico.Text = "0,00"
        Me.Txt_TotalArqueoTeorico.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_Total
        '
        Me.Lbl_Total.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Total.AutoSize = True
        Me.Lbl_Total.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Total.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_Total.Location = New System.Drawing.Point(18, 471)
        Me.Lbl_Total.Name = "Lbl_Total"
        Me.Lbl_Total.Size = New System.Drawing.Size(131, 24)
        Me.Lbl_Total.TabIndex = 1417
        Me.Lbl_Total.Text = "Total Arqueo"
        '
        'Lbl_Comentarios
        '
        Me.Lbl_Comentarios.AutoSize = True
        Me.Lbl_Comentarios.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Comentarios.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_Comentarios.Location = New System.Drawing.Point(660, 293)
        Me.Lbl_Comentarios.Name = "Lbl_Comentarios"
        Me.Lbl_Comentarios.Size = New System.Drawing.Size(80, 13)
        Me.Lbl_Comentarios.TabIndex = 1416
        Me.Lbl_Comentarios.Text = "Comentarios:"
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
        'Frm_ArqueoCaja_X
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1008, 687)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Mensaje)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1024, 726)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1024, 726)
        Me.Name = "Frm_ArqueoCaja_X"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cierre de caja X"
        Me.Mensaje.ResumeLayout(False)
        Me.Mensaje.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
