<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_ReimprimirReciboCobro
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ReimprimirReciboCobro))
        Me.Grd_Facturas = New System.Windows.Forms.DataGridView()
        Me.Lbl_Buscar = New System.Windows.Forms.Label()
        Me.txt_filtro = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.grd_linea = New System.Windows.Forms.DataGridView()
        Me.PrintDocFactNF = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocNotaEntrega = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocNotaCreditoNF = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocNotaDevolucion = New System.Drawing.Printing.PrintDocument()
        Me.Lbl_nombrecliente = New System.Windows.Forms.Label()
        Me.Txt_CodCliente = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Btn_guardar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Buscar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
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
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grd_Facturas.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.Grd_Facturas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Grd_Facturas.DefaultCellStyle = DataGridViewCellStyle2
        Me.Grd_Facturas.GridColor = System.Drawing.SystemColors.ControlLightLight
        Me.Grd_Facturas.Location = New System.Drawing.Point(9, 96)
        Me.Grd_Facturas.MultiSelect = False
        Me.Grd_Facturas.Name = "Grd_Facturas"
        Me.Grd_Facturas.ReadOnly = True
        Me.Grd_Facturas.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grd_Facturas.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.Grd_Facturas.RowHeadersVisible = False
        Me.Grd_Facturas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grd_Facturas.Size = New System.Drawing.Size(860, 201)
        Me.Grd_Facturas.TabIndex = 0
        '
        'Lbl_Buscar
        '
        Me.Lbl_Buscar.AutoSize = True
        Me.Lbl_Buscar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Lbl_Buscar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_Buscar.Location = New System.Drawing.Point(11, 75)
        Me.Lbl_Buscar.Name = "Lbl_Buscar"
        Me.Lbl_Buscar.Size = New System.Drawing.Size(56, 15)
        Me.Lbl_Buscar.TabIndex = 54
        Me.Lbl_Buscar.Text = "N° Doc:"
        '
        'txt_filtro
        '
        '
        '
        '
        Me.txt_filtro.BackColor = System.Drawing.Color.White
        Me.txt_filtro.Border.Class = "TextBoxBorder"
        Me.txt_filtro.FocusHighlightColor = System.Drawing.Color.Navy
        Me.txt_filtro.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_filtro.Location = New System.Drawing.Point(69, 49)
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
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd_linea.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grd_linea.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd_linea.DefaultCellStyle = DataGridViewCellStyle5
        Me.grd_linea.GridColor = System.Drawing.SystemColors.ControlLightLight
        Me.grd_linea.Location = New System.Drawing.Point(9, 303)
        Me.grd_linea.MultiSelect = False
        Me.grd_linea.Name = "grd_linea"
        Me.grd_linea.ReadOnly = True
        Me.grd_linea.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd_linea.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grd_linea.RowHeadersVisible = False
        Me.grd_linea.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd_linea.Size = New System.Drawing.Size(860, 169)
        Me.grd_linea.TabIndex = 133
        '
        'PrintDocFactNF
        '
        '
        'PrintDocNotaEntrega
        '
        '
        'PrintDocNotaCreditoNF
        '
        '
        'PrintDocNotaDevolucion
        '
        '
        'Lbl_nombrecliente
        '
        Me.Lbl_nombrecliente.AutoSize = True
        Me.Lbl_nombrecliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_nombrecliente.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_nombrecliente.Location = New System.Drawing.Point(337, 17)
        Me.Lbl_nombrecliente.Name = "Lbl_nombrecliente"
        Me.Lbl_nombrecliente.Size = New System.Drawing.Size(69, 18)
        Me.Lbl_nombrecliente.TabIndex = 238
        Me.Lbl_nombrecliente.Text = "Clientes"
        '
        'Txt_CodCliente
        '
        Me.Txt_CodCliente.BackColor = System.Drawing.Color.White
        Me.Txt_CodCliente.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Txt_CodCliente.Enabled = False
        Me.Txt_CodCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_CodCliente.Location = New System.Drawing.Point(69, 10)
        Me.Txt_CodCliente.Multiline = True
        Me.Txt_CodCliente.Name = "Txt_CodCliente"
        Me.Txt_CodCliente.ReadOnly = True
        Me.Txt_CodCliente.Size = New System.Drawing.Size(147, 33)
        Me.Txt_CodCliente.TabIndex = 236
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(11, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 15)
        Me.Label5.TabIndex = 235
        Me.Label5.Text = "Cliente"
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
        Me.Btn_guardar.ButtonImage = My.Resources.Resources.Reimprimir
        Me.Btn_guardar.Checked = True
        Me.Btn_guardar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_guardar.FlatAppearance.BorderSize = 0
        Me.Btn_guardar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_guardar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_guardar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_guardar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_guardar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_guardar.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_guardar.Location = New System.Drawing.Point(13, 478)
        Me.Btn_guardar.Name = "Btn_guardar"
        Me.Btn_guardar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_guardar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_guardar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_guardar.ShortcutText = "F2"
        Me.Btn_guardar.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_guardar.ShowShortcut = True
        Me.Btn_guardar.Size = New System.Drawing.Size(113, 70)
        Me.Btn_guardar.TabIndex = 1175
        Me.Btn_guardar.Text = "Reimprimir"
        Me.Btn_guardar.TextColor = System.Drawing.Color.Empty
        Me.Btn_guardar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_guardar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_guardar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_guardar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_guardar.UseVisualStyleBackColor = False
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
        Me.Btn_Cancelar.Location = New System.Drawing.Point(132, 478)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Cancelar.ShortcutText = "F4"
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.Size = New System.Drawing.Size(113, 70)
        Me.Btn_Cancelar.TabIndex = 1174
        Me.Btn_Cancelar.Text = "Cancelar"
        Me.Btn_Cancelar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cancelar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Cancelar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Cancelar.UseVisualStyleBackColor = False
        '
        'Btn_Buscar
        '
        Me.Btn_Buscar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Buscar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Buscar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Buscar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Buscar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Buscar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Buscar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Buscar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Buscar.BorderRadius = 10
        Me.Btn_Buscar.BorderSize = 1
        Me.Btn_Buscar.ButtonImage = My.Resources.Resources.Lupa2
        Me.Btn_Buscar.Checked = True
        Me.Btn_Buscar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Buscar.FlatAppearance.BorderSize = 0
        Me.Btn_Buscar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Buscar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Buscar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Buscar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Buscar.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleLeft
        Me.Btn_Buscar.ImageSizeCustom = New System.Drawing.Size(20, 20)
        Me.Btn_Buscar.Location = New System.Drawing.Point(221, 8)
        Me.Btn_Buscar.MaximumSize = New System.Drawing.Size(110, 35)
        Me.Btn_Buscar.MinimumSize = New System.Drawing.Size(110, 35)
        Me.Btn_Buscar.Name = "Btn_Buscar"
        Me.Btn_Buscar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Buscar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Buscar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_Buscar.ShortcutText = "F5"
        Me.Btn_Buscar.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_Buscar.ShowShortcut = True
        Me.Btn_Buscar.Size = New System.Drawing.Size(110, 35)
        Me.Btn_Buscar.TabIndex = 1176
        Me.Btn_Buscar.Text = "Buscar"
        Me.Btn_Buscar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Buscar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Buscar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Buscar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Buscar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Buscar.UseVisualStyleBackColor = False
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BackColor = System.Drawing.Color.White
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_nombrecliente)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Buscar)
        Me.ColorGroupBox1.Controls.Add(Me.Grd_Facturas)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_CodCliente)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_guardar)
        Me.ColorGroupBox1.Controls.Add(Me.Label5)
        Me.ColorGroupBox1.Controls.Add(Me.grd_linea)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_Buscar)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Cancelar)
        Me.ColorGroupBox1.Controls.Add(Me.txt_filtro)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(2, 2)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(878, 559)
        Me.ColorGroupBox1.TabIndex = 1256
        Me.ColorGroupBox1.TabStop = False
        '
        'Frm_ReimprimirReciboCobro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(882, 562)
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(898, 601)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(898, 601)
        Me.Name = "Frm_ReimprimirReciboCobro"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Reimprimir recibo de cobro"
        CType(Me.Grd_Facturas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grd_linea, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ColorGroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Grd_Facturas As System.Windows.Forms.DataGridView
    Friend WithEvents Lbl_Buscar As System.Windows.Forms.Label
    Friend WithEvents txt_filtro As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents grd_linea As DataGridView
    Friend WithEvents PrintDocFactNF As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDocNotaEntrega As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDocNotaCreditoNF As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDocNotaDevolucion As System.Drawing.Printing.PrintDocument
    Friend WithEvents Lbl_nombrecliente As Label
    Friend WithEvents Txt_CodCliente As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Btn_guardar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Buscar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
End Class
