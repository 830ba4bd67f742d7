<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_MontoApertura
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_MontoApertura))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Txt_con = New System.Windows.Forms.TextBox()
        Me.Txt_TotalUSD = New System.Windows.Forms.TextBox()
        Me.Txt_TotalBs = New System.Windows.Forms.TextBox()
        Me.Dt_modificacion = New System.Windows.Forms.DateTimePicker()
        Me.Dt_creacion = New System.Windows.Forms.DateTimePicker()
        Me.Txt_usuario = New System.Windows.Forms.TextBox()
        Me.Lbl_usuario = New System.Windows.Forms.Label()
        Me.Lbl_modificacion = New System.Windows.Forms.Label()
        Me.Lbl_creacion = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Mensaje = New System.Windows.Forms.StatusStrip()
        Me.Etiqueta = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Highlighter1 = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.Grd_MontosApertura = New System.Windows.Forms.DataGridView()
        Me.Tlstrip_MontosApertura = New System.Windows.Forms.ToolStrip()
        Me.lbl_tipomoneda = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.Txt_Montoapertura = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Lbl_Montoapertura = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.cbo_NomMoneda = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.Btn_Agregar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.Btn_Eliminar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.Lbl_descripcion = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Cbo_Moneda = New System.Windows.Forms.ComboBox()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Aceptar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Mensaje.SuspendLayout()
        CType(Me.Grd_MontosApertura, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tlstrip_MontosApertura.SuspendLayout()
        Me.SuspendLayout()
        '
        'Txt_con
        '
        Me.Txt_con.BackColor = System.Drawing.Color.White
        Me.Highlighter1.SetHighlightColor(Me.Txt_con, DevComponents.DotNetBar.Validator.eHighlightColor.Blue)
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_con, True)
        Me.Txt_con.Location = New System.Drawing.Point(84, 181)
        Me.Txt_con.MaxLength = 255
        Me.Txt_con.Name = "Txt_con"
        Me.Txt_con.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Txt_con.Size = New System.Drawing.Size(158, 20)
        Me.Txt_con.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.Txt_con, "Cantidad max 255 caracteres")
        '
        'Txt_TotalUSD
        '
        Me.Txt_TotalUSD.BackColor = System.Drawing.Color.White
        Me.Highlighter1.SetHighlightColor(Me.Txt_TotalUSD, DevComponents.DotNetBar.Validator.eHighlightColor.Blue)
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_TotalUSD, True)
        Me.Txt_TotalUSD.Location = New System.Drawing.Point(84, 137)
        Me.Txt_TotalUSD.MaxLength = 255
        Me.Txt_TotalUSD.Name = "Txt_TotalUSD"
        Me.Txt_TotalUSD.ReadOnly = True
        Me.Txt_TotalUSD.Size = New System.Drawing.Size(115, 20)
        Me.Txt_TotalUSD.TabIndex = 217
        Me.Txt_TotalUSD.TabStop = False
        Me.Txt_TotalUSD.Text = "0,00"
        Me.Txt_TotalUSD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Txt_TotalUSD, "Cantidad max 255 caracteres")
        '
        'Txt_TotalBs
        '
        Me.Txt_TotalBs.BackColor = System.Drawing.Color.White
        Me.Highlighter1.SetHighlightColor(Me.Txt_TotalBs, DevComponents.DotNetBar.Validator.eHighlightColor.Blue)
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_TotalBs, True)
        Me.Txt_TotalBs.Location = New System.Drawing.Point(84, 159)
        Me.Txt_TotalBs.MaxLength = 255
        Me.Txt_TotalBs.Name = "Txt_TotalBs"
        Me.Txt_TotalBs.ReadOnly = True
        Me.Txt_TotalBs.Size = New System.Drawing.Size(115, 20)
        Me.Txt_TotalBs.TabIndex = 219
        Me.Txt_TotalBs.TabStop = False
        Me.Txt_TotalBs.Text = "0,00"
        Me.Txt_TotalBs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Txt_TotalBs, "Cantidad max 255 caracteres")
        '
        'Dt_modificacion
        '
        Me.Dt_modificacion.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.Dt_modificacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.Dt_modificacion.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Dt_modificacion.Location = New System.Drawing.Point(696, 34)
        Me.Dt_modificacion.Name = "Dt_modificacion"
        Me.Dt_modificacion.Size = New System.Drawing.Size(120, 18)
        Me.Dt_modificacion.TabIndex = 123
        Me.Dt_modificacion.Visible = False
        '
        'Dt_creacion
        '
        Me.Dt_creacion.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.Dt_creacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.Dt_creacion.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Dt_creacion.Location = New System.Drawing.Point(696, 16)
        Me.Dt_creacion.Name = "Dt_creacion"
        Me.Dt_creacion.Size = New System.Drawing.Size(120, 18)
        Me.Dt_creacion.TabIndex = 121
        Me.Dt_creacion.Visible = False
        '
        'Txt_usuario
        '
        Me.Txt_usuario.Location = New System.Drawing.Point(696, 52)
        Me.Txt_usuario.Multiline = True
        Me.Txt_usuario.Name = "Txt_usuario"
        Me.Txt_usuario.Size = New System.Drawing.Size(120, 17)
        Me.Txt_usuario.TabIndex = 125
        Me.Txt_usuario.Visible = False
        '
        'Lbl_usuario
        '
        Me.Lbl_usuario.AutoSize = True
        Me.Lbl_usuario.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.Lbl_usuario.Location = New System.Drawing.Point(583, 54)
        Me.Lbl_usuario.Name = "Lbl_usuario"
        Me.Lbl_usuario.Size = New System.Drawing.Size(42, 13)
        Me.Lbl_usuario.TabIndex = 126
        Me.Lbl_usuario.Text = "Usuario"
        Me.Lbl_usuario.Visible = False
        '
        'Lbl_modificacion
        '
        Me.Lbl_modificacion.AutoSize = True
        Me.Lbl_modificacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.Lbl_modificacion.Location = New System.Drawing.Point(583, 35)
        Me.Lbl_modificacion.Name = "Lbl_modificacion"
        Me.Lbl_modificacion.Size = New System.Drawing.Size(112, 13)
        Me.Lbl_modificacion.TabIndex = 124
        Me.Lbl_modificacion.Text = "Fecha de Modificación"
        Me.Lbl_modificacion.Visible = False
        '
        'Lbl_creacion
        '
        Me.Lbl_creacion.AutoSize = True
        Me.Lbl_creacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.Lbl_creacion.Location = New System.Drawing.Point(583, 19)
        Me.Lbl_creacion.Name = "Lbl_creacion"
        Me.Lbl_creacion.Size = New System.Drawing.Size(95, 13)
        Me.Lbl_creacion.TabIndex = 122
        Me.Lbl_creacion.Text = "Fecha de Creación"
        Me.Lbl_creacion.Visible = False
        '
        'Timer1
        '
        '
        'Mensaje
        '
        Me.Mensaje.AutoSize = False
        Me.Mensaje.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Mensaje.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Etiqueta})
        Me.Mensaje.Location = New System.Drawing.Point(0, 243)
        Me.Mensaje.Name = "Mensaje"
        Me.Mensaje.Size = New System.Drawing.Size(612, 17)
        Me.Mensaje.TabIndex = 137
        Me.Mensaje.Text = "StatusStrip2"
        Me.Mensaje.Visible = False
        '
        'Etiqueta
        '
        Me.Etiqueta.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Etiqueta.Name = "Etiqueta"
        Me.Etiqueta.Size = New System.Drawing.Size(119, 12)
        Me.Etiqueta.Text = "ToolStripStatusLabel8"
        '
        'Grd_MontosApertura
        '
        Me.Grd_MontosApertura.AllowUserToAddRows = False
        Me.Grd_MontosApertura.AllowUserToDeleteRows = False
        Me.Grd_MontosApertura.AllowUserToOrderColumns = True
        Me.Grd_MontosApertura.AllowUserToResizeColumns = False
        Me.Grd_MontosApertura.AllowUserToResizeRows = False
        Me.Grd_MontosApertura.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.Grd_MontosApertura.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Grd_MontosApertura.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.Grd_MontosApertura.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Grd_MontosApertura.DefaultCellStyle = DataGridViewCellStyle2
        Me.Grd_MontosApertura.GridColor = System.Drawing.SystemColors.ControlLightLight
        Me.Grd_MontosApertura.Location = New System.Drawing.Point(1, 36)
        Me.Grd_MontosApertura.Name = "Grd_MontosApertura"
        Me.Grd_MontosApertura.ReadOnly = True
        Me.Grd_MontosApertura.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grd_MontosApertura.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.Grd_MontosApertura.RowHeadersVisible = False
        Me.Grd_MontosApertura.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grd_MontosApertura.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.Grd_MontosApertura.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grd_MontosApertura.Size = New System.Drawing.Size(531, 98)
        Me.Grd_MontosApertura.TabIndex = 2
        '
        'Tlstrip_MontosApertura
        '
        Me.Tlstrip_MontosApertura.AutoSize = False
        Me.Tlstrip_MontosApertura.CanOverflow = False
        Me.Tlstrip_MontosApertura.Dock = System.Windows.Forms.DockStyle.None
        Me.Tlstrip_MontosApertura.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lbl_tipomoneda, Me.ToolStripSeparator2, Me.Txt_Montoapertura, Me.ToolStripSeparator1, Me.Lbl_Montoapertura, Me.ToolStripSeparator4, Me.cbo_NomMoneda, Me.ToolStripSeparator3, Me.Btn_Agregar, Me.ToolStripSeparator6, Me.Btn_Eliminar, Me.ToolStripSeparator5})
        Me.Tlstrip_MontosApertura.Location = New System.Drawing.Point(1, 11)
        Me.Tlstrip_MontosApertura.Name = "Tlstrip_MontosApertura"
        Me.Tlstrip_MontosApertura.Size = New System.Drawing.Size(531, 25)
        Me.Tlstrip_MontosApertura.TabIndex = 1
        Me.Tlstrip_MontosApertura.Text = "ToolStrip1"
        '
        'lbl_tipomoneda
        '
        Me.lbl_tipomoneda.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lbl_tipomoneda.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.lbl_tipomoneda.Name = "lbl_tipomoneda"
        Me.lbl_tipomoneda.Size = New System.Drawing.Size(43, 22)
        Me.lbl_tipomoneda.Text = "Monto"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'Txt_Montoapertura
        '
        Me.Txt_Montoapertura.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Txt_Montoapertura.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Txt_Montoapertura.Name = "Txt_Montoapertura"
        Me.Txt_Montoapertura.Size = New System.Drawing.Size(100, 25)
        Me.Txt_Montoapertura.Tag = "MONTO"
        Me.Txt_Montoapertura.Text = "0,00"
        Me.Txt_Montoapertura.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'Lbl_Montoapertura
        '
        Me.Lbl_Montoapertura.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Lbl_Montoapertura.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_Montoapertura.Name = "Lbl_Montoapertura"
        Me.Lbl_Montoapertura.Size = New System.Drawing.Size(96, 22)
        Me.Lbl_Montoapertura.Text = "Tipo de Moneda"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'cbo_NomMoneda
        '
        Me.cbo_NomMoneda.BackColor = System.Drawing.SystemColors.Window
        Me.cbo_NomMoneda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_NomMoneda.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.cbo_NomMoneda.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cbo_NomMoneda.Name = "cbo_NomMoneda"
        Me.cbo_NomMoneda.Size = New System.Drawing.Size(100, 25)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'Btn_Agregar
        '
        Me.Btn_Agregar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Agregar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Btn_Agregar.Image = My.Resources.Resources.Agregar
        Me.Btn_Agregar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Btn_Agregar.Name = "Btn_Agregar"
        Me.Btn_Agregar.Size = New System.Drawing.Size(73, 22)
        Me.Btn_Agregar.Text = "Agregar"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'Btn_Eliminar
        '
        Me.Btn_Eliminar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Eliminar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Btn_Eliminar.Image = My.Resources.Resources.Eliminar
        Me.Btn_Eliminar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Btn_Eliminar.Name = "Btn_Eliminar"
        Me.Btn_Eliminar.Size = New System.Drawing.Size(72, 22)
        Me.Btn_Eliminar.Text = "Eliminar"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'Lbl_descripcion
        '
        Me.Lbl_descripcion.AutoSize = True
        Me.Lbl_descripcion.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_descripcion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_descripcion.Location = New System.Drawing.Point(6, 185)
        Me.Lbl_descripcion.Name = "Lbl_descripcion"
        Me.Lbl_descripcion.Size = New System.Drawing.Size(63, 12)
        Me.Lbl_descripcion.TabIndex = 209
        Me.Lbl_descripcion.Text = "Contraseña"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(6, 141)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 12)
        Me.Label1.TabIndex = 218
        Me.Label1.Text = "Total Dolares"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(6, 163)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 12)
        Me.Label2.TabIndex = 220
        Me.Label2.Text = "Total Bs"
        '
        'Cbo_Moneda
        '
        Me.Cbo_Moneda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Moneda.FormattingEnabled = True
        Me.Cbo_Moneda.Location = New System.Drawing.Point(696, 76)
        Me.Cbo_Moneda.Name = "Cbo_Moneda"
        Me.Cbo_Moneda.Size = New System.Drawing.Size(121, 21)
        Me.Cbo_Moneda.TabIndex = 221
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
        Me.Btn_Cancelar.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_Cancelar.Location = New System.Drawing.Point(417, 137)
        Me.Btn_Cancelar.MaximumSize = New System.Drawing.Size(115, 75)
        Me.Btn_Cancelar.MinimumSize = New System.Drawing.Size(115, 75)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Cancelar.ShortcutText = "ESC"
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.Size = New System.Drawing.Size(115, 75)
        Me.Btn_Cancelar.TabIndex = 1174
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
        Me.Btn_Aceptar.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_Aceptar.Location = New System.Drawing.Point(296, 137)
        Me.Btn_Aceptar.MaximumSize = New System.Drawing.Size(115, 75)
        Me.Btn_Aceptar.MinimumSize = New System.Drawing.Size(115, 75)
        Me.Btn_Aceptar.Name = "Btn_Aceptar"
        Me.Btn_Aceptar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Aceptar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Aceptar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Aceptar.ShortcutText = "F2"
        Me.Btn_Aceptar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_Aceptar.ShowShortcut = True
        Me.Btn_Aceptar.Size = New System.Drawing.Size(115, 75)
        Me.Btn_Aceptar.TabIndex = 1173
        Me.Btn_Aceptar.Text = "Aceptar"
        Me.Btn_Aceptar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Aceptar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Aceptar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Aceptar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Aceptar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Aceptar.UseVisualStyleBackColor = False
        '
        'Frm_MontoApertura
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(535, 230)
        Me.ControlBox = False
        Me.Controls.Add(Me.Cbo_Moneda)
        Me.Controls.Add(Me.Txt_TotalBs)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Txt_TotalUSD)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Tlstrip_MontosApertura)
        Me.Controls.Add(Me.Grd_MontosApertura)
        Me.Controls.Add(Me.Txt_con)
        Me.Controls.Add(Me.Lbl_descripcion)
        Me.Controls.Add(Me.Dt_modificacion)
        Me.Controls.Add(Me.Dt_creacion)
        Me.Controls.Add(Me.Txt_usuario)
        Me.Controls.Add(Me.Lbl_usuario)
        Me.Controls.Add(Me.Lbl_modificacion)
        Me.Controls.Add(Me.Lbl_creacion)
        Me.Controls.Add(Me.Btn_Cancelar)
        Me.Controls.Add(Me.Btn_Aceptar)
        Me.Controls.Add(Me.Mensaje)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(551, 269)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(551, 269)
        Me.Name = "Frm_MontoApertura"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fondo de Caja"
        Me.Mensaje.ResumeLayout(False)
        Me.Mensaje.PerformLayout()
        CType(Me.Grd_MontosApertura, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tlstrip_MontosApertura.ResumeLayout(False)
        Me.Tlstrip_MontosApertura.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Dt_modificacion As System.Windows.Forms.DateTimePicker
    Friend WithEvents Dt_creacion As System.Windows.Forms.DateTimePicker
    Friend WithEvents Txt_usuario As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_usuario As System.Windows.Forms.Label
    Friend WithEvents Lbl_modificacion As System.Windows.Forms.Label
    Friend WithEvents Lbl_creacion As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Mensaje As System.Windows.Forms.StatusStrip
    Friend WithEvents Etiqueta As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Highlighter1 As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents Grd_MontosApertura As System.Windows.Forms.DataGridView
    Friend WithEvents Tlstrip_MontosApertura As System.Windows.Forms.ToolStrip
    Friend WithEvents Lbl_Montoapertura As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cbo_NomMoneda As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lbl_tipomoneda As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Txt_Montoapertura As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Btn_Agregar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Btn_Eliminar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Lbl_descripcion As System.Windows.Forms.Label
    Friend WithEvents Txt_con As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TotalUSD As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Txt_TotalBs As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Moneda As System.Windows.Forms.ComboBox
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Aceptar As KLK_ComponentesVisuales.Buttons.RJButton
End Class
