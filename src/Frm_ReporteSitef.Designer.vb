<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_ReporteSitef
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ReporteSitef))
        Me.Dt_FechaDesde = New System.Windows.Forms.DateTimePicker()
        Me.Lbl_fechaDesde = New System.Windows.Forms.Label()
        Me.Lbl_FechaHasta = New System.Windows.Forms.Label()
        Me.Dt_FechaHasta = New System.Windows.Forms.DateTimePicker()
        Me.Grd_movimientos = New System.Windows.Forms.DataGridView()
        Me.Cbo_Banco = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Cbo_TipoReporte = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Cerrar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Excel = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Pdf = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_consultar = New KLK_ComponentesVisuales.Buttons.RJButton()
        CType(Me.Grd_movimientos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ColorGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Dt_FechaDesde
        '
        Me.Dt_FechaDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Dt_FechaDesde.Location = New System.Drawing.Point(56, 10)
        Me.Dt_FechaDesde.Margin = New System.Windows.Forms.Padding(2)
        Me.Dt_FechaDesde.Name = "Dt_FechaDesde"
        Me.Dt_FechaDesde.Size = New System.Drawing.Size(100, 20)
        Me.Dt_FechaDesde.TabIndex = 0
        Me.Dt_FechaDesde.Value = New Date(2024, 1, 16, 9, 43, 43, 0)
        '
        'Lbl_fechaDesde
        '
        Me.Lbl_fechaDesde.AutoSize = True
        Me.Lbl_fechaDesde.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_fechaDesde.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_fechaDesde.Location = New System.Drawing.Point(10, 14)
        Me.Lbl_fechaDesde.Name = "Lbl_fechaDesde"
        Me.Lbl_fechaDesde.Size = New System.Drawing.Size(43, 13)
        Me.Lbl_fechaDesde.TabIndex = 1115
        Me.Lbl_fechaDesde.Text = "Desde"
        '
        'Lbl_FechaHasta
        '
        Me.Lbl_FechaHasta.AutoSize = True
        Me.Lbl_FechaHasta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_FechaHasta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_FechaHasta.Location = New System.Drawing.Point(10, 35)
        Me.Lbl_FechaHasta.Name = "Lbl_FechaHasta"
        Me.Lbl_FechaHasta.Size = New System.Drawing.Size(40, 13)
        Me.Lbl_FechaHasta.TabIndex = 1117
        Me.Lbl_FechaHasta.Text = "Hasta"
        '
        'Dt_FechaHasta
        '
        Me.Dt_FechaHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Dt_FechaHasta.Location = New System.Drawing.Point(56, 31)
        Me.Dt_FechaHasta.Margin = New System.Windows.Forms.Padding(2)
        Me.Dt_FechaHasta.Name = "Dt_FechaHasta"
        Me.Dt_FechaHasta.Size = New System.Drawing.Size(100, 20)
        Me.Dt_FechaHasta.TabIndex = 1116
        Me.Dt_FechaHasta.Value = New Date(2024, 1, 16, 9, 43, 43, 0)
        '
        'Grd_movimientos
        '
        Me.Grd_movimientos.AllowUserToAddRows = False
        Me.Grd_movimientos.AllowUserToDeleteRows = False
        Me.Grd_movimientos.AllowUserToOrderColumns = True
        Me.Grd_movimientos.AllowUserToResizeColumns = False
        Me.Grd_movimientos.AllowUserToResizeRows = False
        Me.Grd_movimientos.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.Grd_movimientos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Grd_movimientos.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Grd_movimientos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.Grd_movimientos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Grd_movimientos.DefaultCellStyle = DataGridViewCellStyle4
        Me.Grd_movimientos.GridColor = System.Drawing.SystemColors.ControlLightLight
        Me.Grd_movimientos.Location = New System.Drawing.Point(10, 62)
        Me.Grd_movimientos.Name = "Grd_movimientos"
        Me.Grd_movimientos.ReadOnly = True
        Me.Grd_movimientos.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grd_movimientos.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.Grd_movimientos.RowHeadersVisible = False
        Me.Grd_movimientos.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grd_movimientos.RowsDefaultCellStyle = DataGridViewCellStyle6
        Me.Grd_movimientos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grd_movimientos.Size = New System.Drawing.Size(730, 301)
        Me.Grd_movimientos.TabIndex = 1118
        '
        'Cbo_Banco
        '
        Me.Cbo_Banco.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(158, Byte), Integer))
        Me.Cbo_Banco.DropDownHeight = 80
        Me.Cbo_Banco.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Banco.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Banco.ForeColor = System.Drawing.Color.Black
        Me.Cbo_Banco.FormattingEnabled = True
        Me.Cbo_Banco.IntegralHeight = False
        Me.Cbo_Banco.Location = New System.Drawing.Point(263, 32)
        Me.Cbo_Banco.Name = "Cbo_Banco"
        Me.Cbo_Banco.Size = New System.Drawing.Size(156, 21)
        Me.Cbo_Banco.TabIndex = 1254
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(176, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 1253
        Me.Label1.Text = "Banco"
        '
        'Cbo_TipoReporte
        '
        Me.Cbo_TipoReporte.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(158, Byte), Integer))
        Me.Cbo_TipoReporte.DropDownHeight = 80
        Me.Cbo_TipoReporte.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_TipoReporte.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_TipoReporte.ForeColor = System.Drawing.Color.Black
        Me.Cbo_TipoReporte.FormattingEnabled = True
        Me.Cbo_TipoReporte.IntegralHeight = False
        Me.Cbo_TipoReporte.Location = New System.Drawing.Point(263, 10)
        Me.Cbo_TipoReporte.Name = "Cbo_TipoReporte"
        Me.Cbo_TipoReporte.Size = New System.Drawing.Size(156, 21)
        Me.Cbo_TipoReporte.TabIndex = 1256
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(176, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 13)
        Me.Label2.TabIndex = 1255
        Me.Label2.Text = "Tipo Reporte"
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BackColor = System.Drawing.Color.White
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Cancelar)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Cerrar)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Excel)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Pdf)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_consultar)
        Me.ColorGroupBox1.Controls.Add(Me.Cbo_TipoReporte)
        Me.ColorGroupBox1.Controls.Add(Me.Label2)
        Me.ColorGroupBox1.Controls.Add(Me.Cbo_Banco)
        Me.ColorGroupBox1.Controls.Add(Me.Label1)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_FechaHasta)
        Me.ColorGroupBox1.Controls.Add(Me.Dt_FechaHasta)
        Me.ColorGroupBox1.Controls.Add(Me.Grd_movimientos)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_fechaDesde)
        Me.ColorGroupBox1.Controls.Add(Me.Dt_FechaDesde)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(2, 2)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(749, 447)
        Me.ColorGroupBox1.TabIndex = 1257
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
        Me.Btn_Cancelar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Cancelar.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_Cancelar.Location = New System.Drawing.Point(583, 368)
        Me.Btn_Cancelar.MaximumSize = New System.Drawing.Size(135, 68)
        Me.Btn_Cancelar.MinimumSize = New System.Drawing.Size(135, 68)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.Left
        Me.Btn_Cancelar.ShortcutText = "ESC"
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.Size = New System.Drawing.Size(135, 68)
        Me.Btn_Cancelar.TabIndex = 1261
        Me.Btn_Cancelar.Text = "Cancelar"
        Me.Btn_Cancelar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cancelar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Cancelar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Cancelar.UseVisualStyleBackColor = False
        '
        'Btn_Cerrar
        '
        Me.Btn_Cerrar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Cerrar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Cerrar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Cerrar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Cerrar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Cerrar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Cerrar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Cerrar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cerrar.BorderRadius = 20
        Me.Btn_Cerrar.BorderSize = 1
        Me.Btn_Cerrar.ButtonImage = My.Resources.Resources.Recibo
        Me.Btn_Cerrar.Checked = False
        Me.Btn_Cerrar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Cerrar.FlatAppearance.BorderSize = 0
        Me.Btn_Cerrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Cerrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cerrar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cerrar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Cerrar.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_Cerrar.Location = New System.Drawing.Point(445, 368)
        Me.Btn_Cerrar.MaximumSize = New System.Drawing.Size(135, 68)
        Me.Btn_Cerrar.MinimumSize = New System.Drawing.Size(135, 68)
        Me.Btn_Cerrar.Name = "Btn_Cerrar"
        Me.Btn_Cerrar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Cerrar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cerrar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.Left
        Me.Btn_Cerrar.ShortcutText = "F5"
        Me.Btn_Cerrar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cerrar.ShowShortcut = True
        Me.Btn_Cerrar.Size = New System.Drawing.Size(135, 68)
        Me.Btn_Cerrar.TabIndex = 1260
        Me.Btn_Cerrar.Text = "Ejecutar Cierre"
        Me.Btn_Cerrar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Cerrar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cerrar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Cerrar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Cerrar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Cerrar.UseVisualStyleBackColor = False
        '
        'Btn_Excel
        '
        Me.Btn_Excel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Excel.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Excel.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Excel.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Excel.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Excel.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Excel.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Excel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Excel.BorderRadius = 20
        Me.Btn_Excel.BorderSize = 1
        Me.Btn_Excel.ButtonImage = My.Resources.Resources.Excel
        Me.Btn_Excel.Checked = False
        Me.Btn_Excel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Excel.FlatAppearance.BorderSize = 0
        Me.Btn_Excel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Excel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Excel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Excel.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Excel.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_Excel.Location = New System.Drawing.Point(307, 368)
        Me.Btn_Excel.MaximumSize = New System.Drawing.Size(135, 68)
        Me.Btn_Excel.MinimumSize = New System.Drawing.Size(135, 68)
        Me.Btn_Excel.Name = "Btn_Excel"
        Me.Btn_Excel.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Excel.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Excel.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.Left
        Me.Btn_Excel.ShortcutText = "F4"
        Me.Btn_Excel.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Excel.ShowShortcut = True
        Me.Btn_Excel.Size = New System.Drawing.Size(135, 68)
        Me.Btn_Excel.TabIndex = 1259
        Me.Btn_Excel.Text = "Exportar Excel"
        Me.Btn_Excel.TextColor = System.Drawing.Color.Empty
        Me.Btn_Excel.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Excel.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Excel.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Excel.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Excel.UseVisualStyleBackColor = False
        '
        'Btn_Pdf
        '
        Me.Btn_Pdf.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Pdf.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Pdf.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Pdf.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Pdf.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Pdf.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Pdf.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Pdf.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Pdf.BorderRadius = 20
        Me.Btn_Pdf.BorderSize = 1
        Me.Btn_Pdf.ButtonImage = My.Resources.Resources.PDF
        Me.Btn_Pdf.Checked = False
        Me.Btn_Pdf.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Pdf.FlatAppearance.BorderSize = 0
        Me.Btn_Pdf.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Pdf.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Pdf.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Pdf.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Pdf.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_Pdf.Location = New System.Drawing.Point(169, 368)
        Me.Btn_Pdf.MaximumSize = New System.Drawing.Size(135, 68)
        Me.Btn_Pdf.MinimumSize = New System.Drawing.Size(135, 68)
        Me.Btn_Pdf.Name = "Btn_Pdf"
        Me.Btn_Pdf.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Pdf.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Pdf.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.Left
        Me.Btn_Pdf.ShortcutText = "F3"
        Me.Btn_Pdf.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Pdf.ShowShortcut = True
        Me.Btn_Pdf.Size = New System.Drawing.Size(135, 68)
        Me.Btn_Pdf.TabIndex = 1258
        Me.Btn_Pdf.Text = "Exportar PDF"
        Me.Btn_Pdf.TextColor = System.Drawing.Color.Empty
        Me.Btn_Pdf.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Pdf.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Pdf.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Pdf.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Pdf.UseVisualStyleBackColor = False
        '
        'Btn_consultar
        '
        Me.Btn_consultar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_consultar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_consultar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_consultar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_consultar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_consultar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_consultar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_consultar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_consultar.BorderRadius = 20
        Me.Btn_consultar.BorderSize = 1
        Me.Btn_consultar.ButtonImage = My.Resources.Resources.Lupa2
        Me.Btn_consultar.Checked = False
        Me.Btn_consultar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_consultar.FlatAppearance.BorderSize = 0
        Me.Btn_consultar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_consultar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_consultar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_consultar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_consultar.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_consultar.Location = New System.Drawing.Point(31, 368)
        Me.Btn_consultar.MaximumSize = New System.Drawing.Size(135, 68)
        Me.Btn_consultar.MinimumSize = New System.Drawing.Size(135, 68)
        Me.Btn_consultar.Name = "Btn_consultar"
        Me.Btn_consultar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_consultar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_consultar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.Left
        Me.Btn_consultar.ShortcutText = "F2"
        Me.Btn_consultar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_consultar.ShowShortcut = True
        Me.Btn_consultar.Size = New System.Drawing.Size(135, 68)
        Me.Btn_consultar.TabIndex = 1257
        Me.Btn_consultar.Text = "Consultar"
        Me.Btn_consultar.TextColor = System.Drawing.Color.Empty
        Me.Btn_consultar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_consultar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_consultar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_consultar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_consultar.UseVisualStyleBackColor = False
        '
        'Frm_ReporteSitef
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(751, 450)
        Me.ControlBox = False
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "Frm_ReporteSitef"
        Me.Text = "Reportes Sitef"
        CType(Me.Grd_movimientos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ColorGroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Dt_FechaDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents Lbl_fechaDesde As System.Windows.Forms.Label
    Friend WithEvents Lbl_FechaHasta As System.Windows.Forms.Label
    Friend WithEvents Dt_FechaHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents Grd_movimientos As System.Windows.Forms.DataGridView
    Friend WithEvents Cbo_Banco As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cbo_TipoReporte As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cerrar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Excel As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Pdf As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_consultar As KLK_ComponentesVisuales.Buttons.RJButton
End Class
