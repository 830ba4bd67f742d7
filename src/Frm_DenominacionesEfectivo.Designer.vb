<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_DenominacionesEfectivo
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_DenominacionesEfectivo))
        Me.Grd_Monedas = New System.Windows.Forms.DataGridView()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Txt_Total = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_Aceptar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        CType(Me.Grd_Monedas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ColorGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grd_Monedas
        '
        Me.Grd_Monedas.AllowUserToAddRows = False
        Me.Grd_Monedas.AllowUserToDeleteRows = False
        Me.Grd_Monedas.AllowUserToResizeColumns = False
        Me.Grd_Monedas.AllowUserToResizeRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        Me.Grd_Monedas.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.Grd_Monedas.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Grd_Monedas.BackgroundColor = System.Drawing.Color.White
        Me.Grd_Monedas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Grd_Monedas.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grd_Monedas.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.Grd_Monedas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Grd_Monedas.DefaultCellStyle = DataGridViewCellStyle4
        Me.Grd_Monedas.GridColor = System.Drawing.Color.White
        Me.Grd_Monedas.Location = New System.Drawing.Point(14, 39)
        Me.Grd_Monedas.MaximumSize = New System.Drawing.Size(506, 227)
        Me.Grd_Monedas.MinimumSize = New System.Drawing.Size(506, 227)
        Me.Grd_Monedas.MultiSelect = False
        Me.Grd_Monedas.Name = "Grd_Monedas"
        Me.Grd_Monedas.ReadOnly = True
        Me.Grd_Monedas.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grd_Monedas.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.Grd_Monedas.RowHeadersVisible = False
        Me.Grd_Monedas.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.Grd_Monedas.Size = New System.Drawing.Size(506, 227)
        Me.Grd_Monedas.TabIndex = 1041
        Me.Grd_Monedas.Tag = "MONTO"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(243, 281)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 24)
        Me.Label8.TabIndex = 1045
        Me.Label8.Text = "Total"
        '
        'Txt_Total
        '
        Me.Txt_Total.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_Total.Border.Class = "TextBoxBorder"
        Me.Txt_Total.Enabled = False
        Me.Txt_Total.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_Total.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Total.Location = New System.Drawing.Point(305, 272)
        Me.Txt_Total.Name = "Txt_Total"
        Me.Txt_Total.Size = New System.Drawing.Size(204, 38)
        Me.Txt_Total.TabIndex = 1044
        Me.Txt_Total.Text = "0,00"
        Me.Txt_Total.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(14, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 24)
        Me.Label1.TabIndex = 1046
        Me.Label1.Text = "Dolares"
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BackColor = System.Drawing.Color.White
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.Label8)
        Me.ColorGroupBox1.Controls.Add(Me.Label1)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_Total)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Aceptar)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Cancelar)
        Me.ColorGroupBox1.Controls.Add(Me.Grd_Monedas)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(2, 2)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(536, 378)
        Me.ColorGroupBox1.TabIndex = 1186
        Me.ColorGroupBox1.TabStop = False
        '
        'Btn_Aceptar
        '
        Me.Btn_Aceptar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Aceptar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Aceptar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Aceptar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Aceptar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Aceptar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Aceptar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Aceptar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Aceptar.BorderRadius = 20
        Me.Btn_Aceptar.BorderSize = 1
        Me.Btn_Aceptar.ButtonImage = My.Resources.Resources.Aceptar
        Me.Btn_Aceptar.Checked = False
        Me.Btn_Aceptar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Aceptar.FlatAppearance.BorderSize = 0
        Me.Btn_Aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Aceptar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Aceptar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Aceptar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Aceptar.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_Aceptar.Location = New System.Drawing.Point(14, 315)
        Me.Btn_Aceptar.Name = "Btn_Aceptar"
        Me.Btn_Aceptar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Aceptar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Aceptar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Aceptar.ShortcutText = ""
        Me.Btn_Aceptar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_Aceptar.ShowShortcut = True
        Me.Btn_Aceptar.Size = New System.Drawing.Size(98, 57)
        Me.Btn_Aceptar.TabIndex = 1187
        Me.Btn_Aceptar.Text = "Aceptar"
        Me.Btn_Aceptar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Aceptar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Aceptar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Aceptar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Aceptar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Aceptar.UseVisualStyleBackColor = False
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
        Me.Btn_Cancelar.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_Cancelar.Location = New System.Drawing.Point(118, 315)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Cancelar.ShortcutText = ""
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.Size = New System.Drawing.Size(98, 57)
        Me.Btn_Cancelar.TabIndex = 1186
        Me.Btn_Cancelar.Text = "Cancelar"
        Me.Btn_Cancelar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cancelar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Cancelar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Cancelar.UseVisualStyleBackColor = False
        '
        'Frm_DenominacionesEfectivo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(541, 383)
        Me.ControlBox = False
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(557, 422)
        Me.MinimumSize = New System.Drawing.Size(557, 422)
        Me.Name = "Frm_DenominacionesEfectivo"
        Me.Text = "Desglose de Efectivo y Monedas"
        CType(Me.Grd_Monedas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ColorGroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Grd_Monedas As System.Windows.Forms.DataGridView
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Txt_Total As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Btn_Aceptar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
End Class
