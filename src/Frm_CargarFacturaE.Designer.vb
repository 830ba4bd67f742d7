<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_CargarFacturaE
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
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_CargarFacturaE))
        Me.Grd_Facturas = New System.Windows.Forms.DataGridView()
        Me.Lbl_Buscar = New System.Windows.Forms.Label()
        Me.txt_filtro = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.grd_linea = New System.Windows.Forms.DataGridView()
        Me.Btn_guardarEsperaPermanente = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_precuenta = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_guardar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.RecuperarProfit = New KLK_ComponentesVisuales.Buttons.RJButton()
        CType(Me.Grd_Facturas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grd_linea, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ColorGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grd_Facturas
        '
        Me.Grd_Facturas.AllowUserToAddRows = False
        Me.Grd_Facturas.AllowUserToDeleteRows = False
        Me.Grd_Facturas.AllowUserToResizeColumns = False
        Me.Grd_Facturas.AllowUserToResizeRows = False
        Me.Grd_Facturas.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.Grd_Facturas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Grd_Facturas.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.Grd_Facturas.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grd_Facturas.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle21
        Me.Grd_Facturas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Grd_Facturas.DefaultCellStyle = DataGridViewCellStyle22
        Me.Grd_Facturas.GridColor = System.Drawing.SystemColors.ControlLightLight
        Me.Grd_Facturas.Location = New System.Drawing.Point(5, 49)
        Me.Grd_Facturas.MultiSelect = False
        Me.Grd_Facturas.Name = "Grd_Facturas"
        Me.Grd_Facturas.ReadOnly = True
        Me.Grd_Facturas.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle23.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle23.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grd_Facturas.RowHeadersDefaultCellStyle = DataGridViewCellStyle23
        Me.Grd_Facturas.RowHeadersVisible = False
        Me.Grd_Facturas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grd_Facturas.Size = New System.Drawing.Size(890, 217)
        Me.Grd_Facturas.TabIndex = 0
        '
        'Lbl_Buscar
        '
        Me.Lbl_Buscar.AutoSize = True
        Me.Lbl_Buscar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Lbl_Buscar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_Buscar.Location = New System.Drawing.Point(11, 27)
        Me.Lbl_Buscar.Name = "Lbl_Buscar"
        Me.Lbl_Buscar.Size = New System.Drawing.Size(56, 15)
        Me.Lbl_Buscar.TabIndex = 54
        Me.Lbl_Buscar.Text = "Código:"
        '
        'txt_filtro
        '
        Me.txt_filtro.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_filtro.Border.Class = "TextBoxBorder"
        Me.txt_filtro.FocusHighlightColor = System.Drawing.Color.Navy
        Me.txt_filtro.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_filtro.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.txt_filtro.Location = New System.Drawing.Point(67, 6)
        Me.txt_filtro.Multiline = True
        Me.txt_filtro.Name = "txt_filtro"
        Me.txt_filtro.Size = New System.Drawing.Size(318, 41)
        Me.txt_filtro.TabIndex = 53
        '
        'Timer1
        '
        '
        'grd_linea
        '
        Me.grd_linea.AllowUserToAddRows = False
        Me.grd_linea.AllowUserToDeleteRows = False
        Me.grd_linea.AllowUserToResizeColumns = False
        Me.grd_linea.AllowUserToResizeRows = False
        Me.grd_linea.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.grd_linea.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grd_linea.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.grd_linea.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle24.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd_linea.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle24
        Me.grd_linea.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle25.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle25.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd_linea.DefaultCellStyle = DataGridViewCellStyle25
        Me.grd_linea.GridColor = System.Drawing.SystemColors.ControlLightLight
        Me.grd_linea.Location = New System.Drawing.Point(9, 277)
        Me.grd_linea.MultiSelect = False
        Me.grd_linea.Name = "grd_linea"
        Me.grd_linea.ReadOnly = True
        Me.grd_linea.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle26.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd_linea.RowHeadersDefaultCellStyle = DataGridViewCellStyle26
        Me.grd_linea.RowHeadersVisible = False
        Me.grd_linea.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd_linea.Size = New System.Drawing.Size(890, 253)
        Me.grd_linea.TabIndex = 133
        '
        'Btn_guardarEsperaPermanente
        '
        Me.Btn_guardarEsperaPermanente.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_guardarEsperaPermanente.BackColor = System.Drawing.Color.Transparent
        Me.Btn_guardarEsperaPermanente.BackgroundColor = System.Drawing.Color.White
        Me.Btn_guardarEsperaPermanente.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_guardarEsperaPermanente.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_guardarEsperaPermanente.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_guardarEsperaPermanente.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_guardarEsperaPermanente.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_guardarEsperaPermanente.BorderRadius = 20
        Me.Btn_guardarEsperaPermanente.BorderSize = 1
        Me.Btn_guardarEsperaPermanente.ButtonImage = My.Resources.Resources.Alerta2
        Me.Btn_guardarEsperaPermanente.Checked = False
        Me.Btn_guardarEsperaPermanente.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_guardarEsperaPermanente.FlatAppearance.BorderSize = 0
        Me.Btn_guardarEsperaPermanente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_guardarEsperaPermanente.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_guardarEsperaPermanente.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_guardarEsperaPermanente.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_guardarEsperaPermanente.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_guardarEsperaPermanente.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_guardarEsperaPermanente.Location = New System.Drawing.Point(366, 536)
        Me.Btn_guardarEsperaPermanente.Name = "Btn_guardarEsperaPermanente"
        Me.Btn_guardarEsperaPermanente.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_guardarEsperaPermanente.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_guardarEsperaPermanente.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.BottomRight
        Me.Btn_guardarEsperaPermanente.ShortcutText = ""
        Me.Btn_guardarEsperaPermanente.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_guardarEsperaPermanente.ShowShortcut = False
        Me.Btn_guardarEsperaPermanente.Size = New System.Drawing.Size(113, 70)
        Me.Btn_guardarEsperaPermanente.TabIndex = 1170
        Me.Btn_guardarEsperaPermanente.Text = "Espera Perm."
        Me.Btn_guardarEsperaPermanente.TextColor = System.Drawing.Color.Empty
        Me.Btn_guardarEsperaPermanente.TextColorChecked = System.Drawing.Color.White
        Me.Btn_guardarEsperaPermanente.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_guardarEsperaPermanente.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_guardarEsperaPermanente.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_guardarEsperaPermanente.UseVisualStyleBackColor = False
        '
        'Btn_precuenta
        '
        Me.Btn_precuenta.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_precuenta.BackColor = System.Drawing.Color.Transparent
        Me.Btn_precuenta.BackgroundColor = System.Drawing.Color.White
        Me.Btn_precuenta.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_precuenta.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_precuenta.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_precuenta.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_precuenta.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_precuenta.BorderRadius = 20
        Me.Btn_precuenta.BorderSize = 1
        Me.Btn_precuenta.ButtonImage = My.Resources.Resources.NotaCredito
        Me.Btn_precuenta.Checked = False
        Me.Btn_precuenta.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_precuenta.FlatAppearance.BorderSize = 0
        Me.Btn_precuenta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_precuenta.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_precuenta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_precuenta.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_precuenta.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_precuenta.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_precuenta.Location = New System.Drawing.Point(247, 536)
        Me.Btn_precuenta.Name = "Btn_precuenta"
        Me.Btn_precuenta.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_precuenta.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_precuenta.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.BottomRight
        Me.Btn_precuenta.ShortcutText = ""
        Me.Btn_precuenta.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_precuenta.ShowShortcut = False
        Me.Btn_precuenta.Size = New System.Drawing.Size(113, 70)
        Me.Btn_precuenta.TabIndex = 1171
        Me.Btn_precuenta.Text = "Precuenta"
        Me.Btn_precuenta.TextColor = System.Drawing.Color.Empty
        Me.Btn_precuenta.TextColorChecked = System.Drawing.Color.White
        Me.Btn_precuenta.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_precuenta.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_precuenta.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_precuenta.UseVisualStyleBackColor = False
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
        Me.Btn_Cancelar.Location = New System.Drawing.Point(128, 536)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.BottomRight
        Me.Btn_Cancelar.ShortcutText = "ESC"
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.Size = New System.Drawing.Size(113, 70)
        Me.Btn_Cancelar.TabIndex = 1172
        Me.Btn_Cancelar.Text = "Cancelar"
        Me.Btn_Cancelar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cancelar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Cancelar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Cancelar.UseVisualStyleBackColor = False
        '
        'Btn_guardar
        '
        Me.Btn_guardar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_guardar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_guardar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_guardar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_guardar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_guardar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_guardar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_guardar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_guardar.BorderRadius = 20
        Me.Btn_guardar.BorderSize = 1
        Me.Btn_guardar.ButtonImage = My.Resources.Resources.Aceptar
        Me.Btn_guardar.Checked = False
        Me.Btn_guardar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_guardar.FlatAppearance.BorderSize = 0
        Me.Btn_guardar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_guardar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_guardar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_guardar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_guardar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_guardar.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_guardar.Location = New System.Drawing.Point(9, 536)
        Me.Btn_guardar.Name = "Btn_guardar"
        Me.Btn_guardar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_guardar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_guardar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.BottomRight
        Me.Btn_guardar.ShortcutText = "F2"
        Me.Btn_guardar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_guardar.ShowShortcut = True
        Me.Btn_guardar.Size = New System.Drawing.Size(113, 70)
        Me.Btn_guardar.TabIndex = 1173
        Me.Btn_guardar.Text = "Recuperar"
        Me.Btn_guardar.TextColor = System.Drawing.Color.Empty
        Me.Btn_guardar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_guardar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_guardar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_guardar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_guardar.UseVisualStyleBackColor = False
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.RecuperarProfit)
        Me.ColorGroupBox1.Controls.Add(Me.Grd_Facturas)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(4, 3)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(901, 609)
        Me.ColorGroupBox1.TabIndex = 1174
        Me.ColorGroupBox1.TabStop = False
        '
        'RecuperarProfit
        '
        Me.RecuperarProfit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.RecuperarProfit.BackColor = System.Drawing.Color.Transparent
        Me.RecuperarProfit.BackgroundColor = System.Drawing.Color.White
        Me.RecuperarProfit.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.RecuperarProfit.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.RecuperarProfit.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.RecuperarProfit.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.RecuperarProfit.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.RecuperarProfit.BorderRadius = 20
        Me.RecuperarProfit.BorderSize = 1
        Me.RecuperarProfit.ButtonImage = My.Resources.Resources.Agregar
        Me.RecuperarProfit.Checked = False
        Me.RecuperarProfit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RecuperarProfit.FlatAppearance.BorderSize = 0
        Me.RecuperarProfit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RecuperarProfit.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.RecuperarProfit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.RecuperarProfit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.RecuperarProfit.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.RecuperarProfit.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.RecuperarProfit.Location = New System.Drawing.Point(481, 533)
        Me.RecuperarProfit.Name = "RecuperarProfit"
        Me.RecuperarProfit.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.RecuperarProfit.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.RecuperarProfit.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.BottomRight
        Me.RecuperarProfit.ShortcutText = ""
        Me.RecuperarProfit.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.RecuperarProfit.ShowShortcut = False
        Me.RecuperarProfit.Size = New System.Drawing.Size(113, 70)
        Me.RecuperarProfit.TabIndex = 1172
        Me.RecuperarProfit.Text = "Sincronizar Profit"
        Me.RecuperarProfit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.RecuperarProfit.TextColor = System.Drawing.Color.Empty
        Me.RecuperarProfit.TextColorChecked = System.Drawing.Color.White
        Me.RecuperarProfit.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.RecuperarProfit.TextColorHover = System.Drawing.Color.Empty
        Me.RecuperarProfit.TextColorPressed = System.Drawing.Color.Empty
        Me.RecuperarProfit.UseVisualStyleBackColor = False
        '
        'Frm_CargarFacturaE
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(908, 614)
        Me.Controls.Add(Me.Btn_guardar)
        Me.Controls.Add(Me.Btn_Cancelar)
        Me.Controls.Add(Me.Btn_precuenta)
        Me.Controls.Add(Me.Btn_guardarEsperaPermanente)
        Me.Controls.Add(Me.grd_linea)
        Me.Controls.Add(Me.Lbl_Buscar)
        Me.Controls.Add(Me.txt_filtro)
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_CargarFacturaE"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Recuperar venta en espera"
        CType(Me.Grd_Facturas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grd_linea, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Grd_Facturas As System.Windows.Forms.DataGridView
    Friend WithEvents Lbl_Buscar As System.Windows.Forms.Label
    Friend WithEvents txt_filtro As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents grd_linea As System.Windows.Forms.DataGridView
    Friend WithEvents Btn_guardarEsperaPermanente As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_precuenta As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_guardar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents RecuperarProfit As KLK_ComponentesVisuales.Buttons.RJButton
End Class
