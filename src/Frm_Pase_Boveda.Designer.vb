<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_Pase_Boveda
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Pase_Boveda))
        Me.Txt_comentario = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Grd_Monedas = New System.Windows.Forms.DataGridView()
        Me.Txt_monto = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Cbo_nombre = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Txt_codigo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Cbo_Tipo_Pase = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Txt_idcajaoperativa = New System.Windows.Forms.TextBox()
        Me.Txt_nomcajaoperativa = New System.Windows.Forms.TextBox()
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_Busqueda = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Eliminar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Agregar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Anular = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Aceptar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Consultar = New KLK_ComponentesVisuales.Buttons.RJButton()
        CType(Me.Grd_Monedas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ColorGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Txt_comentario
        '
        Me.Txt_comentario.BackColor = System.Drawing.Color.White
        Me.Txt_comentario.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Txt_comentario.Location = New System.Drawing.Point(390, 10)
        Me.Txt_comentario.MaxLength = 100
        Me.Txt_comentario.Multiline = True
        Me.Txt_comentario.Name = "Txt_comentario"
        Me.Txt_comentario.Size = New System.Drawing.Size(290, 112)
        Me.Txt_comentario.TabIndex = 7
        '
        'Timer1
        '
        '
        'Grd_Monedas
        '
        Me.Grd_Monedas.AllowUserToAddRows = False
        Me.Grd_Monedas.AllowUserToDeleteRows = False
        Me.Grd_Monedas.AllowUserToOrderColumns = True
        Me.Grd_Monedas.AllowUserToResizeColumns = False
        Me.Grd_Monedas.AllowUserToResizeRows = False
        Me.Grd_Monedas.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.Grd_Monedas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Grd_Monedas.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Grd_Monedas.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.Grd_Monedas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Grd_Monedas.DefaultCellStyle = DataGridViewCellStyle2
        Me.Grd_Monedas.GridColor = System.Drawing.SystemColors.ControlLightLight
        Me.Grd_Monedas.Location = New System.Drawing.Point(12, 190)
        Me.Grd_Monedas.Name = "Grd_Monedas"
        Me.Grd_Monedas.ReadOnly = True
        Me.Grd_Monedas.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grd_Monedas.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.Grd_Monedas.RowHeadersVisible = False
        Me.Grd_Monedas.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grd_Monedas.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.Grd_Monedas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grd_Monedas.Size = New System.Drawing.Size(679, 106)
        Me.Grd_Monedas.TabIndex = 10
        '
        'Txt_monto
        '
        Me.Txt_monto.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_monto.Border.Class = "TextBoxBorder"
        Me.Txt_monto.FocusHighlightColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Txt_monto.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_monto.Location = New System.Drawing.Point(88, 147)
        Me.Txt_monto.MaxLength = 15
        Me.Txt_monto.Name = "Txt_monto"
        Me.Txt_monto.Size = New System.Drawing.Size(204, 38)
        Me.Txt_monto.TabIndex = 6
        Me.Txt_monto.Tag = "MONTO"
        Me.Txt_monto.Text = "0,00"
        Me.Txt_monto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Cbo_nombre
        '
        Me.Cbo_nombre.DisplayMember = "Text"
        Me.Cbo_nombre.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_nombre.FocusHighlightColor = System.Drawing.Color.OldLace
        Me.Cbo_nombre.FocusHighlightEnabled = True
        Me.Cbo_nombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_nombre.FormattingEnabled = True
        Me.Cbo_nombre.ItemHeight = 15
        Me.Cbo_nombre.Location = New System.Drawing.Point(89, 111)
        Me.Cbo_nombre.Name = "Cbo_nombre"
        Me.Cbo_nombre.Size = New System.Drawing.Size(203, 23)
        Me.Cbo_nombre.TabIndex = 5
        '
        'Txt_codigo
        '
        Me.Txt_codigo.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_codigo.Border.Class = "TextBoxBorder"
        Me.Txt_codigo.FocusHighlightColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Txt_codigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_codigo.Location = New System.Drawing.Point(89, 10)
        Me.Txt_codigo.MaxLength = 15
        Me.Txt_codigo.Name = "Txt_codigo"
        Me.Txt_codigo.ReadOnly = True
        Me.Txt_codigo.Size = New System.Drawing.Size(204, 38)
        Me.Txt_codigo.TabIndex = 1
        Me.Txt_codigo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(9, 164)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(51, 15)
        Me.Label17.TabIndex = 1077
        Me.Label17.Text = "Monto:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(12, 121)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 15)
        Me.Label2.TabIndex = 1078
        Me.Label2.Text = "Moneda:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(15, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 15)
        Me.Label3.TabIndex = 1079
        Me.Label3.Text = "Pase:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(302, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 15)
        Me.Label1.TabIndex = 1080
        Me.Label1.Text = "Comentario:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(13, 89)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 15)
        Me.Label4.TabIndex = 1083
        Me.Label4.Text = "Tipo Pase:"
        '
        'Cbo_Tipo_Pase
        '
        Me.Cbo_Tipo_Pase.DisplayMember = "Text"
        Me.Cbo_Tipo_Pase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Tipo_Pase.FocusHighlightColor = System.Drawing.Color.OldLace
        Me.Cbo_Tipo_Pase.FocusHighlightEnabled = True
        Me.Cbo_Tipo_Pase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Tipo_Pase.FormattingEnabled = True
        Me.Cbo_Tipo_Pase.ItemHeight = 15
        Me.Cbo_Tipo_Pase.Location = New System.Drawing.Point(90, 81)
        Me.Cbo_Tipo_Pase.Name = "Cbo_Tipo_Pase"
        Me.Cbo_Tipo_Pase.Size = New System.Drawing.Size(203, 23)
        Me.Cbo_Tipo_Pase.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(13, 59)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(58, 15)
        Me.Label5.TabIndex = 1086
        Me.Label5.Text = "Boveda:"
        '
        'Txt_idcajaoperativa
        '
        Me.Txt_idcajaoperativa.BackColor = System.Drawing.Color.White
        Me.Txt_idcajaoperativa.Location = New System.Drawing.Point(89, 58)
        Me.Txt_idcajaoperativa.MaxLength = 15
        Me.Txt_idcajaoperativa.Name = "Txt_idcajaoperativa"
        Me.Txt_idcajaoperativa.ReadOnly = True
        Me.Txt_idcajaoperativa.Size = New System.Drawing.Size(203, 20)
        Me.Txt_idcajaoperativa.TabIndex = 2
        '
        'Txt_nomcajaoperativa
        '
        Me.Txt_nomcajaoperativa.BackColor = System.Drawing.Color.White
        Me.Txt_nomcajaoperativa.Location = New System.Drawing.Point(330, 59)
        Me.Txt_nomcajaoperativa.MaxLength = 15
        Me.Txt_nomcajaoperativa.Name = "Txt_nomcajaoperativa"
        Me.Txt_nomcajaoperativa.Size = New System.Drawing.Size(48, 20)
        Me.Txt_nomcajaoperativa.TabIndex = 1089
        Me.Txt_nomcajaoperativa.TabStop = False
        Me.Txt_nomcajaoperativa.Visible = False
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BackColor = System.Drawing.Color.White
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Busqueda)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Eliminar)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Agregar)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Anular)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Cancelar)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Aceptar)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Consultar)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_nomcajaoperativa)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_comentario)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_idcajaoperativa)
        Me.ColorGroupBox1.Controls.Add(Me.Grd_Monedas)
        Me.ColorGroupBox1.Controls.Add(Me.Label5)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_monto)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_codigo)
        Me.ColorGroupBox1.Controls.Add(Me.Label4)
        Me.ColorGroupBox1.Controls.Add(Me.Label17)
        Me.ColorGroupBox1.Controls.Add(Me.Label2)
        Me.ColorGroupBox1.Controls.Add(Me.Label3)
        Me.ColorGroupBox1.Controls.Add(Me.Label1)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(3, 2)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(697, 392)
        Me.ColorGroupBox1.TabIndex = 1170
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
        Me.Btn_Busqueda.ImageSizeCustom = New System.Drawing.Size(15, 15)
        Me.Btn_Busqueda.Location = New System.Drawing.Point(296, 55)
        Me.Btn_Busqueda.MaximumSize = New System.Drawing.Size(25, 25)
        Me.Btn_Busqueda.MinimumSize = New System.Drawing.Size(25, 25)
        Me.Btn_Busqueda.Name = "Btn_Busqueda"
        Me.Btn_Busqueda.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_Busqueda.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Busqueda.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.BottomRight
        Me.Btn_Busqueda.ShortcutText = ""
        Me.Btn_Busqueda.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_Busqueda.ShowShortcut = False
        Me.Btn_Busqueda.Size = New System.Drawing.Size(25, 25)
        Me.Btn_Busqueda.TabIndex = 1192
        Me.Btn_Busqueda.TextColor = System.Drawing.Color.Empty
        Me.Btn_Busqueda.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Busqueda.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Busqueda.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Busqueda.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Busqueda.UseVisualStyleBackColor = False
        '
        'Btn_Eliminar
        '
        Me.Btn_Eliminar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Eliminar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Eliminar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Eliminar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Eliminar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Eliminar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Eliminar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Eliminar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Eliminar.BorderRadius = 15
        Me.Btn_Eliminar.BorderSize = 1
        Me.Btn_Eliminar.ButtonImage = My.Resources.Resources.Eliminar
        Me.Btn_Eliminar.Checked = False
        Me.Btn_Eliminar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Eliminar.FlatAppearance.BorderSize = 0
        Me.Btn_Eliminar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Eliminar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Eliminar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Eliminar.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleLeft
        Me.Btn_Eliminar.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_Eliminar.Location = New System.Drawing.Point(390, 128)
        Me.Btn_Eliminar.MaximumSize = New System.Drawing.Size(137, 57)
        Me.Btn_Eliminar.MinimumSize = New System.Drawing.Size(137, 57)
        Me.Btn_Eliminar.Name = "Btn_Eliminar"
        Me.Btn_Eliminar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Eliminar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Eliminar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.BottomRight
        Me.Btn_Eliminar.ShortcutText = "F6"
        Me.Btn_Eliminar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Eliminar.ShowShortcut = True
        Me.Btn_Eliminar.Size = New System.Drawing.Size(137, 57)
        Me.Btn_Eliminar.TabIndex = 1190
        Me.Btn_Eliminar.Text = "Eliminar"
        Me.Btn_Eliminar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Eliminar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Eliminar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Eliminar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Eliminar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Eliminar.UseVisualStyleBackColor = False
        '
        'Btn_Agregar
        '
        Me.Btn_Agregar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Agregar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Agregar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Agregar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Agregar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Agregar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Agregar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Agregar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Agregar.BorderRadius = 15
        Me.Btn_Agregar.BorderSize = 1
        Me.Btn_Agregar.ButtonImage = My.Resources.Resources.Agregar
        Me.Btn_Agregar.Checked = True
        Me.Btn_Agregar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Agregar.FlatAppearance.BorderSize = 0
        Me.Btn_Agregar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Agregar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Agregar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Agregar.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleLeft
        Me.Btn_Agregar.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_Agregar.Location = New System.Drawing.Point(543, 128)
        Me.Btn_Agregar.MaximumSize = New System.Drawing.Size(137, 57)
        Me.Btn_Agregar.MinimumSize = New System.Drawing.Size(137, 57)
        Me.Btn_Agregar.Name = "Btn_Agregar"
        Me.Btn_Agregar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Agregar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Agregar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.BottomRight
        Me.Btn_Agregar.ShortcutText = "F5"
        Me.Btn_Agregar.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_Agregar.ShowShortcut = True
        Me.Btn_Agregar.Size = New System.Drawing.Size(137, 57)
        Me.Btn_Agregar.TabIndex = 1191
        Me.Btn_Agregar.Text = "Agregar"
        Me.Btn_Agregar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Agregar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Agregar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Agregar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Agregar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Agregar.UseVisualStyleBackColor = False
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
        Me.Btn_Anular.Location = New System.Drawing.Point(572, 316)
        Me.Btn_Anular.MaximumSize = New System.Drawing.Size(116, 70)
        Me.Btn_Anular.MinimumSize = New System.Drawing.Size(116, 70)
        Me.Btn_Anular.Name = "Btn_Anular"
        Me.Btn_Anular.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Anular.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Anular.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.BottomRight
        Me.Btn_Anular.ShortcutText = "F3"
        Me.Btn_Anular.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Anular.ShowShortcut = True
        Me.Btn_Anular.Size = New System.Drawing.Size(116, 70)
        Me.Btn_Anular.TabIndex = 1183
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
        Me.Btn_Cancelar.Location = New System.Drawing.Point(256, 316)
        Me.Btn_Cancelar.MaximumSize = New System.Drawing.Size(116, 70)
        Me.Btn_Cancelar.MinimumSize = New System.Drawing.Size(116, 70)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.BottomRight
        Me.Btn_Cancelar.ShortcutText = "ESC"
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.Size = New System.Drawing.Size(116, 70)
        Me.Btn_Cancelar.TabIndex = 1182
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
        Me.Btn_Aceptar.Location = New System.Drawing.Point(12, 316)
        Me.Btn_Aceptar.MaximumSize = New System.Drawing.Size(116, 70)
        Me.Btn_Aceptar.MinimumSize = New System.Drawing.Size(116, 70)
        Me.Btn_Aceptar.Name = "Btn_Aceptar"
        Me.Btn_Aceptar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Aceptar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Aceptar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.BottomRight
        Me.Btn_Aceptar.ShortcutText = "F2"
        Me.Btn_Aceptar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Aceptar.ShowShortcut = True
        Me.Btn_Aceptar.Size = New System.Drawing.Size(116, 70)
        Me.Btn_Aceptar.TabIndex = 1181
        Me.Btn_Aceptar.Text = "Aceptar"
        Me.Btn_Aceptar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Aceptar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Aceptar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Aceptar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Aceptar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Aceptar.UseVisualStyleBackColor = False
        '
        'Btn_Consultar
        '
        Me.Btn_Consultar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Consultar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Consultar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Consultar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Consultar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Consultar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Consultar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Consultar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Consultar.BorderRadius = 20
        Me.Btn_Consultar.BorderSize = 1
        Me.Btn_Consultar.ButtonImage = My.Resources.Resources.Lupa2
        Me.Btn_Consultar.Checked = False
        Me.Btn_Consultar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Consultar.FlatAppearance.BorderSize = 0
        Me.Btn_Consultar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Consultar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Consultar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Consultar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Consultar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Consultar.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_Consultar.Location = New System.Drawing.Point(134, 316)
        Me.Btn_Consultar.MaximumSize = New System.Drawing.Size(116, 70)
        Me.Btn_Consultar.MinimumSize = New System.Drawing.Size(116, 70)
        Me.Btn_Consultar.Name = "Btn_Consultar"
        Me.Btn_Consultar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Consultar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Consultar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.BottomRight
        Me.Btn_Consultar.ShortcutText = "F1"
        Me.Btn_Consultar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Consultar.ShowShortcut = True
        Me.Btn_Consultar.Size = New System.Drawing.Size(116, 70)
        Me.Btn_Consultar.TabIndex = 1180
        Me.Btn_Consultar.Text = "Consultar"
        Me.Btn_Consultar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Consultar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Consultar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Consultar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Consultar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Consultar.UseVisualStyleBackColor = False
        '
        'Frm_Pase_Boveda
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(703, 395)
        Me.ControlBox = False
        Me.Controls.Add(Me.Cbo_Tipo_Pase)
        Me.Controls.Add(Me.Cbo_nombre)
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Pase_Boveda"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pase Boveda"
        CType(Me.Grd_Monedas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ColorGroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Txt_comentario As TextBox
    Friend WithEvents Timer1 As Timer
    Friend WithEvents Grd_Monedas As DataGridView
    Friend WithEvents Txt_monto As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Cbo_nombre As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Txt_codigo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label17 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Cbo_Tipo_Pase As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label5 As Label
    Friend WithEvents Txt_idcajaoperativa As TextBox
    Friend WithEvents Txt_nomcajaoperativa As TextBox
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Btn_Anular As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Aceptar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Consultar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Eliminar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Agregar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Busqueda As KLK_ComponentesVisuales.Buttons.RJButton
End Class
