<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_ClienteSelectorRetenciones
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ClienteSelectorRetenciones))
        Me.Grd_Busqueda = New System.Windows.Forms.DataGridView()
        Me.Txt_Filtro = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Lbl_Buscar = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Aceptar = New KLK_ComponentesVisuales.Buttons.RJButton()
        CType(Me.Grd_Busqueda, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ColorGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grd_Busqueda
        '
        Me.Grd_Busqueda.AllowUserToAddRows = False
        Me.Grd_Busqueda.AllowUserToDeleteRows = False
        Me.Grd_Busqueda.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grd_Busqueda.BackgroundColor = System.Drawing.Color.White
        Me.Grd_Busqueda.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grd_Busqueda.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.Grd_Busqueda.GridColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.Grd_Busqueda.Location = New System.Drawing.Point(3, 38)
        Me.Grd_Busqueda.Name = "Grd_Busqueda"
        Me.Grd_Busqueda.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grd_Busqueda.Size = New System.Drawing.Size(818, 290)
        Me.Grd_Busqueda.TabIndex = 3
        '
        'Txt_Filtro
        '
        Me.Txt_Filtro.BackColor = System.Drawing.Color.White
        Me.Txt_Filtro.Border.Class = "TextBoxBorder"
        Me.Txt_Filtro.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_Filtro.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Filtro.Location = New System.Drawing.Point(155, 4)
        Me.Txt_Filtro.Name = "Txt_Filtro"
        Me.Txt_Filtro.Size = New System.Drawing.Size(356, 29)
        Me.Txt_Filtro.TabIndex = 0
        '
        'Lbl_Buscar
        '
        Me.Lbl_Buscar.AutoSize = True
        Me.Lbl_Buscar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Lbl_Buscar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_Buscar.Location = New System.Drawing.Point(14, 12)
        Me.Lbl_Buscar.Name = "Lbl_Buscar"
        Me.Lbl_Buscar.Size = New System.Drawing.Size(136, 15)
        Me.Lbl_Buscar.TabIndex = 52
        Me.Lbl_Buscar.Text = "Código/Descripción:"
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_Buscar)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_Filtro)
        Me.ColorGroupBox1.Controls.Add(Me.Grd_Busqueda)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Cancelar)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Aceptar)
        Me.ColorGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColorGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(825, 412)
        Me.ColorGroupBox1.TabIndex = 53
        Me.ColorGroupBox1.TabStop = False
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
        Me.Btn_Cancelar.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleLeft
        Me.Btn_Cancelar.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_Cancelar.Location = New System.Drawing.Point(120, 350)
        Me.Btn_Cancelar.MaximumSize = New System.Drawing.Size(110, 48)
        Me.Btn_Cancelar.MinimumSize = New System.Drawing.Size(110, 48)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.Esquina_superior_derecha
        Me.Btn_Cancelar.ShortcutText = "ESC"
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.Size = New System.Drawing.Size(110, 48)
        Me.Btn_Cancelar.TabIndex = 1178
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
        Me.Btn_Aceptar.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleLeft
        Me.Btn_Aceptar.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_Aceptar.Location = New System.Drawing.Point(4, 350)
        Me.Btn_Aceptar.MaximumSize = New System.Drawing.Size(110, 48)
        Me.Btn_Aceptar.MinimumSize = New System.Drawing.Size(110, 48)
        Me.Btn_Aceptar.Name = "Btn_Aceptar"
        Me.Btn_Aceptar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Aceptar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Aceptar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.Esquina_superior_derecha
        Me.Btn_Aceptar.ShortcutText = "F2"
        Me.Btn_Aceptar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Aceptar.ShowShortcut = True
        Me.Btn_Aceptar.Size = New System.Drawing.Size(110, 48)
        Me.Btn_Aceptar.TabIndex = 1177
        Me.Btn_Aceptar.Text = "Guardar"
        Me.Btn_Aceptar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Aceptar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Aceptar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Aceptar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Aceptar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Aceptar.UseVisualStyleBackColor = False
        '
        'Frm_ClienteSelectorRetenciones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(825, 412)
        Me.ControlBox = False
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(841, 451)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(841, 451)
        Me.Name = "Frm_ClienteSelectorRetenciones"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Retenciones"
        CType(Me.Grd_Busqueda, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ColorGroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Grd_Busqueda As DataGridView
    Friend WithEvents Txt_Filtro As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Lbl_Buscar As Label
    Friend WithEvents Timer1 As Timer
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Aceptar As KLK_ComponentesVisuales.Buttons.RJButton
End Class
