<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Egresos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Egresos))
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Txt_codigo = New System.Windows.Forms.TextBox()
        Me.Cmb_tipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Txt_monto = New System.Windows.Forms.TextBox()
        Me.Txt_comentario = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_Busqueda = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Anular = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Aceptar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.ColorGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(15, 19)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(57, 16)
        Me.Label19.TabIndex = 177
        Me.Label19.Text = "Código"
        '
        'Txt_codigo
        '
        Me.Txt_codigo.BackColor = System.Drawing.Color.White
        Me.Txt_codigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_codigo.Location = New System.Drawing.Point(115, 12)
        Me.Txt_codigo.MaxLength = 15
        Me.Txt_codigo.Multiline = True
        Me.Txt_codigo.Name = "Txt_codigo"
        Me.Txt_codigo.ReadOnly = True
        Me.Txt_codigo.Size = New System.Drawing.Size(152, 30)
        Me.Txt_codigo.TabIndex = 0
        '
        'Cmb_tipo
        '
        Me.Cmb_tipo.DisplayMember = "Text"
        Me.Cmb_tipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Cmb_tipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_tipo.FocusHighlightColor = System.Drawing.Color.White
        Me.Cmb_tipo.FocusHighlightEnabled = True
        Me.Cmb_tipo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmb_tipo.FormattingEnabled = True
        Me.Cmb_tipo.ItemHeight = 23
        Me.Cmb_tipo.Location = New System.Drawing.Point(115, 48)
        Me.Cmb_tipo.Name = "Cmb_tipo"
        Me.Cmb_tipo.Size = New System.Drawing.Size(251, 29)
        Me.Cmb_tipo.TabIndex = 1
        '
        'Txt_monto
        '
        Me.Txt_monto.BackColor = System.Drawing.Color.White
        Me.Txt_monto.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_monto.Location = New System.Drawing.Point(115, 79)
        Me.Txt_monto.MaxLength = 15
        Me.Txt_monto.Multiline = True
        Me.Txt_monto.Name = "Txt_monto"
        Me.Txt_monto.Size = New System.Drawing.Size(251, 35)
        Me.Txt_monto.TabIndex = 2
        Me.Txt_monto.Tag = "MONTO"
        Me.Txt_monto.Text = "0,00"
        Me.Txt_monto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_comentario
        '
        Me.Txt_comentario.BackColor = System.Drawing.Color.White
        Me.Txt_comentario.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_comentario.Location = New System.Drawing.Point(115, 115)
        Me.Txt_comentario.MaxLength = 100
        Me.Txt_comentario.Multiline = True
        Me.Txt_comentario.Name = "Txt_comentario"
        Me.Txt_comentario.Size = New System.Drawing.Size(251, 94)
        Me.Txt_comentario.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(14, 125)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 16)
        Me.Label1.TabIndex = 181
        Me.Label1.Text = "Comentario"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(15, 95)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 16)
        Me.Label2.TabIndex = 182
        Me.Label2.Text = "Monto Usd:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(15, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 16)
        Me.Label3.TabIndex = 183
        Me.Label3.Text = "Tipo"
        '
        'Timer1
        '
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BackColor = System.Drawing.Color.White
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Busqueda)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Anular)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Cancelar)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Aceptar)
        Me.ColorGroupBox1.Controls.Add(Me.Cmb_tipo)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_codigo)
        Me.ColorGroupBox1.Controls.Add(Me.Label19)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_monto)
        Me.ColorGroupBox1.Controls.Add(Me.Label3)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_comentario)
        Me.ColorGroupBox1.Controls.Add(Me.Label2)
        Me.ColorGroupBox1.Controls.Add(Me.Label1)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(2, 2)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(388, 312)
        Me.ColorGroupBox1.TabIndex = 1171
        Me.ColorGroupBox1.TabStop = False
        '
        'Btn_Busqueda
        '
        Me.Btn_Busqueda.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Busqueda.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Busqueda.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Busqueda.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Busqueda.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Busqueda.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Busqueda.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Busqueda.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Busqueda.BorderRadius = 10
        Me.Btn_Busqueda.BorderSize = 1
        Me.Btn_Busqueda.ButtonImage = My.Resources.Resources.Lupa2
        Me.Btn_Busqueda.Checked = False
        Me.Btn_Busqueda.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Busqueda.FlatAppearance.BorderSize = 0
        Me.Btn_Busqueda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Busqueda.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Busqueda.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Busqueda.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleCenter
        Me.Btn_Busqueda.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_Busqueda.Location = New System.Drawing.Point(271, 12)
        Me.Btn_Busqueda.MaximumSize = New System.Drawing.Size(30, 29)
        Me.Btn_Busqueda.MinimumSize = New System.Drawing.Size(30, 29)
        Me.Btn_Busqueda.Name = "Btn_Busqueda"
        Me.Btn_Busqueda.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_Busqueda.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Busqueda.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_Busqueda.ShortcutText = ""
        Me.Btn_Busqueda.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_Busqueda.ShowShortcut = False
        Me.Btn_Busqueda.Size = New System.Drawing.Size(30, 29)
        Me.Btn_Busqueda.TabIndex = 1191
        Me.Btn_Busqueda.TextColor = System.Drawing.Color.Empty
        Me.Btn_Busqueda.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Busqueda.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Busqueda.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Busqueda.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Busqueda.UseVisualStyleBackColor = False
        '
        'Btn_Anular
        '
        Me.Btn_Anular.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Anular.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Anular.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Anular.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Anular.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Anular.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Anular.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Anular.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Anular.BorderRadius = 20
        Me.Btn_Anular.BorderSize = 1
        Me.Btn_Anular.ButtonImage = My.Resources.Resources.Eliminar1
        Me.Btn_Anular.Checked = False
        Me.Btn_Anular.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Anular.FlatAppearance.BorderSize = 0
        Me.Btn_Anular.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Anular.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Anular.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Anular.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Anular.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Anular.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_Anular.Location = New System.Drawing.Point(136, 231)
        Me.Btn_Anular.MaximumSize = New System.Drawing.Size(116, 70)
        Me.Btn_Anular.MinimumSize = New System.Drawing.Size(116, 70)
        Me.Btn_Anular.Name = "Btn_Anular"
        Me.Btn_Anular.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Anular.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Anular.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_Anular.ShortcutText = "F3"
        Me.Btn_Anular.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Anular.ShowShortcut = True
        Me.Btn_Anular.Size = New System.Drawing.Size(116, 70)
        Me.Btn_Anular.TabIndex = 1186
        Me.Btn_Anular.Text = "Anular"
        Me.Btn_Anular.TextColor = System.Drawing.Color.Empty
        Me.Btn_Anular.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Anular.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Anular.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Anular.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Anular.UseVisualStyleBackColor = False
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
        Me.Btn_Cancelar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Cancelar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Cancelar.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_Cancelar.Location = New System.Drawing.Point(258, 231)
        Me.Btn_Cancelar.MaximumSize = New System.Drawing.Size(116, 70)
        Me.Btn_Cancelar.MinimumSize = New System.Drawing.Size(116, 70)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_Cancelar.ShortcutText = "ESC"
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.Size = New System.Drawing.Size(116, 70)
        Me.Btn_Cancelar.TabIndex = 1185
        Me.Btn_Cancelar.Text = "Cancelar"
        Me.Btn_Cancelar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cancelar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Cancelar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Cancelar.UseVisualStyleBackColor = False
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
        Me.Btn_Aceptar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Aceptar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Aceptar.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_Aceptar.Location = New System.Drawing.Point(14, 231)
        Me.Btn_Aceptar.MaximumSize = New System.Drawing.Size(116, 70)
        Me.Btn_Aceptar.MinimumSize = New System.Drawing.Size(116, 70)
        Me.Btn_Aceptar.Name = "Btn_Aceptar"
        Me.Btn_Aceptar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Aceptar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Aceptar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_Aceptar.ShortcutText = "F2"
        Me.Btn_Aceptar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Aceptar.ShowShortcut = True
        Me.Btn_Aceptar.Size = New System.Drawing.Size(116, 70)
        Me.Btn_Aceptar.TabIndex = 1184
        Me.Btn_Aceptar.Text = "Aceptar"
        Me.Btn_Aceptar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Aceptar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Aceptar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Aceptar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Aceptar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Aceptar.UseVisualStyleBackColor = False
        '
        'Frm_Egresos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(390, 315)
        Me.ControlBox = False
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(406, 354)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(406, 354)
        Me.Name = "Frm_Egresos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Egresos de Caja"
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ColorGroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label19 As Label
    Friend WithEvents Txt_codigo As TextBox
    Friend WithEvents Cmb_tipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Txt_monto As TextBox
    Friend WithEvents Txt_comentario As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Timer1 As Timer
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Btn_Anular As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Aceptar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Busqueda As KLK_ComponentesVisuales.Buttons.RJButton
End Class
