<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_SelectorProducto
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_SelectorProducto))
        Me.Txt_Precio = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Lbl_CodArticulo = New System.Windows.Forms.Label()
        Me.Lbl_nombre = New System.Windows.Forms.Label()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Mensaje = New System.Windows.Forms.StatusStrip()
        Me.Etiqueta = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Txt_PrecioUSD = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Txt_PMVP_USD = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Txt_PMVP = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox_PreviewProductos = New System.Windows.Forms.PictureBox()
        Me.Txt_Descripcion = New System.Windows.Forms.TextBox()
        Me.Txt_Cantidad = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Txt_Existencia = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Txt_FormaUso = New System.Windows.Forms.TextBox()
        Me.Lbl_Ubicacion = New System.Windows.Forms.Label()
        Me.Lbl_Marca = New System.Windows.Forms.Label()
        Me.Lbl_GrpArticulo = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Grd_Ubicaciones = New System.Windows.Forms.DataGridView()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmb_ListaPrecio = New System.Windows.Forms.ComboBox()
        Me.Lbl_CodAlmacen = New System.Windows.Forms.Label()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Aceptar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Mensaje.SuspendLayout()
        CType(Me.PictureBox_PreviewProductos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Grd_Ubicaciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ColorGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Txt_Precio
        '
        '
        '
        '
        Me.Txt_Precio.BackColor = System.Drawing.Color.White
        Me.Txt_Precio.Border.Class = "TextBoxBorder"
        Me.Txt_Precio.Enabled = False
        Me.Txt_Precio.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_Precio.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Precio.Location = New System.Drawing.Point(697, 7)
        Me.Txt_Precio.Multiline = True
        Me.Txt_Precio.Name = "Txt_Precio"
        Me.Txt_Precio.ReadOnly = True
        Me.Txt_Precio.Size = New System.Drawing.Size(130, 29)
        Me.Txt_Precio.TabIndex = 201
        Me.Txt_Precio.Text = "0,00"
        Me.Txt_Precio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_CodArticulo
        '
        Me.Lbl_CodArticulo.AutoSize = True
        Me.Lbl_CodArticulo.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_CodArticulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_CodArticulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_CodArticulo.Location = New System.Drawing.Point(11, 7)
        Me.Lbl_CodArticulo.Name = "Lbl_CodArticulo"
        Me.Lbl_CodArticulo.Size = New System.Drawing.Size(62, 18)
        Me.Lbl_CodArticulo.TabIndex = 200
        Me.Lbl_CodArticulo.Text = "Código"
        '
        'Lbl_nombre
        '
        Me.Lbl_nombre.AutoSize = True
        Me.Lbl_nombre.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_nombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_nombre.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_nombre.Location = New System.Drawing.Point(642, 14)
        Me.Lbl_nombre.Name = "Lbl_nombre"
        Me.Lbl_nombre.Size = New System.Drawing.Size(52, 15)
        Me.Lbl_nombre.TabIndex = 199
        Me.Lbl_nombre.Text = "Precio:"
        '
        'Timer2
        '
        '
        'Mensaje
        '
        Me.Mensaje.AutoSize = False
        Me.Mensaje.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Mensaje.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Etiqueta})
        Me.Mensaje.Location = New System.Drawing.Point(0, 396)
        Me.Mensaje.Name = "Mensaje"
        Me.Mensaje.Size = New System.Drawing.Size(837, 17)
        Me.Mensaje.TabIndex = 204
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
        'Timer1
        '
        '
        'Txt_PrecioUSD
        '
        '
        '
        '
        Me.Txt_PrecioUSD.BackColor = System.Drawing.Color.White
        Me.Txt_PrecioUSD.Border.Class = "TextBoxBorder"
        Me.Txt_PrecioUSD.Enabled = False
        Me.Txt_PrecioUSD.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_PrecioUSD.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_PrecioUSD.Location = New System.Drawing.Point(495, 7)
        Me.Txt_PrecioUSD.Multiline = True
        Me.Txt_PrecioUSD.Name = "Txt_PrecioUSD"
        Me.Txt_PrecioUSD.ReadOnly = True
        Me.Txt_PrecioUSD.Size = New System.Drawing.Size(130, 29)
        Me.Txt_PrecioUSD.TabIndex = 206
        Me.Txt_PrecioUSD.Text = "0,00"
        Me.Txt_PrecioUSD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(408, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 15)
        Me.Label2.TabIndex = 205
        Me.Label2.Text = "PrecioUSD:"
        '
        'Txt_PMVP_USD
        '
        '
        '
        '
        Me.Txt_PMVP_USD.BackColor = System.Drawing.Color.White
        Me.Txt_PMVP_USD.Border.Class = "TextBoxBorder"
        Me.Txt_PMVP_USD.Enabled = False
        Me.Txt_PMVP_USD.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_PMVP_USD.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_PMVP_USD.Location = New System.Drawing.Point(495, 37)
        Me.Txt_PMVP_USD.Multiline = True
        Me.Txt_PMVP_USD.Name = "Txt_PMVP_USD"
        Me.Txt_PMVP_USD.ReadOnly = True
        Me.Txt_PMVP_USD.Size = New System.Drawing.Size(130, 29)
        Me.Txt_PMVP_USD.TabIndex = 210
        Me.Txt_PMVP_USD.Text = "0,00"
        Me.Txt_PMVP_USD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(408, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 15)
        Me.Label3.TabIndex = 209
        Me.Label3.Text = "PMVP USD:"
        '
        'Txt_PMVP
        '
        '
        '
        '
        Me.Txt_PMVP.BackColor = System.Drawing.Color.White
        Me.Txt_PMVP.Border.Class = "TextBoxBorder"
        Me.Txt_PMVP.Enabled = False
        Me.Txt_PMVP.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_PMVP.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_PMVP.Location = New System.Drawing.Point(697, 37)
        Me.Txt_PMVP.Multiline = True
        Me.Txt_PMVP.Name = "Txt_PMVP"
        Me.Txt_PMVP.ReadOnly = True
        Me.Txt_PMVP.Size = New System.Drawing.Size(130, 29)
        Me.Txt_PMVP.TabIndex = 208
        Me.Txt_PMVP.Text = "0,00"
        Me.Txt_PMVP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(642, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 15)
        Me.Label4.TabIndex = 207
        Me.Label4.Text = "PMVP:"
        '
        'PictureBox_PreviewProductos
        '
        Me.PictureBox_PreviewProductos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox_PreviewProductos.Location = New System.Drawing.Point(11, 37)
        Me.PictureBox_PreviewProductos.Name = "PictureBox_PreviewProductos"
        Me.PictureBox_PreviewProductos.Size = New System.Drawing.Size(207, 190)
        Me.PictureBox_PreviewProductos.TabIndex = 211
        Me.PictureBox_PreviewProductos.TabStop = False
        '
        'Txt_Descripcion
        '
        Me.Txt_Descripcion.BackColor = System.Drawing.Color.White
        Me.Txt_Descripcion.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Txt_Descripcion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Descripcion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_Descripcion.Location = New System.Drawing.Point(107, 14)
        Me.Txt_Descripcion.MaxLength = 99999
        Me.Txt_Descripcion.Multiline = True
        Me.Txt_Descripcion.Name = "Txt_Descripcion"
        Me.Txt_Descripcion.ReadOnly = True
        Me.Txt_Descripcion.Size = New System.Drawing.Size(493, 45)
        Me.Txt_Descripcion.TabIndex = 1110
        Me.Txt_Descripcion.Text = "Descripción"
        '
        'Txt_Cantidad
        '
        '
        '
        '
        Me.Txt_Cantidad.BackColor = System.Drawing.Color.White
        Me.Txt_Cantidad.Border.Class = "TextBoxBorder"
        Me.Txt_Cantidad.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_Cantidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Cantidad.Location = New System.Drawing.Point(84, 303)
        Me.Txt_Cantidad.Multiline = True
        Me.Txt_Cantidad.Name = "Txt_Cantidad"
        Me.Txt_Cantidad.Size = New System.Drawing.Size(133, 34)
        Me.Txt_Cantidad.TabIndex = 1112
        Me.Txt_Cantidad.Tag = "MONTO"
        Me.Txt_Cantidad.Text = "0,00"
        Me.Txt_Cantidad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(10, 315)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 15)
        Me.Label5.TabIndex = 1111
        Me.Label5.Text = "Cantidad:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(10, 274)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 18)
        Me.Label6.TabIndex = 1113
        Me.Label6.Text = "Existencia:"
        '
        'Txt_Existencia
        '
        Me.Txt_Existencia.BackColor = System.Drawing.Color.White
        Me.Txt_Existencia.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Txt_Existencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Existencia.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Txt_Existencia.Location = New System.Drawing.Point(100, 273)
        Me.Txt_Existencia.MaxLength = 99999
        Me.Txt_Existencia.Multiline = True
        Me.Txt_Existencia.Name = "Txt_Existencia"
        Me.Txt_Existencia.ReadOnly = True
        Me.Txt_Existencia.Size = New System.Drawing.Size(117, 22)
        Me.Txt_Existencia.TabIndex = 1115
        Me.Txt_Existencia.Text = "0,00"
        Me.Txt_Existencia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Controls.Add(Me.Txt_FormaUso)
        Me.GroupBox1.Controls.Add(Me.Lbl_Ubicacion)
        Me.GroupBox1.Controls.Add(Me.Lbl_Marca)
        Me.GroupBox1.Controls.Add(Me.Lbl_GrpArticulo)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Txt_Descripcion)
        Me.GroupBox1.Controls.Add(Me.Grd_Ubicaciones)
        Me.GroupBox1.Location = New System.Drawing.Point(223, 72)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(606, 270)
        Me.GroupBox1.TabIndex = 1116
        Me.GroupBox1.TabStop = False
        '
        'Txt_FormaUso
        '
        Me.Txt_FormaUso.BackColor = System.Drawing.Color.White
        Me.Txt_FormaUso.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Txt_FormaUso.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_FormaUso.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Txt_FormaUso.Location = New System.Drawing.Point(68, 124)
        Me.Txt_FormaUso.MaxLength = 99999
        Me.Txt_FormaUso.Multiline = True
        Me.Txt_FormaUso.Name = "Txt_FormaUso"
        Me.Txt_FormaUso.ReadOnly = True
        Me.Txt_FormaUso.Size = New System.Drawing.Size(532, 23)
        Me.Txt_FormaUso.TabIndex = 1116
        Me.Txt_FormaUso.Text = "DescripcionAdicional"
        '
        'Lbl_Ubicacion
        '
        Me.Lbl_Ubicacion.AutoSize = True
        Me.Lbl_Ubicacion.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_Ubicacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Ubicacion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_Ubicacion.Location = New System.Drawing.Point(94, 163)
        Me.Lbl_Ubicacion.Name = "Lbl_Ubicacion"
        Me.Lbl_Ubicacion.Size = New System.Drawing.Size(37, 15)
        Me.Lbl_Ubicacion.TabIndex = 1115
        Me.Lbl_Ubicacion.Text = "CBM"
        '
        'Lbl_Marca
        '
        Me.Lbl_Marca.AutoSize = True
        Me.Lbl_Marca.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_Marca.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Marca.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_Marca.Location = New System.Drawing.Point(65, 94)
        Me.Lbl_Marca.Name = "Lbl_Marca"
        Me.Lbl_Marca.Size = New System.Drawing.Size(47, 15)
        Me.Lbl_Marca.TabIndex = 1113
        Me.Lbl_Marca.Text = "Marca"
        '
        'Lbl_GrpArticulo
        '
        Me.Lbl_GrpArticulo.AutoSize = True
        Me.Lbl_GrpArticulo.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_GrpArticulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_GrpArticulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_GrpArticulo.Location = New System.Drawing.Point(65, 63)
        Me.Lbl_GrpArticulo.Name = "Lbl_GrpArticulo"
        Me.Lbl_GrpArticulo.Size = New System.Drawing.Size(46, 15)
        Me.Lbl_GrpArticulo.TabIndex = 1112
        Me.Lbl_GrpArticulo.Text = "Grupo"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(7, 14)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(94, 16)
        Me.Label12.TabIndex = 1111
        Me.Label12.Text = "Descripción:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(6, 62)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 16)
        Me.Label10.TabIndex = 213
        Me.Label10.Text = "Grupo:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(7, 93)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(54, 16)
        Me.Label9.TabIndex = 212
        Me.Label9.Text = "Marca:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(7, 124)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(39, 16)
        Me.Label8.TabIndex = 211
        Me.Label8.Text = "Uso:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(7, 163)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(81, 16)
        Me.Label7.TabIndex = 210
        Me.Label7.Text = "Ubicación:"
        '
        'Grd_Ubicaciones
        '
        Me.Grd_Ubicaciones.AllowUserToAddRows = False
        Me.Grd_Ubicaciones.AllowUserToDeleteRows = False
        Me.Grd_Ubicaciones.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grd_Ubicaciones.BackgroundColor = System.Drawing.Color.White
        Me.Grd_Ubicaciones.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grd_Ubicaciones.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.Grd_Ubicaciones.GridColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.Grd_Ubicaciones.Location = New System.Drawing.Point(94, 163)
        Me.Grd_Ubicaciones.Name = "Grd_Ubicaciones"
        Me.Grd_Ubicaciones.ReadOnly = True
        Me.Grd_Ubicaciones.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grd_Ubicaciones.Size = New System.Drawing.Size(506, 100)
        Me.Grd_Ubicaciones.TabIndex = 1120
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(227, 14)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(103, 15)
        Me.Label11.TabIndex = 1118
        Me.Label11.Text = "Lista de Precio"
        '
        'cmb_ListaPrecio
        '
        Me.cmb_ListaPrecio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_ListaPrecio.Enabled = False
        Me.cmb_ListaPrecio.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_ListaPrecio.FormattingEnabled = True
        Me.cmb_ListaPrecio.Location = New System.Drawing.Point(227, 37)
        Me.cmb_ListaPrecio.Name = "cmb_ListaPrecio"
        Me.cmb_ListaPrecio.Size = New System.Drawing.Size(175, 23)
        Me.cmb_ListaPrecio.TabIndex = 1117
        '
        'Lbl_CodAlmacen
        '
        Me.Lbl_CodAlmacen.AutoSize = True
        Me.Lbl_CodAlmacen.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_CodAlmacen.Enabled = False
        Me.Lbl_CodAlmacen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_CodAlmacen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_CodAlmacen.Location = New System.Drawing.Point(736, 367)
        Me.Lbl_CodAlmacen.Name = "Lbl_CodAlmacen"
        Me.Lbl_CodAlmacen.Size = New System.Drawing.Size(87, 15)
        Me.Lbl_CodAlmacen.TabIndex = 1119
        Me.Lbl_CodAlmacen.Text = "CodAlmacen"
        Me.Lbl_CodAlmacen.Visible = False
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
        Me.Btn_Cancelar.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_Cancelar.Location = New System.Drawing.Point(115, 350)
        Me.Btn_Cancelar.MaximumSize = New System.Drawing.Size(103, 50)
        Me.Btn_Cancelar.MinimumSize = New System.Drawing.Size(103, 50)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Cancelar.ShortcutText = ""
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_Cancelar.ShowShortcut = False
        Me.Btn_Cancelar.Size = New System.Drawing.Size(103, 50)
        Me.Btn_Cancelar.TabIndex = 1192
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
        Me.Btn_Aceptar.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_Aceptar.Location = New System.Drawing.Point(6, 350)
        Me.Btn_Aceptar.MaximumSize = New System.Drawing.Size(103, 50)
        Me.Btn_Aceptar.MinimumSize = New System.Drawing.Size(103, 50)
        Me.Btn_Aceptar.Name = "Btn_Aceptar"
        Me.Btn_Aceptar.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_Aceptar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Aceptar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Aceptar.ShortcutText = ""
        Me.Btn_Aceptar.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_Aceptar.ShowShortcut = False
        Me.Btn_Aceptar.Size = New System.Drawing.Size(103, 50)
        Me.Btn_Aceptar.TabIndex = 1191
        Me.Btn_Aceptar.Text = "Aceptar"
        Me.Btn_Aceptar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Aceptar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Aceptar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Aceptar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Aceptar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Aceptar.UseVisualStyleBackColor = False
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.Label6)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Cancelar)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_Existencia)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_Cantidad)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_PrecioUSD)
        Me.ColorGroupBox1.Controls.Add(Me.Label5)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Aceptar)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_nombre)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_CodAlmacen)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_Precio)
        Me.ColorGroupBox1.Controls.Add(Me.Label11)
        Me.ColorGroupBox1.Controls.Add(Me.Label2)
        Me.ColorGroupBox1.Controls.Add(Me.GroupBox1)
        Me.ColorGroupBox1.Controls.Add(Me.cmb_ListaPrecio)
        Me.ColorGroupBox1.Controls.Add(Me.Label4)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_PMVP)
        Me.ColorGroupBox1.Controls.Add(Me.PictureBox_PreviewProductos)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_CodArticulo)
        Me.ColorGroupBox1.Controls.Add(Me.Label3)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_PMVP_USD)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(1, 2)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(835, 410)
        Me.ColorGroupBox1.TabIndex = 1193
        Me.ColorGroupBox1.TabStop = False
        '
        'Frm_SelectorProducto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(837, 413)
        Me.ControlBox = False
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Controls.Add(Me.Mensaje)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximumSize = New System.Drawing.Size(853, 452)
        Me.MinimumSize = New System.Drawing.Size(853, 452)
        Me.Name = "Frm_SelectorProducto"
        Me.Text = " "
        Me.Mensaje.ResumeLayout(False)
        Me.Mensaje.PerformLayout()
        CType(Me.PictureBox_PreviewProductos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.Grd_Ubicaciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ColorGroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Txt_Precio As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Lbl_CodArticulo As Label
    Friend WithEvents Lbl_nombre As Label
    Friend WithEvents Timer2 As Timer
    Friend WithEvents Mensaje As StatusStrip
    Friend WithEvents Etiqueta As ToolStripStatusLabel
    Friend WithEvents Timer1 As Timer
    Friend WithEvents Txt_PrecioUSD As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label2 As Label
    Friend WithEvents Txt_PMVP_USD As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label3 As Label
    Friend WithEvents Txt_PMVP As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label4 As Label
    Friend WithEvents PictureBox_PreviewProductos As PictureBox
    Friend WithEvents Txt_Descripcion As TextBox
    Friend WithEvents Txt_Cantidad As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Txt_Existencia As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Lbl_Ubicacion As Label
    Friend WithEvents Lbl_Marca As Label
    Friend WithEvents Lbl_GrpArticulo As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents cmb_ListaPrecio As ComboBox
    Friend WithEvents Txt_FormaUso As TextBox
    Friend WithEvents Lbl_CodAlmacen As Label
    Friend WithEvents Grd_Ubicaciones As DataGridView
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Aceptar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
End Class
