<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_ArtAlternativos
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ArtAlternativos))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Grd_ArtAlternativos = New System.Windows.Forms.DataGridView()
        Me.Grd_ArtCombo = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Lbl_CodCombo = New System.Windows.Forms.Label()
        Me.Lbl_CodArt = New System.Windows.Forms.Label()
        Me.Txt_Descripcion = New System.Windows.Forms.TextBox()
        Me.btn_confirmar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Buscarproducto = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.btn_agregar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        CType(Me.Grd_ArtAlternativos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grd_ArtCombo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ColorGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grd_ArtAlternativos
        '
        Me.Grd_ArtAlternativos.AllowUserToAddRows = False
        Me.Grd_ArtAlternativos.AllowUserToDeleteRows = False
        Me.Grd_ArtAlternativos.AllowUserToOrderColumns = True
        Me.Grd_ArtAlternativos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grd_ArtAlternativos.BackgroundColor = System.Drawing.Color.White
        Me.Grd_ArtAlternativos.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grd_ArtAlternativos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.Grd_ArtAlternativos.GridColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.Grd_ArtAlternativos.Location = New System.Drawing.Point(8, 73)
        Me.Grd_ArtAlternativos.MaximumSize = New System.Drawing.Size(875, 193)
        Me.Grd_ArtAlternativos.Name = "Grd_ArtAlternativos"
        Me.Grd_ArtAlternativos.ReadOnly = True
        Me.Grd_ArtAlternativos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grd_ArtAlternativos.Size = New System.Drawing.Size(875, 175)
        Me.Grd_ArtAlternativos.TabIndex = 4
        '
        'Grd_ArtCombo
        '
        Me.Grd_ArtCombo.AllowUserToAddRows = False
        Me.Grd_ArtCombo.AllowUserToDeleteRows = False
        Me.Grd_ArtCombo.AllowUserToOrderColumns = True
        Me.Grd_ArtCombo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grd_ArtCombo.BackgroundColor = System.Drawing.Color.White
        Me.Grd_ArtCombo.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grd_ArtCombo.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.Grd_ArtCombo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grd_ArtCombo.GridColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.Grd_ArtCombo.Location = New System.Drawing.Point(8, 294)
        Me.Grd_ArtCombo.MaximumSize = New System.Drawing.Size(875, 193)
        Me.Grd_ArtCombo.Name = "Grd_ArtCombo"
        Me.Grd_ArtCombo.ReadOnly = True
        Me.Grd_ArtCombo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grd_ArtCombo.Size = New System.Drawing.Size(875, 158)
        Me.Grd_ArtCombo.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(12, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 13)
        Me.Label1.TabIndex = 1049
        Me.Label1.Text = "Cód. Combo:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(13, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(86, 13)
        Me.Label2.TabIndex = 1050
        Me.Label2.Text = "Cod. Artículo:"
        '
        'Lbl_CodCombo
        '
        Me.Lbl_CodCombo.AutoSize = True
        Me.Lbl_CodCombo.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_CodCombo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_CodCombo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_CodCombo.Location = New System.Drawing.Point(100, 10)
        Me.Lbl_CodCombo.Name = "Lbl_CodCombo"
        Me.Lbl_CodCombo.Size = New System.Drawing.Size(46, 13)
        Me.Lbl_CodCombo.TabIndex = 1051
        Me.Lbl_CodCombo.Text = "Código"
        '
        'Lbl_CodArt
        '
        Me.Lbl_CodArt.AutoSize = True
        Me.Lbl_CodArt.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_CodArt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_CodArt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_CodArt.Location = New System.Drawing.Point(101, 54)
        Me.Lbl_CodArt.Name = "Lbl_CodArt"
        Me.Lbl_CodArt.Size = New System.Drawing.Size(45, 13)
        Me.Lbl_CodArt.TabIndex = 1052
        Me.Lbl_CodArt.Text = "CodArt"
        '
        'Txt_Descripcion
        '
        Me.Txt_Descripcion.BackColor = System.Drawing.Color.White
        Me.Txt_Descripcion.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Txt_Descripcion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Descripcion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_Descripcion.Location = New System.Drawing.Point(103, 28)
        Me.Txt_Descripcion.MaxLength = 99999
        Me.Txt_Descripcion.Name = "Txt_Descripcion"
        Me.Txt_Descripcion.ReadOnly = True
        Me.Txt_Descripcion.Size = New System.Drawing.Size(784, 14)
        Me.Txt_Descripcion.TabIndex = 1111
        Me.Txt_Descripcion.Text = "Descripción"
        '
        'btn_confirmar
        '
        Me.btn_confirmar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_confirmar.BackColor = System.Drawing.Color.Transparent
        Me.btn_confirmar.BackgroundColor = System.Drawing.Color.White
        Me.btn_confirmar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_confirmar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_confirmar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_confirmar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_confirmar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_confirmar.BorderRadius = 20
        Me.btn_confirmar.BorderSize = 1
        Me.btn_confirmar.ButtonImage = My.Resources.Resources.Aceptar
        Me.btn_confirmar.Checked = False
        Me.btn_confirmar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_confirmar.FlatAppearance.BorderSize = 0
        Me.btn_confirmar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_confirmar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_confirmar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_confirmar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_confirmar.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.btn_confirmar.Location = New System.Drawing.Point(595, 456)
        Me.btn_confirmar.MaximumSize = New System.Drawing.Size(141, 70)
        Me.btn_confirmar.MinimumSize = New System.Drawing.Size(141, 70)
        Me.btn_confirmar.Name = "btn_confirmar"
        Me.btn_confirmar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_confirmar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_confirmar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.btn_confirmar.ShortcutText = "F2"
        Me.btn_confirmar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_confirmar.ShowShortcut = True
        Me.btn_confirmar.Size = New System.Drawing.Size(141, 70)
        Me.btn_confirmar.TabIndex = 1179
        Me.btn_confirmar.Text = "Confirmar cambio"
        Me.btn_confirmar.TextColor = System.Drawing.Color.Empty
        Me.btn_confirmar.TextColorChecked = System.Drawing.Color.White
        Me.btn_confirmar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_confirmar.TextColorHover = System.Drawing.Color.Empty
        Me.btn_confirmar.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_confirmar.UseVisualStyleBackColor = False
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
        Me.Btn_Cancelar.Location = New System.Drawing.Point(742, 456)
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
        Me.Btn_Cancelar.TabIndex = 1180
        Me.Btn_Cancelar.Text = "Cancelar"
        Me.Btn_Cancelar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cancelar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Cancelar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Cancelar.UseVisualStyleBackColor = False
        '
        'Btn_Buscarproducto
        '
        Me.Btn_Buscarproducto.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Buscarproducto.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Buscarproducto.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Buscarproducto.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Buscarproducto.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Buscarproducto.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Buscarproducto.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Buscarproducto.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Buscarproducto.BorderRadius = 10
        Me.Btn_Buscarproducto.BorderSize = 1
        Me.Btn_Buscarproducto.ButtonImage = My.Resources.Resources.Eliminar
        Me.Btn_Buscarproducto.Checked = False
        Me.Btn_Buscarproducto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Buscarproducto.FlatAppearance.BorderSize = 0
        Me.Btn_Buscarproducto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Buscarproducto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Buscarproducto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Buscarproducto.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleLeft
        Me.Btn_Buscarproducto.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_Buscarproducto.Location = New System.Drawing.Point(733, 253)
        Me.Btn_Buscarproducto.MaximumSize = New System.Drawing.Size(150, 33)
        Me.Btn_Buscarproducto.MinimumSize = New System.Drawing.Size(150, 33)
        Me.Btn_Buscarproducto.Name = "Btn_Buscarproducto"
        Me.Btn_Buscarproducto.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Buscarproducto.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Buscarproducto.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.BottomRight
        Me.Btn_Buscarproducto.ShortcutText = ""
        Me.Btn_Buscarproducto.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_Buscarproducto.ShowShortcut = True
        Me.Btn_Buscarproducto.Size = New System.Drawing.Size(150, 33)
        Me.Btn_Buscarproducto.TabIndex = 1190
        Me.Btn_Buscarproducto.Text = "Eliminar"
        Me.Btn_Buscarproducto.TextColor = System.Drawing.Color.Empty
        Me.Btn_Buscarproducto.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Buscarproducto.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Buscarproducto.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Buscarproducto.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Buscarproducto.UseVisualStyleBackColor = False
        '
        'btn_agregar
        '
        Me.btn_agregar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_agregar.BackColor = System.Drawing.Color.Transparent
        Me.btn_agregar.BackgroundColor = System.Drawing.Color.White
        Me.btn_agregar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_agregar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_agregar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_agregar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_agregar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_agregar.BorderRadius = 10
        Me.btn_agregar.BorderSize = 1
        Me.btn_agregar.ButtonImage = My.Resources.Resources.Agregar
        Me.btn_agregar.Checked = False
        Me.btn_agregar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_agregar.FlatAppearance.BorderSize = 0
        Me.btn_agregar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_agregar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_agregar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_agregar.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_agregar.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.btn_agregar.Location = New System.Drawing.Point(577, 253)
        Me.btn_agregar.MaximumSize = New System.Drawing.Size(150, 33)
        Me.btn_agregar.MinimumSize = New System.Drawing.Size(150, 33)
        Me.btn_agregar.Name = "btn_agregar"
        Me.btn_agregar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_agregar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_agregar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.BottomRight
        Me.btn_agregar.ShortcutText = ""
        Me.btn_agregar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.btn_agregar.ShowShortcut = True
        Me.btn_agregar.Size = New System.Drawing.Size(150, 33)
        Me.btn_agregar.TabIndex = 1191
        Me.btn_agregar.Text = "Agregar"
        Me.btn_agregar.TextColor = System.Drawing.Color.Empty
        Me.btn_agregar.TextColorChecked = System.Drawing.Color.White
        Me.btn_agregar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_agregar.TextColorHover = System.Drawing.Color.Empty
        Me.btn_agregar.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_agregar.UseVisualStyleBackColor = False
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.Txt_Descripcion)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_CodArt)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Buscarproducto)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_CodCombo)
        Me.ColorGroupBox1.Controls.Add(Me.btn_agregar)
        Me.ColorGroupBox1.Controls.Add(Me.Label2)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Cancelar)
        Me.ColorGroupBox1.Controls.Add(Me.Label1)
        Me.ColorGroupBox1.Controls.Add(Me.btn_confirmar)
        Me.ColorGroupBox1.Controls.Add(Me.Grd_ArtCombo)
        Me.ColorGroupBox1.Controls.Add(Me.Grd_ArtAlternativos)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(4, 2)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(893, 532)
        Me.ColorGroupBox1.TabIndex = 1192
        Me.ColorGroupBox1.TabStop = False
        '
        'Frm_ArtAlternativos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(899, 535)
        Me.ControlBox = False
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(1023, 574)
        Me.MinimumSize = New System.Drawing.Size(915, 574)
        Me.Name = "Frm_ArtAlternativos"
        Me.Text = "Artículos alternativos"
        CType(Me.Grd_ArtAlternativos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grd_ArtCombo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ColorGroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer1 As Timer
    Friend WithEvents Grd_ArtAlternativos As DataGridView
    Friend WithEvents Grd_ArtCombo As DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Lbl_CodCombo As Label
    Friend WithEvents Lbl_CodArt As Label
    Friend WithEvents Txt_Descripcion As TextBox
    Friend WithEvents btn_confirmar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Buscarproducto As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents btn_agregar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
End Class
