<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_ClienteCashBackFidelizacion
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ClienteCashBackFidelizacion))
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Cmb_Prefijo = New System.Windows.Forms.ComboBox()
        Me.Btn_BuscarCliente = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Txt_cedula = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ColorGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BackColor = System.Drawing.Color.White
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.Cmb_Prefijo)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_BuscarCliente)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_cedula)
        Me.ColorGroupBox1.Controls.Add(Me.Label1)
        Me.ColorGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColorGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(365, 64)
        Me.ColorGroupBox1.TabIndex = 1180
        Me.ColorGroupBox1.TabStop = False
        '
        'Cmb_Prefijo
        '
        Me.Cmb_Prefijo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Prefijo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmb_Prefijo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmb_Prefijo.FormattingEnabled = True
        Me.Cmb_Prefijo.Items.AddRange(New Object() {"V", "J", "G", "E", "C"})
        Me.Cmb_Prefijo.Location = New System.Drawing.Point(71, 17)
        Me.Cmb_Prefijo.Name = "Cmb_Prefijo"
        Me.Cmb_Prefijo.Size = New System.Drawing.Size(54, 24)
        Me.Cmb_Prefijo.TabIndex = 1225
        '
        'Btn_BuscarCliente
        '
        Me.Btn_BuscarCliente.BackColor = System.Drawing.Color.Transparent
        Me.Btn_BuscarCliente.BackgroundColor = System.Drawing.Color.White
        Me.Btn_BuscarCliente.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_BuscarCliente.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_BuscarCliente.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_BuscarCliente.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_BuscarCliente.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_BuscarCliente.BorderRadius = 10
        Me.Btn_BuscarCliente.BorderSize = 1
        Me.Btn_BuscarCliente.ButtonImage = My.Resources.Resources.Lupa2
        Me.Btn_BuscarCliente.Checked = False
        Me.Btn_BuscarCliente.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_BuscarCliente.FlatAppearance.BorderSize = 0
        Me.Btn_BuscarCliente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_BuscarCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_BuscarCliente.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_BuscarCliente.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleCenter
        Me.Btn_BuscarCliente.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_BuscarCliente.Location = New System.Drawing.Point(307, 15)
        Me.Btn_BuscarCliente.MaximumSize = New System.Drawing.Size(30, 29)
        Me.Btn_BuscarCliente.MinimumSize = New System.Drawing.Size(30, 29)
        Me.Btn_BuscarCliente.Name = "Btn_BuscarCliente"
        Me.Btn_BuscarCliente.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_BuscarCliente.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_BuscarCliente.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_BuscarCliente.ShortcutText = ""
        Me.Btn_BuscarCliente.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_BuscarCliente.ShowShortcut = False
        Me.Btn_BuscarCliente.Size = New System.Drawing.Size(30, 29)
        Me.Btn_BuscarCliente.TabIndex = 1227
        Me.Btn_BuscarCliente.TextColor = System.Drawing.Color.Empty
        Me.Btn_BuscarCliente.TextColorChecked = System.Drawing.Color.White
        Me.Btn_BuscarCliente.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_BuscarCliente.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_BuscarCliente.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_BuscarCliente.UseVisualStyleBackColor = False
        '
        'Txt_cedula
        '
        Me.Txt_cedula.Border.Class = "TextBoxBorder"
        Me.Txt_cedula.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_cedula.Location = New System.Drawing.Point(131, 15)
        Me.Txt_cedula.MaxLength = 11
        Me.Txt_cedula.Name = "Txt_cedula"
        Me.Txt_cedula.ShortcutsEnabled = False
        Me.Txt_cedula.Size = New System.Drawing.Size(170, 31)
        Me.Txt_cedula.TabIndex = 1226
        Me.Txt_cedula.Tag = "NUMERIC"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(12, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 15)
        Me.Label1.TabIndex = 1224
        Me.Label1.Text = "Cédula"
        '
        'Frm_ClienteCashBackFidelizacion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(365, 64)
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(381, 103)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(381, 103)
        Me.Name = "Frm_ClienteCashBackFidelizacion"
        Me.Text = "CashBack Fidelizacion"
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ColorGroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Cmb_Prefijo As ComboBox
    Friend WithEvents Btn_BuscarCliente As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Txt_cedula As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label1 As Label
End Class
