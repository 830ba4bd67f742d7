<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_VisorPrecio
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_VisorPrecio))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Highlighter1 = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.txt_busca = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblproducto = New System.Windows.Forms.Label()
        Me.Lbl_Precio = New System.Windows.Forms.Label()
        Me.Lbl_IVA = New System.Windows.Forms.Label()
        Me.Lbl_PMVP = New System.Windows.Forms.Label()
        Me.PictureBox_VistaArt = New System.Windows.Forms.PictureBox()
        Me.Lbl_PorcDscto = New System.Windows.Forms.Label()
        Me.Lbl_Dscto = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Lbl_Usd = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Lbl_COP = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Txt_Producto = New System.Windows.Forms.TextBox()
        Me.Txt_Promocion = New System.Windows.Forms.TextBox()
        Me.Lbl_IVA_Usd = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Cmb_ListaPrecio = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Cbo_UndMed = New System.Windows.Forms.ComboBox()
        Me.Lbl_COP_Promo = New System.Windows.Forms.Label()
        Me.Lbl_UsdPromo = New System.Windows.Forms.Label()
        Me.Lbl_PMVP_Promo = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Buscarproducto = New KLK_ComponentesVisuales.Buttons.RJButton()
        CType(Me.PictureBox_VistaArt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ColorGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Highlighter1
        '
        Me.Highlighter1.ContainerControl = Me
        '
        'txt_busca
        '
        Me.txt_busca.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_busca.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Highlighter1.SetHighlightColor(Me.txt_busca, DevComponents.DotNetBar.Validator.eHighlightColor.Blue)
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_busca, True)
        Me.txt_busca.Location = New System.Drawing.Point(143, 12)
        Me.txt_busca.MaxLength = 50
        Me.txt_busca.Name = "txt_busca"
        Me.txt_busca.Size = New System.Drawing.Size(646, 20)
        Me.txt_busca.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 16)
        Me.Label1.TabIndex = 138
        Me.Label1.Text = "Código de barras"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(13, 51)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(86, 20)
        Me.Label18.TabIndex = 187
        Me.Label18.Text = "Producto:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(13, 157)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 20)
        Me.Label2.TabIndex = 188
        Me.Label2.Text = "Precio:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(13, 223)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 20)
        Me.Label3.TabIndex = 189
        Me.Label3.Text = "I.V.A"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(13, 257)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 20)
        Me.Label4.TabIndex = 190
        Me.Label4.Text = "P.M.V.P:"
        '
        'lblproducto
        '
        Me.lblproducto.AutoSize = True
        Me.lblproducto.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblproducto.ForeColor = System.Drawing.Color.Black
        Me.lblproducto.Location = New System.Drawing.Point(13, 73)
        Me.lblproducto.Name = "lblproducto"
        Me.lblproducto.Size = New System.Drawing.Size(0, 24)
        Me.lblproducto.TabIndex = 191
        Me.lblproducto.Visible = False
        '
        'Lbl_Precio
        '
        Me.Lbl_Precio.AutoSize = True
        Me.Lbl_Precio.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Precio.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Precio.Location = New System.Drawing.Point(110, 157)
        Me.Lbl_Precio.Name = "Lbl_Precio"
        Me.Lbl_Precio.Size = New System.Drawing.Size(0, 24)
        Me.Lbl_Precio.TabIndex = 192
        '
        'Lbl_IVA
        '
        Me.Lbl_IVA.AutoSize = True
        Me.Lbl_IVA.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_IVA.ForeColor = System.Drawing.Color.Black
        Me.Lbl_IVA.Location = New System.Drawing.Point(110, 223)
        Me.Lbl_IVA.Name = "Lbl_IVA"
        Me.Lbl_IVA.Size = New System.Drawing.Size(0, 24)
        Me.Lbl_IVA.TabIndex = 193
        '
        'Lbl_PMVP
        '
        Me.Lbl_PMVP.AutoSize = True
        Me.Lbl_PMVP.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_PMVP.ForeColor = System.Drawing.Color.Red
        Me.Lbl_PMVP.Location = New System.Drawing.Point(110, 257)
        Me.Lbl_PMVP.Name = "Lbl_PMVP"
        Me.Lbl_PMVP.Size = New System.Drawing.Size(0, 24)
        Me.Lbl_PMVP.TabIndex = 194
        '
        'PictureBox_VistaArt
        '
        Me.PictureBox_VistaArt.Location = New System.Drawing.Point(511, 137)
        Me.PictureBox_VistaArt.Name = "PictureBox_VistaArt"
        Me.PictureBox_VistaArt.Size = New System.Drawing.Size(395, 350)
        Me.PictureBox_VistaArt.TabIndex = 1054
        Me.PictureBox_VistaArt.TabStop = False
        '
        'Lbl_PorcDscto
        '
        Me.Lbl_PorcDscto.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_PorcDscto.ForeColor = System.Drawing.Color.Red
        Me.Lbl_PorcDscto.Location = New System.Drawing.Point(110, 189)
        Me.Lbl_PorcDscto.Name = "Lbl_PorcDscto"
        Me.Lbl_PorcDscto.Size = New System.Drawing.Size(73, 28)
        Me.Lbl_PorcDscto.TabIndex = 1069
        Me.Lbl_PorcDscto.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Lbl_Dscto
        '
        Me.Lbl_Dscto.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Dscto.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Dscto.Location = New System.Drawing.Point(189, 189)
        Me.Lbl_Dscto.Name = "Lbl_Dscto"
        Me.Lbl_Dscto.Size = New System.Drawing.Size(293, 28)
        Me.Lbl_Dscto.TabIndex = 1068
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(13, 189)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(101, 20)
        Me.Label9.TabIndex = 1067
        Me.Label9.Text = "Descuento:"
        '
        'Lbl_Usd
        '
        Me.Lbl_Usd.AutoSize = True
        Me.Lbl_Usd.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Usd.ForeColor = System.Drawing.Color.Red
        Me.Lbl_Usd.Location = New System.Drawing.Point(110, 358)
        Me.Lbl_Usd.Name = "Lbl_Usd"
        Me.Lbl_Usd.Size = New System.Drawing.Size(0, 24)
        Me.Lbl_Usd.TabIndex = 1071
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(13, 358)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(52, 20)
        Me.Label11.TabIndex = 1070
        Me.Label11.Text = "USD:"
        '
        'Lbl_COP
        '
        Me.Lbl_COP.AutoSize = True
        Me.Lbl_COP.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_COP.ForeColor = System.Drawing.Color.Red
        Me.Lbl_COP.Location = New System.Drawing.Point(110, 421)
        Me.Lbl_COP.Name = "Lbl_COP"
        Me.Lbl_COP.Size = New System.Drawing.Size(0, 24)
        Me.Lbl_COP.TabIndex = 1073
        Me.Lbl_COP.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(13, 421)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(50, 20)
        Me.Label12.TabIndex = 1072
        Me.Label12.Text = "COP:"
        Me.Label12.Visible = False
        '
        'Txt_Producto
        '
        Me.Txt_Producto.BackColor = System.Drawing.Color.White
        Me.Txt_Producto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Txt_Producto.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Producto.ForeColor = System.Drawing.Color.Black
        Me.Txt_Producto.Location = New System.Drawing.Point(98, 51)
        Me.Txt_Producto.MaxLength = 99999
        Me.Txt_Producto.Multiline = True
        Me.Txt_Producto.Name = "Txt_Producto"
        Me.Txt_Producto.ReadOnly = True
        Me.Txt_Producto.Size = New System.Drawing.Size(812, 46)
        Me.Txt_Producto.TabIndex = 1109
        '
        'Txt_Promocion
        '
        Me.Txt_Promocion.BackColor = System.Drawing.Color.White
        Me.Txt_Promocion.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Txt_Promocion.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Promocion.ForeColor = System.Drawing.Color.Red
        Me.Txt_Promocion.Location = New System.Drawing.Point(178, 497)
        Me.Txt_Promocion.MaxLength = 99999
        Me.Txt_Promocion.Multiline = True
        Me.Txt_Promocion.Name = "Txt_Promocion"
        Me.Txt_Promocion.ReadOnly = True
        Me.Txt_Promocion.Size = New System.Drawing.Size(733, 70)
        Me.Txt_Promocion.TabIndex = 1110
        Me.Txt_Promocion.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Lbl_IVA_Usd
        '
        Me.Lbl_IVA_Usd.AutoSize = True
        Me.Lbl_IVA_Usd.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_IVA_Usd.ForeColor = System.Drawing.Color.Black
        Me.Lbl_IVA_Usd.Location = New System.Drawing.Point(110, 323)
        Me.Lbl_IVA_Usd.Name = "Lbl_IVA_Usd"
        Me.Lbl_IVA_Usd.Size = New System.Drawing.Size(0, 24)
        Me.Lbl_IVA_Usd.TabIndex = 1112
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(13, 323)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(98, 20)
        Me.Label13.TabIndex = 1111
        Me.Label13.Text = "Base USD:"
        '
        'Cmb_ListaPrecio
        '
        Me.Cmb_ListaPrecio.DisplayMember = "Text"
        Me.Cmb_ListaPrecio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_ListaPrecio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmb_ListaPrecio.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Cmb_ListaPrecio.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Cmb_ListaPrecio.FormattingEnabled = True
        Me.Cmb_ListaPrecio.ItemHeight = 15
        Me.Cmb_ListaPrecio.Location = New System.Drawing.Point(130, 112)
        Me.Cmb_ListaPrecio.Margin = New System.Windows.Forms.Padding(2)
        Me.Cmb_ListaPrecio.Name = "Cmb_ListaPrecio"
        Me.Cmb_ListaPrecio.Size = New System.Drawing.Size(214, 23)
        Me.Cmb_ListaPrecio.TabIndex = 1113
        Me.Cmb_ListaPrecio.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(13, 113)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(103, 20)
        Me.Label10.TabIndex = 1114
        Me.Label10.Text = "Lista Precio"
        Me.Label10.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(387, 113)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(135, 20)
        Me.Label14.TabIndex = 1116
        Me.Label14.Text = "Unidad de Med."
        Me.Label14.Visible = False
        '
        'Cbo_UndMed
        '
        Me.Cbo_UndMed.DisplayMember = "Text"
        Me.Cbo_UndMed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_UndMed.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cbo_UndMed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Cbo_UndMed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Cbo_UndMed.FormattingEnabled = True
        Me.Cbo_UndMed.ItemHeight = 15
        Me.Cbo_UndMed.Location = New System.Drawing.Point(527, 112)
        Me.Cbo_UndMed.Margin = New System.Windows.Forms.Padding(2)
        Me.Cbo_UndMed.Name = "Cbo_UndMed"
        Me.Cbo_UndMed.Size = New System.Drawing.Size(214, 23)
        Me.Cbo_UndMed.TabIndex = 1115
        Me.Cbo_UndMed.Visible = False
        '
        'Lbl_COP_Promo
        '
        Me.Lbl_COP_Promo.AutoSize = True
        Me.Lbl_COP_Promo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_COP_Promo.ForeColor = System.Drawing.Color.DarkGreen
        Me.Lbl_COP_Promo.Location = New System.Drawing.Point(110, 452)
        Me.Lbl_COP_Promo.Name = "Lbl_COP_Promo"
        Me.Lbl_COP_Promo.Size = New System.Drawing.Size(0, 24)
        Me.Lbl_COP_Promo.TabIndex = 1118
        Me.Lbl_COP_Promo.Visible = False
        '
        'Lbl_UsdPromo
        '
        Me.Lbl_UsdPromo.AutoSize = True
        Me.Lbl_UsdPromo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_UsdPromo.ForeColor = System.Drawing.Color.DarkGreen
        Me.Lbl_UsdPromo.Location = New System.Drawing.Point(110, 390)
        Me.Lbl_UsdPromo.Name = "Lbl_UsdPromo"
        Me.Lbl_UsdPromo.Size = New System.Drawing.Size(0, 24)
        Me.Lbl_UsdPromo.TabIndex = 1117
        '
        'Lbl_PMVP_Promo
        '
        Me.Lbl_PMVP_Promo.AutoSize = True
        Me.Lbl_PMVP_Promo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_PMVP_Promo.ForeColor = System.Drawing.Color.DarkGreen
        Me.Lbl_PMVP_Promo.Location = New System.Drawing.Point(132, 290)
        Me.Lbl_PMVP_Promo.Name = "Lbl_PMVP_Promo"
        Me.Lbl_PMVP_Promo.Size = New System.Drawing.Size(0, 24)
        Me.Lbl_PMVP_Promo.TabIndex = 1119
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(13, 455)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(94, 20)
        Me.Label5.TabIndex = 1120
        Me.Label5.Text = "COP Final:"
        Me.Label5.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(13, 390)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 20)
        Me.Label6.TabIndex = 1121
        Me.Label6.Text = "USD Final:"
        Me.Label6.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(13, 290)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(116, 20)
        Me.Label7.TabIndex = 1122
        Me.Label7.Text = "P.M.V.P Final"
        Me.Label7.Visible = False
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Cancelar)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Buscarproducto)
        Me.ColorGroupBox1.Controls.Add(Me.PictureBox_VistaArt)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(4, 4)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(915, 578)
        Me.ColorGroupBox1.TabIndex = 1123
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
        Me.Btn_Cancelar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Cancelar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Cancelar.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_Cancelar.Location = New System.Drawing.Point(11, 490)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Cancelar.ShortcutText = "ESC"
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.Size = New System.Drawing.Size(113, 82)
        Me.Btn_Cancelar.TabIndex = 1170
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
        Me.Btn_Buscarproducto.BackgroundColorChecked = System.Drawing.Color.MediumSeaGreen
        Me.Btn_Buscarproducto.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Buscarproducto.BackgroundColorHover = System.Drawing.Color.White
        Me.Btn_Buscarproducto.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Buscarproducto.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Buscarproducto.BorderRadius = 10
        Me.Btn_Buscarproducto.BorderSize = 1
        Me.Btn_Buscarproducto.ButtonImage = Nothing
        Me.Btn_Buscarproducto.Checked = False
        Me.Btn_Buscarproducto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Buscarproducto.FlatAppearance.BorderSize = 0
        Me.Btn_Buscarproducto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Buscarproducto.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Buscarproducto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Buscarproducto.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Buscarproducto.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_Buscarproducto.Location = New System.Drawing.Point(791, 5)
        Me.Btn_Buscarproducto.Name = "Btn_Buscarproducto"
        Me.Btn_Buscarproducto.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_Buscarproducto.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Buscarproducto.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Buscarproducto.ShortcutText = ""
        Me.Btn_Buscarproducto.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_Buscarproducto.ShowShortcut = False
        Me.Btn_Buscarproducto.Size = New System.Drawing.Size(115, 25)
        Me.Btn_Buscarproducto.TabIndex = 1166
        Me.Btn_Buscarproducto.Text = "Productos"
        Me.Btn_Buscarproducto.TextColor = System.Drawing.Color.Empty
        Me.Btn_Buscarproducto.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Buscarproducto.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Buscarproducto.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Buscarproducto.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Buscarproducto.UseVisualStyleBackColor = False
        '
        'Frm_VisorPrecio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(922, 584)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Lbl_PMVP_Promo)
        Me.Controls.Add(Me.Lbl_COP_Promo)
        Me.Controls.Add(Me.Lbl_UsdPromo)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Cbo_UndMed)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Cmb_ListaPrecio)
        Me.Controls.Add(Me.Lbl_IVA_Usd)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Txt_Promocion)
        Me.Controls.Add(Me.Txt_Producto)
        Me.Controls.Add(Me.Lbl_COP)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Lbl_Usd)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Lbl_PorcDscto)
        Me.Controls.Add(Me.Lbl_Dscto)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Lbl_PMVP)
        Me.Controls.Add(Me.Lbl_IVA)
        Me.Controls.Add(Me.Lbl_Precio)
        Me.Controls.Add(Me.lblproducto)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.txt_busca)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(938, 623)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(938, 623)
        Me.Name = "Frm_VisorPrecio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Consultar precio"
        CType(Me.PictureBox_VistaArt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Highlighter1 As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents txt_busca As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Lbl_PMVP As System.Windows.Forms.Label
    Friend WithEvents Lbl_IVA As System.Windows.Forms.Label
    Friend WithEvents Lbl_Precio As System.Windows.Forms.Label
    Friend WithEvents lblproducto As System.Windows.Forms.Label
    Friend WithEvents PictureBox_VistaArt As System.Windows.Forms.PictureBox
    Friend WithEvents Lbl_PorcDscto As Windows.Forms.Label
    Friend WithEvents Lbl_Dscto As Windows.Forms.Label
    Friend WithEvents Label9 As Windows.Forms.Label
    Friend WithEvents Lbl_Usd As Windows.Forms.Label
    Friend WithEvents Label11 As Windows.Forms.Label
    Friend WithEvents Lbl_COP As Windows.Forms.Label
    Friend WithEvents Label12 As Windows.Forms.Label
    Friend WithEvents Txt_Producto As Windows.Forms.TextBox
    Friend WithEvents Txt_Promocion As Windows.Forms.TextBox
    Friend WithEvents Lbl_IVA_Usd As Windows.Forms.Label
    Friend WithEvents Label13 As Windows.Forms.Label
    Friend WithEvents Label10 As Windows.Forms.Label
    Friend WithEvents Cmb_ListaPrecio As Windows.Forms.ComboBox
    Friend WithEvents Label14 As Windows.Forms.Label
    Friend WithEvents Cbo_UndMed As Windows.Forms.ComboBox
    Friend WithEvents Lbl_PMVP_Promo As Windows.Forms.Label
    Friend WithEvents Lbl_COP_Promo As Windows.Forms.Label
    Friend WithEvents Lbl_UsdPromo As Windows.Forms.Label
    Friend WithEvents Label7 As Windows.Forms.Label
    Friend WithEvents Label6 As Windows.Forms.Label
    Friend WithEvents Label5 As Windows.Forms.Label
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Btn_Buscarproducto As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
End Class
