<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_VueltoTransferenciaInstaPago
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_VueltoTransferenciaInstaPago))
        Me.Txt_monto = New System.Windows.Forms.TextBox()
        Me.Lbl_monto = New System.Windows.Forms.Label()
        Me.Txt_NumCuenta = New System.Windows.Forms.TextBox()
        Me.Lbl_telefono = New System.Windows.Forms.Label()
        Me.Lbl_banco = New System.Windows.Forms.Label()
        Me.Cbo_BancoDestinatario = New System.Windows.Forms.ComboBox()
        Me.Txt_cedula = New System.Windows.Forms.TextBox()
        Me.Lbl_cedula = New System.Windows.Forms.Label()
        Me.Cbo_Prefijo = New System.Windows.Forms.ComboBox()
        Me.Cbo_BancoEmisor = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ColorGroupBox3 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_procesar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.ColorGroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Txt_monto
        '
        Me.Txt_monto.BackColor = System.Drawing.Color.White
        Me.Txt_monto.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_monto.Location = New System.Drawing.Point(125, 132)
        Me.Txt_monto.MaxLength = 26
        Me.Txt_monto.Name = "Txt_monto"
        Me.Txt_monto.Size = New System.Drawing.Size(260, 26)
        Me.Txt_monto.TabIndex = 1119
        Me.Txt_monto.Tag = "MONTO"
        Me.Txt_monto.Text = "0,00"
        Me.Txt_monto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_monto
        '
        Me.Lbl_monto.AutoSize = True
        Me.Lbl_monto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_monto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Lbl_monto.Location = New System.Drawing.Point(10, 140)
        Me.Lbl_monto.Name = "Lbl_monto"
        Me.Lbl_monto.Size = New System.Drawing.Size(42, 13)
        Me.Lbl_monto.TabIndex = 1118
        Me.Lbl_monto.Text = "Monto"
        '
        'Txt_NumCuenta
        '
        Me.Txt_NumCuenta.BackColor = System.Drawing.Color.White
        Me.Txt_NumCuenta.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_NumCuenta.Location = New System.Drawing.Point(125, 76)
        Me.Txt_NumCuenta.MaxLength = 20
        Me.Txt_NumCuenta.Name = "Txt_NumCuenta"
        Me.Txt_NumCuenta.Size = New System.Drawing.Size(260, 26)
        Me.Txt_NumCuenta.TabIndex = 1121
        Me.Txt_NumCuenta.Tag = "NUMERIC"
        '
        'Lbl_telefono
        '
        Me.Lbl_telefono.AutoSize = True
        Me.Lbl_telefono.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_telefono.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Lbl_telefono.Location = New System.Drawing.Point(10, 84)
        Me.Lbl_telefono.Name = "Lbl_telefono"
        Me.Lbl_telefono.Size = New System.Drawing.Size(112, 13)
        Me.Lbl_telefono.TabIndex = 1120
        Me.Lbl_telefono.Text = "Número de Cuenta"
        '
        'Lbl_banco
        '
        Me.Lbl_banco.AutoSize = True
        Me.Lbl_banco.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_banco.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Lbl_banco.Location = New System.Drawing.Point(10, 111)
        Me.Lbl_banco.Name = "Lbl_banco"
        Me.Lbl_banco.Size = New System.Drawing.Size(115, 13)
        Me.Lbl_banco.TabIndex = 1122
        Me.Lbl_banco.Text = "Banco Destinatario"
        '
        'Cbo_BancoDestinatario
        '
        Me.Cbo_BancoDestinatario.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(158, Byte), Integer))
        Me.Cbo_BancoDestinatario.DropDownHeight = 80
        Me.Cbo_BancoDestinatario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_BancoDestinatario.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_BancoDestinatario.ForeColor = System.Drawing.Color.Black
        Me.Cbo_BancoDestinatario.FormattingEnabled = True
        Me.Cbo_BancoDestinatario.IntegralHeight = False
        Me.Cbo_BancoDestinatario.Location = New System.Drawing.Point(125, 103)
        Me.Cbo_BancoDestinatario.Name = "Cbo_BancoDestinatario"
        Me.Cbo_BancoDestinatario.Size = New System.Drawing.Size(260, 28)
        Me.Cbo_BancoDestinatario.TabIndex = 1123
        '
        'Txt_cedula
        '
        Me.Txt_cedula.BackColor = System.Drawing.Color.White
        Me.Txt_cedula.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_cedula.Location = New System.Drawing.Point(169, 49)
        Me.Txt_cedula.MaxLength = 10
        Me.Txt_cedula.Name = "Txt_cedula"
        Me.Txt_cedula.Size = New System.Drawing.Size(216, 26)
        Me.Txt_cedula.TabIndex = 1127
        Me.Txt_cedula.Tag = "NUMERIC"
        '
        'Lbl_cedula
        '
        Me.Lbl_cedula.AutoSize = True
        Me.Lbl_cedula.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_cedula.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Lbl_cedula.Location = New System.Drawing.Point(10, 57)
        Me.Lbl_cedula.Name = "Lbl_cedula"
        Me.Lbl_cedula.Size = New System.Drawing.Size(46, 13)
        Me.Lbl_cedula.TabIndex = 1126
        Me.Lbl_cedula.Text = "Cedula"
        '
        'Cbo_Prefijo
        '
        Me.Cbo_Prefijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(158, Byte), Integer))
        Me.Cbo_Prefijo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Prefijo.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Prefijo.ForeColor = System.Drawing.Color.Black
        Me.Cbo_Prefijo.FormattingEnabled = True
        Me.Cbo_Prefijo.Items.AddRange(New Object() {"V", "J", "G", "E"})
        Me.Cbo_Prefijo.Location = New System.Drawing.Point(125, 49)
        Me.Cbo_Prefijo.Name = "Cbo_Prefijo"
        Me.Cbo_Prefijo.Size = New System.Drawing.Size(43, 26)
        Me.Cbo_Prefijo.TabIndex = 1128
        '
        'Cbo_BancoEmisor
        '
        Me.Cbo_BancoEmisor.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(158, Byte), Integer))
        Me.Cbo_BancoEmisor.DropDownHeight = 80
        Me.Cbo_BancoEmisor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_BancoEmisor.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_BancoEmisor.ForeColor = System.Drawing.Color.Black
        Me.Cbo_BancoEmisor.FormattingEnabled = True
        Me.Cbo_BancoEmisor.IntegralHeight = False
        Me.Cbo_BancoEmisor.Location = New System.Drawing.Point(125, 19)
        Me.Cbo_BancoEmisor.Name = "Cbo_BancoEmisor"
        Me.Cbo_BancoEmisor.Size = New System.Drawing.Size(260, 28)
        Me.Cbo_BancoEmisor.TabIndex = 1130
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(10, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 13)
        Me.Label1.TabIndex = 1129
        Me.Label1.Text = "Banco Emisor"
        '
        'ColorGroupBox3
        '
        Me.ColorGroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColorGroupBox3.BackColor = System.Drawing.Color.White
        Me.ColorGroupBox3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox3.BorderRadius = 15
        Me.ColorGroupBox3.Controls.Add(Me.Cbo_BancoEmisor)
        Me.ColorGroupBox3.Controls.Add(Me.Label1)
        Me.ColorGroupBox3.Controls.Add(Me.Btn_procesar)
        Me.ColorGroupBox3.Controls.Add(Me.Cbo_Prefijo)
        Me.ColorGroupBox3.Controls.Add(Me.Btn_Cancelar)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_cedula)
        Me.ColorGroupBox3.Controls.Add(Me.Lbl_monto)
        Me.ColorGroupBox3.Controls.Add(Me.Lbl_cedula)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_monto)
        Me.ColorGroupBox3.Controls.Add(Me.Cbo_BancoDestinatario)
        Me.ColorGroupBox3.Controls.Add(Me.Lbl_telefono)
        Me.ColorGroupBox3.Controls.Add(Me.Lbl_banco)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_NumCuenta)
        Me.ColorGroupBox3.Location = New System.Drawing.Point(2, 2)
        Me.ColorGroupBox3.Name = "ColorGroupBox3"
        Me.ColorGroupBox3.Size = New System.Drawing.Size(403, 244)
        Me.ColorGroupBox3.TabIndex = 1164
        Me.ColorGroupBox3.TabStop = False
        '
        'Btn_procesar
        '
        Me.Btn_procesar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_procesar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_procesar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_procesar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_procesar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_procesar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_procesar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_procesar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_procesar.BorderRadius = 20
        Me.Btn_procesar.BorderSize = 1
        Me.Btn_procesar.ButtonImage = My.Resources.Resources.Aceptar
        Me.Btn_procesar.Checked = False
        Me.Btn_procesar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_procesar.FlatAppearance.BorderSize = 0
        Me.Btn_procesar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_procesar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_procesar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_procesar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_procesar.ImageSizeCustom = New System.Drawing.Size(23, 23)
        Me.Btn_procesar.Location = New System.Drawing.Point(21, 177)
        Me.Btn_procesar.Name = "Btn_procesar"
        Me.Btn_procesar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_procesar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_procesar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_procesar.ShortcutText = "F2"
        Me.Btn_procesar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_procesar.ShowShortcut = True
        Me.Btn_procesar.Size = New System.Drawing.Size(98, 57)
        Me.Btn_procesar.TabIndex = 1181
        Me.Btn_procesar.Text = "Procesar"
        Me.Btn_procesar.TextColor = System.Drawing.Color.Empty
        Me.Btn_procesar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_procesar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_procesar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_procesar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_procesar.UseVisualStyleBackColor = False
        '
        'Btn_Cancelar
        '
        Me.Btn_Cancelar.Anchor = System.Windows.Forms.AnchorStyles.None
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
        Me.Btn_Cancelar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Cancelar.ImageSizeCustom = New System.Drawing.Size(23, 23)
        Me.Btn_Cancelar.Location = New System.Drawing.Point(125, 177)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Cancelar.ShortcutText = "ESC"
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.Size = New System.Drawing.Size(98, 57)
        Me.Btn_Cancelar.TabIndex = 1180
        Me.Btn_Cancelar.Text = "Cancelar"
        Me.Btn_Cancelar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cancelar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Cancelar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Cancelar.UseVisualStyleBackColor = False
        '
        'Frm_VueltoTransferenciaInstaPago
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(407, 248)
        Me.ControlBox = False
        Me.Controls.Add(Me.ColorGroupBox3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximumSize = New System.Drawing.Size(423, 287)
        Me.MinimumSize = New System.Drawing.Size(423, 287)
        Me.Name = "Frm_VueltoTransferenciaInstaPago"
        Me.Text = "Vuelto Transferencia"
        Me.TopMost = True
        Me.ColorGroupBox3.ResumeLayout(False)
        Me.ColorGroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Txt_monto As TextBox
    Friend WithEvents Lbl_monto As Label
    Friend WithEvents Txt_NumCuenta As TextBox
    Friend WithEvents Lbl_telefono As Label
    Friend WithEvents Lbl_banco As Label
    Friend WithEvents Cbo_BancoDestinatario As ComboBox
    Friend WithEvents Txt_cedula As TextBox
    Friend WithEvents Lbl_cedula As Label
    Friend WithEvents Cbo_Prefijo As ComboBox
    Friend WithEvents Cbo_BancoEmisor As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents ColorGroupBox3 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Btn_procesar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
End Class
