<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_PagoPtosFidelizacion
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_PagoPtosFidelizacion))
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Txt_APagar = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Txt_APagarUsd = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Txt_PtosAGastar = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btn_aplicar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Txt_PtosFidelidad = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Txt_Monto = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Txt_MontoUsd = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.BindingNavigator1 = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ColorGroupBox1.SuspendLayout()
        CType(Me.BindingNavigator1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BindingNavigator1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.Txt_APagar)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_APagarUsd)
        Me.ColorGroupBox1.Controls.Add(Me.Label8)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_PtosAGastar)
        Me.ColorGroupBox1.Controls.Add(Me.Label11)
        Me.ColorGroupBox1.Controls.Add(Me.btn_aplicar)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Cancelar)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_PtosFidelidad)
        Me.ColorGroupBox1.Controls.Add(Me.Label4)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_Monto)
        Me.ColorGroupBox1.Controls.Add(Me.Label7)
        Me.ColorGroupBox1.Controls.Add(Me.Label6)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_MontoUsd)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(4, 4)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(458, 291)
        Me.ColorGroupBox1.TabIndex = 220
        Me.ColorGroupBox1.TabStop = False
        '
        'Txt_APagar
        '
        Me.Txt_APagar.BackColor = System.Drawing.Color.White
        Me.Txt_APagar.Border.Class = "TextBoxBorder"
        Me.Txt_APagar.Enabled = False
        Me.Txt_APagar.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_APagar.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Txt_APagar.Location = New System.Drawing.Point(146, 8)
        Me.Txt_APagar.Name = "Txt_APagar"
        Me.Txt_APagar.Size = New System.Drawing.Size(88, 38)
        Me.Txt_APagar.TabIndex = 1181
        Me.Txt_APagar.Text = "0,00"
        Me.Txt_APagar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_APagar.Visible = False
        '
        'Txt_APagarUsd
        '
        Me.Txt_APagarUsd.BackColor = System.Drawing.Color.White
        Me.Txt_APagarUsd.Enabled = False
        Me.Txt_APagarUsd.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_APagarUsd.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Txt_APagarUsd.Location = New System.Drawing.Point(240, 8)
        Me.Txt_APagarUsd.Name = "Txt_APagarUsd"
        Me.Txt_APagarUsd.ReadOnly = True
        Me.Txt_APagarUsd.Size = New System.Drawing.Size(204, 38)
        Me.Txt_APagarUsd.TabIndex = 1179
        Me.Txt_APagarUsd.TabStop = False
        Me.Txt_APagarUsd.Text = "0,00"
        Me.Txt_APagarUsd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(10, 17)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(84, 24)
        Me.Label8.TabIndex = 1180
        Me.Label8.Text = "A Pagar"
        '
        'Txt_PtosAGastar
        '
        Me.Txt_PtosAGastar.BackColor = System.Drawing.Color.White
        Me.Txt_PtosAGastar.Border.Class = "TextBoxBorder"
        Me.Txt_PtosAGastar.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_PtosAGastar.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!)
        Me.Txt_PtosAGastar.Location = New System.Drawing.Point(240, 90)
        Me.Txt_PtosAGastar.MaxLength = 6
        Me.Txt_PtosAGastar.Name = "Txt_PtosAGastar"
        Me.Txt_PtosAGastar.Size = New System.Drawing.Size(204, 38)
        Me.Txt_PtosAGastar.TabIndex = 1
        Me.Txt_PtosAGastar.Tag = "MONTO"
        Me.Txt_PtosAGastar.Text = "0,00"
        Me.Txt_PtosAGastar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(10, 96)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(138, 24)
        Me.Label11.TabIndex = 223
        Me.Label11.Text = "Ptos. a Gastar"
        '
        'btn_aplicar
        '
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
        Me.btn_aplicar.Checked = False
        Me.btn_aplicar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_aplicar.FlatAppearance.BorderSize = 0
        Me.btn_aplicar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_aplicar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_aplicar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_aplicar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_aplicar.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.btn_aplicar.Location = New System.Drawing.Point(6, 224)
        Me.btn_aplicar.MaximumSize = New System.Drawing.Size(107, 57)
        Me.btn_aplicar.MinimumSize = New System.Drawing.Size(107, 57)
        Me.btn_aplicar.Name = "btn_aplicar"
        Me.btn_aplicar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_aplicar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_aplicar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopCenter
        Me.btn_aplicar.ShortcutText = "F2"
        Me.btn_aplicar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_aplicar.ShowShortcut = True
        Me.btn_aplicar.Size = New System.Drawing.Size(107, 57)
        Me.btn_aplicar.TabIndex = 1177
        Me.btn_aplicar.TabStop = False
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
        Me.Btn_Cancelar.Location = New System.Drawing.Point(119, 224)
        Me.Btn_Cancelar.MaximumSize = New System.Drawing.Size(107, 57)
        Me.Btn_Cancelar.MinimumSize = New System.Drawing.Size(107, 57)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopCenter
        Me.Btn_Cancelar.ShortcutText = "ESC"
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.Size = New System.Drawing.Size(107, 57)
        Me.Btn_Cancelar.TabIndex = 1178
        Me.Btn_Cancelar.TabStop = False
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
        Me.Txt_PtosFidelidad.Border.Class = "TextBoxBorder"
        Me.Txt_PtosFidelidad.Enabled = False
        Me.Txt_PtosFidelidad.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_PtosFidelidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!)
        Me.Txt_PtosFidelidad.Location = New System.Drawing.Point(240, 49)
        Me.Txt_PtosFidelidad.MaxLength = 6
        Me.Txt_PtosFidelidad.Name = "Txt_PtosFidelidad"
        Me.Txt_PtosFidelidad.ReadOnly = True
        Me.Txt_PtosFidelidad.Size = New System.Drawing.Size(204, 38)
        Me.Txt_PtosFidelidad.TabIndex = 208
        Me.Txt_PtosFidelidad.TabStop = False
        Me.Txt_PtosFidelidad.Text = "0,00"
        Me.Txt_PtosFidelidad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(10, 54)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(171, 24)
        Me.Label4.TabIndex = 209
        Me.Label4.Text = "Ptos. Disponibles"
        '
        'Txt_Monto
        '
        Me.Txt_Monto.BackColor = System.Drawing.Color.White
        Me.Txt_Monto.Border.Class = "TextBoxBorder"
        Me.Txt_Monto.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_Monto.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!)
        Me.Txt_Monto.Location = New System.Drawing.Point(240, 131)
        Me.Txt_Monto.MaxLength = 15
        Me.Txt_Monto.Name = "Txt_Monto"
        Me.Txt_Monto.Size = New System.Drawing.Size(204, 38)
        Me.Txt_Monto.TabIndex = 2
        Me.Txt_Monto.Tag = "MONTO"
        Me.Txt_Monto.Text = "0,00"
        Me.Txt_Monto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(10, 137)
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
        Me.Label6.Location = New System.Drawing.Point(10, 178)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(115, 24)
        Me.Label6.TabIndex = 215
        Me.Label6.Text = "Monto USD"
        '
        'Txt_MontoUsd
        '
        Me.Txt_MontoUsd.BackColor = System.Drawing.Color.White
        Me.Txt_MontoUsd.Border.Class = "TextBoxBorder"
        Me.Txt_MontoUsd.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_MontoUsd.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!)
        Me.Txt_MontoUsd.Location = New System.Drawing.Point(240, 172)
        Me.Txt_MontoUsd.MaxLength = 15
        Me.Txt_MontoUsd.Name = "Txt_MontoUsd"
        Me.Txt_MontoUsd.Size = New System.Drawing.Size(204, 38)
        Me.Txt_MontoUsd.TabIndex = 3
        Me.Txt_MontoUsd.Tag = "MONTO"
        Me.Txt_MontoUsd.Text = "0,00"
        Me.Txt_MontoUsd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BindingNavigator1
        '
        Me.BindingNavigator1.AddNewItem = Nothing
        Me.BindingNavigator1.CountItem = Nothing
        Me.BindingNavigator1.DeleteItem = Nothing
        Me.BindingNavigator1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BindingNavigator1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorSeparator, Me.ToolStripLabel1, Me.ToolStripSeparator5, Me.ToolStripLabel4, Me.ToolStripSeparator8})
        Me.BindingNavigator1.Location = New System.Drawing.Point(0, 304)
        Me.BindingNavigator1.MoveFirstItem = Nothing
        Me.BindingNavigator1.MoveLastItem = Nothing
        Me.BindingNavigator1.MoveNextItem = Nothing
        Me.BindingNavigator1.MovePreviousItem = Nothing
        Me.BindingNavigator1.Name = "BindingNavigator1"
        Me.BindingNavigator1.PositionItem = Nothing
        Me.BindingNavigator1.Size = New System.Drawing.Size(466, 25)
        Me.BindingNavigator1.TabIndex = 284
        Me.BindingNavigator1.Text = "BindingNavigator1"
        '
        'BindingNavigatorSeparator
        '
        Me.BindingNavigatorSeparator.Name = "BindingNavigatorSeparator"
        Me.BindingNavigatorSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(64, 22)
        Me.ToolStripLabel1.Text = "F2:Guardar"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(48, 22)
        Me.ToolStripLabel4.Text = "Esc:Salir"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'Frm_PagoPtosFidelizacion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(466, 329)
        Me.ControlBox = False
        Me.Controls.Add(Me.BindingNavigator1)
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(482, 368)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(482, 368)
        Me.Name = "Frm_PagoPtosFidelizacion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pago Puntos Fidelizacion"
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ColorGroupBox1.PerformLayout()
        CType(Me.BindingNavigator1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BindingNavigator1.ResumeLayout(False)
        Me.BindingNavigator1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Txt_PtosFidelidad As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Txt_MontoUsd As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Txt_Monto As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Txt_PtosAGastar As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btn_aplicar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents BindingNavigator1 As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Txt_APagarUsd As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Txt_APagar As DevComponents.DotNetBar.Controls.TextBoxX
End Class
