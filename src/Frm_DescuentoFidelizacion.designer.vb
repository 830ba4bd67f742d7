<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_DescuentoFidelizacion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_DescuentoFidelizacion))
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.btn_aplicar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Txt_PtosFidelidad = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Txt_PorcDescFidelidad = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Txt_MontoBaseFidelidad = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Txt_MontoBaseFidelidadUsd = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ColorGroupBox2 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Txt_PtosAGastar = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Txt_PorcDescAdicional = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Txt_Monto = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Txt_TotalDescuentoUsd = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Txt_TotalDescuento = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Txt_MontoUsd = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Txt_TotalPorcDescuento = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ColorGroupBox1.SuspendLayout()
        Me.ColorGroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.btn_aplicar)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Cancelar)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_PtosFidelidad)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_PorcDescFidelidad)
        Me.ColorGroupBox1.Controls.Add(Me.Label3)
        Me.ColorGroupBox1.Controls.Add(Me.Label4)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_MontoBaseFidelidad)
        Me.ColorGroupBox1.Controls.Add(Me.Label7)
        Me.ColorGroupBox1.Controls.Add(Me.Label6)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_MontoBaseFidelidadUsd)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(12, 4)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(369, 272)
        Me.ColorGroupBox1.TabIndex = 220
        Me.ColorGroupBox1.TabStop = False
        '
        'btn_aplicar
        '
        Me.btn_aplicar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_aplicar.BackColor = System.Drawing.Color.Transparent
        Me.btn_aplicar.BackgroundColor = System.Drawing.Color.White
        Me.btn_aplicar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_aplicar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_aplicar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_aplicar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_aplicar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_aplicar.BorderRadius = 20
        Me.btn_aplicar.BorderSize = 1
        Me.btn_aplicar.ButtonImage = My.Resources.Resources.Aceptar
        Me.btn_aplicar.Checked = True
        Me.btn_aplicar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_aplicar.FlatAppearance.BorderSize = 0
        Me.btn_aplicar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_aplicar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_aplicar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_aplicar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_aplicar.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.btn_aplicar.Location = New System.Drawing.Point(12, 194)
        Me.btn_aplicar.MaximumSize = New System.Drawing.Size(141, 70)
        Me.btn_aplicar.MinimumSize = New System.Drawing.Size(141, 70)
        Me.btn_aplicar.Name = "btn_aplicar"
        Me.btn_aplicar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_aplicar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_aplicar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.btn_aplicar.ShortcutText = "F3"
        Me.btn_aplicar.ShortcutTextColor = System.Drawing.Color.White
        Me.btn_aplicar.ShowShortcut = True
        Me.btn_aplicar.Size = New System.Drawing.Size(141, 70)
        Me.btn_aplicar.TabIndex = 1177
        Me.btn_aplicar.Text = "Aplicar"
        Me.btn_aplicar.TextColor = System.Drawing.Color.Empty
        Me.btn_aplicar.TextColorChecked = System.Drawing.Color.White
        Me.btn_aplicar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_aplicar.TextColorHover = System.Drawing.Color.Empty
        Me.btn_aplicar.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_aplicar.UseVisualStyleBackColor = False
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
        Me.Btn_Cancelar.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_Cancelar.Location = New System.Drawing.Point(159, 194)
        Me.Btn_Cancelar.MaximumSize = New System.Drawing.Size(141, 70)
        Me.Btn_Cancelar.MinimumSize = New System.Drawing.Size(141, 70)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_Cancelar.ShortcutText = "ESC"
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.Size = New System.Drawing.Size(141, 70)
        Me.Btn_Cancelar.TabIndex = 1178
        Me.Btn_Cancelar.Text = "Cancelar"
        Me.Btn_Cancelar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cancelar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Cancelar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Cancelar.UseVisualStyleBackColor = False
        '
        'Txt_PtosFidelidad
        '
        Me.Txt_PtosFidelidad.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_PtosFidelidad.Border.Class = "TextBoxBorder"
        Me.Txt_PtosFidelidad.Enabled = False
        Me.Txt_PtosFidelidad.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_PtosFidelidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_PtosFidelidad.Location = New System.Drawing.Point(185, 10)
        Me.Txt_PtosFidelidad.MaxLength = 6
        Me.Txt_PtosFidelidad.Name = "Txt_PtosFidelidad"
        Me.Txt_PtosFidelidad.ReadOnly = True
        Me.Txt_PtosFidelidad.Size = New System.Drawing.Size(172, 35)
        Me.Txt_PtosFidelidad.TabIndex = 208
        Me.Txt_PtosFidelidad.Text = "0,00"
        Me.Txt_PtosFidelidad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_PorcDescFidelidad
        '
        Me.Txt_PorcDescFidelidad.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_PorcDescFidelidad.Border.Class = "TextBoxBorder"
        Me.Txt_PorcDescFidelidad.Enabled = False
        Me.Txt_PorcDescFidelidad.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_PorcDescFidelidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_PorcDescFidelidad.Location = New System.Drawing.Point(185, 48)
        Me.Txt_PorcDescFidelidad.MaxLength = 6
        Me.Txt_PorcDescFidelidad.Name = "Txt_PorcDescFidelidad"
        Me.Txt_PorcDescFidelidad.ReadOnly = True
        Me.Txt_PorcDescFidelidad.Size = New System.Drawing.Size(172, 35)
        Me.Txt_PorcDescFidelidad.TabIndex = 206
        Me.Txt_PorcDescFidelidad.Tag = "MONTO"
        Me.Txt_PorcDescFidelidad.Text = "0,00"
        Me.Txt_PorcDescFidelidad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(8, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(152, 24)
        Me.Label3.TabIndex = 207
        Me.Label3.Text = "Porc. Fidelidad"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(8, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(171, 24)
        Me.Label4.TabIndex = 209
        Me.Label4.Text = "Ptos. Disponibles"
        '
        'Txt_MontoBaseFidelidad
        '
        Me.Txt_MontoBaseFidelidad.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_MontoBaseFidelidad.Border.Class = "TextBoxBorder"
        Me.Txt_MontoBaseFidelidad.Enabled = False
        Me.Txt_MontoBaseFidelidad.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_MontoBaseFidelidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_MontoBaseFidelidad.Location = New System.Drawing.Point(185, 86)
        Me.Txt_MontoBaseFidelidad.MaxLength = 15
        Me.Txt_MontoBaseFidelidad.Name = "Txt_MontoBaseFidelidad"
        Me.Txt_MontoBaseFidelidad.Size = New System.Drawing.Size(172, 35)
        Me.Txt_MontoBaseFidelidad.TabIndex = 212
        Me.Txt_MontoBaseFidelidad.Tag = "MONTO"
        Me.Txt_MontoBaseFidelidad.Text = "0,00"
        Me.Txt_MontoBaseFidelidad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(8, 92)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 24)
        Me.Label7.TabIndex = 213
        Me.Label7.Text = "Monto"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(8, 130)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(115, 24)
        Me.Label6.TabIndex = 215
        Me.Label6.Text = "Monto USD"
        '
        'Txt_MontoBaseFidelidadUsd
        '
        Me.Txt_MontoBaseFidelidadUsd.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_MontoBaseFidelidadUsd.Border.Class = "TextBoxBorder"
        Me.Txt_MontoBaseFidelidadUsd.Enabled = False
        Me.Txt_MontoBaseFidelidadUsd.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_MontoBaseFidelidadUsd.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_MontoBaseFidelidadUsd.Location = New System.Drawing.Point(185, 124)
        Me.Txt_MontoBaseFidelidadUsd.MaxLength = 15
        Me.Txt_MontoBaseFidelidadUsd.Name = "Txt_MontoBaseFidelidadUsd"
        Me.Txt_MontoBaseFidelidadUsd.Size = New System.Drawing.Size(172, 35)
        Me.Txt_MontoBaseFidelidadUsd.TabIndex = 214
        Me.Txt_MontoBaseFidelidadUsd.Tag = "MONTO"
        Me.Txt_MontoBaseFidelidadUsd.Text = "0,00"
        Me.Txt_MontoBaseFidelidadUsd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColorGroupBox2
        '
        Me.ColorGroupBox2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox2.BorderRadius = 15
        Me.ColorGroupBox2.Controls.Add(Me.Txt_PtosAGastar)
        Me.ColorGroupBox2.Controls.Add(Me.Label11)
        Me.ColorGroupBox2.Controls.Add(Me.Txt_PorcDescAdicional)
        Me.ColorGroupBox2.Controls.Add(Me.Label9)
        Me.ColorGroupBox2.Controls.Add(Me.Txt_Monto)
        Me.ColorGroupBox2.Controls.Add(Me.Txt_TotalDescuentoUsd)
        Me.ColorGroupBox2.Controls.Add(Me.Label10)
        Me.ColorGroupBox2.Controls.Add(Me.Label8)
        Me.ColorGroupBox2.Controls.Add(Me.Label1)
        Me.ColorGroupBox2.Controls.Add(Me.Txt_TotalDescuento)
        Me.ColorGroupBox2.Controls.Add(Me.Txt_MontoUsd)
        Me.ColorGroupBox2.Controls.Add(Me.Label5)
        Me.ColorGroupBox2.Controls.Add(Me.Label2)
        Me.ColorGroupBox2.Controls.Add(Me.Txt_TotalPorcDescuento)
        Me.ColorGroupBox2.Location = New System.Drawing.Point(387, 4)
        Me.ColorGroupBox2.Name = "ColorGroupBox2"
        Me.ColorGroupBox2.Size = New System.Drawing.Size(411, 272)
        Me.ColorGroupBox2.TabIndex = 221
        Me.ColorGroupBox2.TabStop = False
        '
        'Txt_PtosAGastar
        '
        Me.Txt_PtosAGastar.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_PtosAGastar.Border.Class = "TextBoxBorder"
        Me.Txt_PtosAGastar.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_PtosAGastar.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_PtosAGastar.Location = New System.Drawing.Point(224, 10)
        Me.Txt_PtosAGastar.MaxLength = 6
        Me.Txt_PtosAGastar.Name = "Txt_PtosAGastar"
        Me.Txt_PtosAGastar.Size = New System.Drawing.Size(172, 35)
        Me.Txt_PtosAGastar.TabIndex = 222
        Me.Txt_PtosAGastar.Tag = "MONTO"
        Me.Txt_PtosAGastar.Text = "0,00"
        Me.Txt_PtosAGastar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(7, 15)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(138, 24)
        Me.Label11.TabIndex = 223
        Me.Label11.Text = "Ptos. a Gastar"
        '
        'Txt_PorcDescAdicional
        '
        Me.Txt_PorcDescAdicional.BackColor = System.Drawing.Color.OldLace
        '
        '
        '
        Me.Txt_PorcDescAdicional.Border.Class = "TextBoxBorder"
        Me.Txt_PorcDescAdicional.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_PorcDescAdicional.Location = New System.Drawing.Point(619, 10)
        Me.Txt_PorcDescAdicional.MaxLength = 6
        Me.Txt_PorcDescAdicional.Name = "Txt_PorcDescAdicional"
        Me.Txt_PorcDescAdicional.Size = New System.Drawing.Size(172, 35)
        Me.Txt_PorcDescAdicional.TabIndex = 198
        Me.Txt_PorcDescAdicional.Text = "0,00"
        Me.Txt_PorcDescAdicional.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_PorcDescAdicional.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(7, 206)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(167, 24)
        Me.Label9.TabIndex = 219
        Me.Label9.Text = "Monto Total USD"
        '
        'Txt_Monto
        '
        Me.Txt_Monto.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_Monto.Border.Class = "TextBoxBorder"
        Me.Txt_Monto.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_Monto.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Monto.Location = New System.Drawing.Point(224, 48)
        Me.Txt_Monto.MaxLength = 15
        Me.Txt_Monto.Name = "Txt_Monto"
        Me.Txt_Monto.Size = New System.Drawing.Size(172, 35)
        Me.Txt_Monto.TabIndex = 199
        Me.Txt_Monto.Tag = "MONTO"
        Me.Txt_Monto.Text = "0,00"
        Me.Txt_Monto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_TotalDescuentoUsd
        '
        Me.Txt_TotalDescuentoUsd.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_TotalDescuentoUsd.Border.Class = "TextBoxBorder"
        Me.Txt_TotalDescuentoUsd.Enabled = False
        Me.Txt_TotalDescuentoUsd.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_TotalDescuentoUsd.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TotalDescuentoUsd.Location = New System.Drawing.Point(224, 200)
        Me.Txt_TotalDescuentoUsd.MaxLength = 15
        Me.Txt_TotalDescuentoUsd.Name = "Txt_TotalDescuentoUsd"
        Me.Txt_TotalDescuentoUsd.ReadOnly = True
        Me.Txt_TotalDescuentoUsd.Size = New System.Drawing.Size(172, 35)
        Me.Txt_TotalDescuentoUsd.TabIndex = 218
        Me.Txt_TotalDescuentoUsd.Text = "0,00"
        Me.Txt_TotalDescuentoUsd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(7, 168)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(120, 24)
        Me.Label10.TabIndex = 217
        Me.Label10.Text = "Monto Total"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(412, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(211, 24)
        Me.Label8.TabIndex = 200
        Me.Label8.Text = "Porc. Desc. Adicional"
        Me.Label8.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(7, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(161, 24)
        Me.Label1.TabIndex = 201
        Me.Label1.Text = "Monto Adicional"
        '
        'Txt_TotalDescuento
        '
        Me.Txt_TotalDescuento.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_TotalDescuento.Border.Class = "TextBoxBorder"
        Me.Txt_TotalDescuento.Enabled = False
        Me.Txt_TotalDescuento.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_TotalDescuento.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TotalDescuento.Location = New System.Drawing.Point(224, 162)
        Me.Txt_TotalDescuento.MaxLength = 15
        Me.Txt_TotalDescuento.Name = "Txt_TotalDescuento"
        Me.Txt_TotalDescuento.ReadOnly = True
        Me.Txt_TotalDescuento.Size = New System.Drawing.Size(172, 35)
        Me.Txt_TotalDescuento.TabIndex = 216
        Me.Txt_TotalDescuento.Text = "0,00"
        Me.Txt_TotalDescuento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_MontoUsd
        '
        Me.Txt_MontoUsd.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_MontoUsd.Border.Class = "TextBoxBorder"
        Me.Txt_MontoUsd.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_MontoUsd.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_MontoUsd.Location = New System.Drawing.Point(224, 86)
        Me.Txt_MontoUsd.MaxLength = 15
        Me.Txt_MontoUsd.Name = "Txt_MontoUsd"
        Me.Txt_MontoUsd.Size = New System.Drawing.Size(172, 35)
        Me.Txt_MontoUsd.TabIndex = 204
        Me.Txt_MontoUsd.Tag = "MONTO"
        Me.Txt_MontoUsd.Text = "0,00"
        Me.Txt_MontoUsd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(7, 130)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(199, 24)
        Me.Label5.TabIndex = 211
        Me.Label5.Text = "Porc. Total a Aplicar"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(7, 92)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(214, 24)
        Me.Label2.TabIndex = 205
        Me.Label2.Text = "Monto  Adicional USD"
        '
        'Txt_TotalPorcDescuento
        '
        Me.Txt_TotalPorcDescuento.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_TotalPorcDescuento.Border.Class = "TextBoxBorder"
        Me.Txt_TotalPorcDescuento.Enabled = False
        Me.Txt_TotalPorcDescuento.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_TotalPorcDescuento.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TotalPorcDescuento.Location = New System.Drawing.Point(224, 124)
        Me.Txt_TotalPorcDescuento.MaxLength = 6
        Me.Txt_TotalPorcDescuento.Name = "Txt_TotalPorcDescuento"
        Me.Txt_TotalPorcDescuento.ReadOnly = True
        Me.Txt_TotalPorcDescuento.Size = New System.Drawing.Size(172, 35)
        Me.Txt_TotalPorcDescuento.TabIndex = 210
        Me.Txt_TotalPorcDescuento.Text = "0,00"
        Me.Txt_TotalPorcDescuento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Frm_DescuentoFidelizacion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(817, 280)
        Me.ControlBox = False
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Controls.Add(Me.ColorGroupBox2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(833, 319)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(833, 319)
        Me.Name = "Frm_DescuentoFidelizacion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Descuento Fidelizacion"
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ColorGroupBox1.PerformLayout()
        Me.ColorGroupBox2.ResumeLayout(False)
        Me.ColorGroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Txt_PorcDescAdicional As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_Monto As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label8 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Txt_MontoUsd As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label3 As Label
    Friend WithEvents Txt_PorcDescFidelidad As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label4 As Label
    Friend WithEvents Txt_PtosFidelidad As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label5 As Label
    Friend WithEvents Txt_TotalPorcDescuento As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label6 As Label
    Friend WithEvents Txt_MontoBaseFidelidadUsd As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label7 As Label
    Friend WithEvents Txt_MontoBaseFidelidad As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label9 As Label
    Friend WithEvents Txt_TotalDescuentoUsd As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label10 As Label
    Friend WithEvents Txt_TotalDescuento As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents ColorGroupBox2 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Txt_PtosAGastar As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label11 As Label
    Friend WithEvents btn_aplicar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
End Class
