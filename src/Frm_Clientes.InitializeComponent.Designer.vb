Partial Class Frm_Clientes
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Clientes))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Txt_Rif = New System.Windows.Forms.TextBox()
        Me.Txt_Nombre = New System.Windows.Forms.TextBox()
        Me.Txt_Direccion = New System.Windows.Forms.TextBox()
        Me.Txt_Telefono = New System.Windows.Forms.TextBox()
        Me.Txt_Correo = New System.Windows.Forms.TextBox()
        Me.Txt_TelefonoLocal = New System.Windows.Forms.TextBox()
        Me.Txt_DescTipoCliente = New System.Windows.Forms.TextBox()
        Me.Txt_CodTipoCliente = New System.Windows.Forms.TextBox()
        Me.Txt_Facebook = New System.Windows.Forms.TextBox()
        Me.Txt_Twitter = New System.Windows.Forms.TextBox()
        Me.Txt_Instagram = New System.Windows.Forms.TextBox()
        Me.Txt_CodigoRetencionIVA = New System.Windows.Forms.TextBox()
        Me.Txt_PorcRetencionIVA = New System.Windows.Forms.TextBox()
        Me.Txt_NombreRetencionIVA = New System.Windows.Forms.TextBox()
        Me.Txt_LimiteCredito = New System.Windows.Forms.TextBox()
        Me.Txt_DiasCredito = New System.Windows.Forms.TextBox()
        Me.Txt_CodListaPrecio = New System.Windows.Forms.TextBox()
        Me.Txt_DescListaPrecios = New System.Windows.Forms.TextBox()
        Me.Txt_Vendedor = New System.Windows.Forms.TextBox()
        Me.Txt_CuentaBanco = New System.Windows.Forms.TextBox()
        Me.Txt_OtraReferencia = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Mensaje = New System.Windows.Forms.StatusStrip()
        Me.Etiqueta = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Highlighter1 = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.Txt_Prefijo = New System.Windows.Forms.TextBox()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.DTP_FechaNacimiento = New System.Windows.Forms.DateTimePicker()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.GrpBx_InfoCliente = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_LibretaDirecciones = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_BuscarVendedor = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_TipoCliente = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_ValidarRif = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Cbo_ReferenciaCiente = New System.Windows.Forms.ComboBox()
        Me.GrpBx_Retenciones = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_RetencionesISLR = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Chk_AgenteRetencionIVA = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Chk_RetencionMunicipal = New System.Windows.Forms.CheckBox()
        Me.Chk_RetencionISLR = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Cbo_TipoContribuyente = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ColorGroupBox5 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ColorGroupBox6 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_RetencionesMunicipales = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.GrpBx_Credito = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GrpBx_ListaPrecios = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Btn_ListaPrecios = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_guardar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Chk_VentasaCredito = New System.Windows.Forms.CheckBox()
        Me.Mensaje.SuspendLayout()
        Me.GrpBx_InfoCliente.SuspendLayout()
        Me.GrpBx_Retenciones.SuspendLayout()
        Me.ColorGroupBox5.SuspendLayout()
        Me.ColorGroupBox6.SuspendLayout()
        Me.GrpBx_Credito.SuspendLayout()
        Me.GrpBx_ListaPrecios.SuspendLayout()
        Me.SuspendLayout()
        '
        'Txt_Rif
        '
        Me.Txt_Rif.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Highlighter1.SetHighlightColor(Me.Txt_Rif, DevComponents.DotNetBar.Validator.eHighlightColor.Blue)
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_Rif, True)
        Me.Txt_Rif.Location = New System.Drawing.Point(169, 19)
        Me.Txt_Rif.MaxLength = 12
        Me.Txt_Rif.Multiline = True
        Me.Txt_Rif.Name = "Txt_Rif"
        Me.Txt_Rif.ShortcutsEnabled = False
        Me.Txt_Rif.Size = New System.Drawing.Size(219, 31)
        Me.Txt_Rif.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.Txt_Rif, "Cantidad Max 12 caracteres")
        '
        'Txt_Nombre
        '
        Me.Txt_Nombre.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_Nombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Highlighter1.SetHighlightColor(Me.Txt_Nombre, DevComponents.DotNetBar.Validator.eHighlightColor.Blue)
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_Nombre, True)
        Me.Txt_Nombre.Location = New System.Drawing.Point(169, 51)
        Me.Txt_Nombre.MaxLength = 100
        Me.Txt_Nombre.Name = "Txt_Nombre"
        Me.Txt_Nombre.Size = New System.Drawing.Size(348, 29)
        Me.Txt_Nombre.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Txt_Nombre, "Cantidad max 100 caracteres")
        '
        'Txt_Direccion
        '
        Me.Txt_Direccion.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_Direccion.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Highlighter1.SetHighlightColor(Me.Txt_Direccion, DevComponents.DotNetBar.Validator.eHighlightColor.Blue)
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_Direccion, True)
        Me.Txt_Direccion.Location = New System.Drawing.Point(169, 81)
        Me.Txt_Direccion.MaxLength = 254
        Me.Txt_Direccion.Multiline = True
        Me.Txt_Direccion.Name = "Txt_Direccion"
        Me.Txt_Direccion.ShortcutsEnabled = False
        Me.Txt_Direccion.Size = New System.Drawing.Size(348, 89)
        Me.Txt_Direccion.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.Txt_Direccion, "Cantidad max 255 caracteres")
        '
        'Txt_Telefono
        '
        Me.Txt_Telefono.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_Telefono.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Highlighter1.SetHighlightColor(Me.Txt_Telefono, DevComponents.DotNetBar.Validator.eHighlightColor.Blue)
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_Telefono, True)
        Me.Txt_Telefono.Location = New System.Drawing.Point(169, 171)
        Me.Txt_Telefono.MaxLength = 15
        Me.Txt_Telefono.Name = "Txt_Telefono"
        Me.Txt_Telefono.ShortcutsEnabled = False
        Me.Txt_Telefono.Size = New System.Drawing.Size(218, 29)
        Me.Txt_Telefono.TabIndex = 4
        Me.Txt_Telefono.Tag = "TELF"
        Me.ToolTip1.SetToolTip(Me.Txt_Telefono, "Cantidad max 15 caracteres")
        '
        'Txt_Correo
        '
        Me.Txt_Correo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_Correo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Highlighter1.SetHighlightColor(Me.Txt_Correo, DevComponents.DotNetBar.Validator.eHighlightColor.Blue)
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_Correo, True)
        Me.Txt_Correo.Location = New System.Drawing.Point(169, 231)
        Me.Txt_Correo.MaxLength = 100
        Me.Txt_Correo.Name = "Txt_Correo"
        Me.Txt_Correo.ShortcutsEnabled = False
        Me.Txt_Correo.Size = New System.Drawing.Size(348, 29)
        Me.Txt_Correo.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.Txt_Correo, "Cantidad max 40 caracteres")
        '
        'Txt_TelefonoLocal
        '
        Me.Txt_TelefonoLocal.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_TelefonoLocal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Highlighter1.SetHighlightColor(Me.Txt_TelefonoLocal, DevComponents.DotNetBar.Validator.eHighlightColor.Blue)
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_TelefonoLocal, True)
        Me.Txt_TelefonoLocal.Location = New System.Drawing.Point(169, 201)
        Me.Txt_TelefonoLocal.MaxLength = 15
        Me.Txt_TelefonoLocal.Name = "Txt_TelefonoLocal"
        Me.Txt_TelefonoLocal.ShortcutsEnabled = False
        Me.Txt_TelefonoLocal.Size = New System.Drawing.Size(218, 29)
        Me.Txt_TelefonoLocal.TabIndex = 1090
        Me.Txt_TelefonoLocal.Tag = "TELF"
        Me.ToolTip1.SetToolTip(Me.Txt_TelefonoLocal, "Cantidad max 15 caracteres")
        '
        'Txt_DescTipoCliente
        '
        Me.Txt_DescTipoCliente.BackColor = System.Drawing.Color.White
        Me.Txt_DescTipoCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Highlighter1.SetHighlightColor(Me.Txt_DescTipoCliente, DevComponents.DotNetBar.Validator.eHighlightColor.Blue)
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_DescTipoCliente, True)
        Me.Txt_DescTipoCliente.Location = New System.Drawing.Point(169, 261)
        Me.Txt_DescTipoCliente.MaxLength = 15
        Me.Txt_DescTipoCliente.Name = "Txt_DescTipoCliente"
        Me.Txt_DescTipoCliente.ReadOnly = True
        Me.Txt_DescTipoCliente.ShortcutsEnabled = False
        Me.Txt_DescTipoCliente.Size = New System.Drawing.Size(218, 29)
        Me.Txt_DescTipoCliente.TabIndex = 1095
        Me.ToolTip1.SetToolTip(Me.Txt_DescTipoCliente, "Cantidad max 15 caracteres")
        '
        'Txt_CodTipoCliente
        '
        Me.Txt_CodTipoCliente.BackColor = System.Drawing.Color.White
        Me.Txt_CodTipoCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Highlighter1.SetHighlightColor(Me.Txt_CodTipoCliente, DevComponents.DotNetBar.Validator.eHighlightColor.Blue)
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_CodTipoCliente, True)
        Me.Txt_CodTipoCliente.Location = New System.Drawing.Point(136, 261)
        Me.Txt_CodTipoCliente.MaxLength = 15
        Me.Txt_CodTipoCliente.Name = "Txt_CodTipoCliente"
        Me.Txt_CodTipoCliente.ReadOnly = True
        Me.Txt_CodTipoCliente.ShortcutsEnabled = False
        Me.Txt_CodTipoCliente.Size = New System.Drawing.Size(32, 29)
        Me.Txt_CodTipoCliente.TabIndex = 1094
        Me.ToolTip1.SetToolTip(Me.Txt_CodTipoCliente, "Cantidad max 15 caracteres")
        Me.Txt_CodTipoCliente.Visible = False
        '
        'Txt_Facebook
        '
        Me.Txt_Facebook.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_Facebook.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Highlighter1.SetHighlightColor(Me.Txt_Facebook, DevComponents.DotNetBar.Validator.eHighlightColor.Blue)
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_Facebook, True)
        Me.Txt_Facebook.Location = New System.Drawing.Point(477, 255)
        Me.Txt_Facebook.MaxLength = 50
        Me.Txt_Facebook.Name = "Txt_Facebook"
        Me.Txt_Facebook.ShortcutsEnabled = False
        Me.Txt_Facebook.Size = New System.Drawing.Size(33, 29)
        Me.Txt_Facebook.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.Txt_Facebook, "Cantidad max 40 caracteres")
        Me.Txt_Facebook.Visible = False
        '
        'Txt_Twitter
        '
        Me.Txt_Twitter.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_Twitter.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Highlighter1.SetHighlightColor(Me.Txt_Twitter, DevComponents.DotNetBar.Validator.eHighlightColor.Blue)
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_Twitter, True)
        Me.Txt_Twitter.Location = New System.Drawing.Point(477, 285)
        Me.Txt_Twitter.MaxLength = 50
        Me.Txt_Twitter.Name = "Txt_Twitter"
        Me.Txt_Twitter.ShortcutsEnabled = False
        Me.Txt_Twitter.Size = New System.Drawing.Size(33, 29)
        Me.Txt_Twitter.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.Txt_Twitter, "Cantidad max 40 caracteres")
        Me.Txt_Twitter.Visible = False
        '
        'Txt_Instagram
        '
        Me.Txt_Instagram.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_Instagram.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Highlighter1.SetHighlightColor(Me.Txt_Instagram, DevComponents.DotNetBar.Validator.eHighlightColor.Blue)
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_Instagram, True)
        Me.Txt_Instagram.Location = New System.Drawing.Point(477, 315)
        Me.Txt_Instagram.MaxLength = 50
        Me.Txt_Instagram.Name = "Txt_Instagram"
        Me.Txt_Instagram.ShortcutsEnabled = False
        Me.Txt_Instagram.Size = New System.Drawing.Size(33, 29)
        Me.Txt_Instagram.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.Txt_Instagram, "Cantidad max 40 caracteres")
        Me.Txt_Instagram.Visible = False
        '
        'Txt_CodigoRetencionIVA
        '
        Me.Txt_CodigoRetencionIVA.BackColor = System.Drawing.Color.White
        Me.Txt_CodigoRetencionIVA.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Highlighter1.SetHighlightColor(Me.Txt_CodigoRetencionIVA, DevComponents.DotNetBar.Validator.eHighlightColor.Blue)
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_CodigoRetencionIVA, True)
        Me.Txt_CodigoRetencionIVA.Location = New System.Drawing.Point(199, 42)
        Me.Txt_CodigoRetencionIVA.MaxLength = 15
        Me.Txt_CodigoRetencionIVA.Name = "Txt_CodigoRetencionIVA"
        Me.Txt_CodigoRetencionIVA.ReadOnly = True
        Me.Txt_CodigoRetencionIVA.ShortcutsEnabled = False
        Me.Txt_CodigoRetencionIVA.Size = New System.Drawing.Size(116, 29)
        Me.Txt_CodigoRetencionIVA.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.Txt_CodigoRetencionIVA, "Cantidad max 15 caracteres")
        '
        'Txt_PorcRetencionIVA
        '
        Me.Txt_PorcRetencionIVA.BackColor = System.Drawing.Color.White
        Me.Txt_PorcRetencionIVA.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Highlighter1.SetHighlightColor(Me.Txt_PorcRetencionIVA, DevComponents.DotNetBar.Validator.eHighlightColor.Blue)
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_PorcRetencionIVA, True)
        Me.Txt_PorcRetencionIVA.Location = New System.Drawing.Point(199, 72)
        Me.Txt_PorcRetencionIVA.MaxLength = 15
        Me.Txt_PorcRetencionIVA.Name = "Txt_PorcRetencionIVA"
        Me.Txt_PorcRetencionIVA.ReadOnly = True
        Me.Txt_PorcRetencionIVA.ShortcutsEnabled = False
        Me.Txt_PorcRetencionIVA.Size = New System.Drawing.Size(116, 29)
        Me.Txt_PorcRetencionIVA.TabIndex = 12
        Me.Txt_PorcRetencionIVA.Text = "0,00"
        Me.Txt_PorcRetencionIVA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Txt_PorcRetencionIVA, "Cantidad max 15 caracteres")
        '
        'Txt_NombreRetencionIVA
        '
        Me.Txt_NombreRetencionIVA.BackColor = System.Drawing.Color.White
        Me.Txt_NombreRetencionIVA.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Highlighter1.SetHighlightColor(Me.Txt_NombreRetencionIVA, DevComponents.DotNetBar.Validator.eHighlightColor.Blue)
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_NombreRetencionIVA, True)
        Me.Txt_NombreRetencionIVA.Location = New System.Drawing.Point(315, 53)
        Me.Txt_NombreRetencionIVA.MaxLength = 15
        Me.Txt_NombreRetencionIVA.Name = "Txt_NombreRetencionIVA"
        Me.Txt_NombreRetencionIVA.ReadOnly = True
        Me.Txt_NombreRetencionIVA.ShortcutsEnabled = False
        Me.Txt_NombreRetencionIVA.Size = New System.Drawing.Size(42, 29)
        Me.Txt_NombreRetencionIVA.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.Txt_NombreRetencionIVA, "Cantidad max 15 caracteres")
        Me.Txt_NombreRetencionIVA.Visible = False
        '
        'Txt_LimiteCredito
        '
        Me.Txt_LimiteCredito.BackColor = System.Drawing.Color.White
        Me.Txt_LimiteCredito.Enabled = False
        Me.Txt_LimiteCredito.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Highlighter1.SetHighlightColor(Me.Txt_LimiteCredito, DevComponents.DotNetBar.Validator.eHighlightColor.Blue)
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_LimiteCredito, True)
        Me.Txt_LimiteCredito.Location = New System.Drawing.Point(200, 17)
        Me.Txt_LimiteCredito.MaxLength = 30
        Me.Txt_LimiteCredito.Name = "Txt_LimiteCredito"
        Me.Txt_LimiteCredito.ReadOnly = True
        Me.Txt_LimiteCredito.ShortcutsEnabled = False
        Me.Txt_LimiteCredito.Size = New System.Drawing.Size(229, 29)
        Me.Txt_LimiteCredito.TabIndex = 1088
        Me.Txt_LimiteCredito.Text = "0,00"
        Me.Txt_LimiteCredito.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Txt_LimiteCredito, "Cantidad max 15 caracteres")
        '
        'Txt_DiasCredito
        '
        Me.Txt_DiasCredito.BackColor = System.Drawing.Color.White
        Me.Txt_DiasCredito.Enabled = False
        Me.Txt_DiasCredito.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Highlighter1.SetHighlightColor(Me.Txt_DiasCredito, DevComponents.DotNetBar.Validator.eHighlightColor.Blue)
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_DiasCredito, True)
        Me.Txt_DiasCredito.Location = New System.Drawing.Point(200, 47)
        Me.Txt_DiasCredito.MaxLength = 30
        Me.Txt_DiasCredito.Name = "Txt_DiasCredito"
        Me.Txt_DiasCredito.ReadOnly = True
        Me.Txt_DiasCredito.ShortcutsEnabled = False
        Me.Txt_DiasCredito.Size = New System.Drawing.Size(229, 29)
        Me.Txt_DiasCredito.TabIndex = 1089
        Me.Txt_DiasCredito.Text = "0"
        Me.Txt_DiasCredito.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Txt_DiasCredito, "Cantidad max 15 caracteres")
        '
        'Txt_CodListaPrecio
        '
        Me.Txt_CodListaPrecio.BackColor = System.Drawing.Color.White
        Me.Txt_CodListaPrecio.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Highlighter1.SetHighlightColor(Me.Txt_CodListaPrecio, DevComponents.DotNetBar.Validator.eHighlightColor.Blue)
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_CodListaPrecio, True)
        Me.Txt_CodListaPrecio.Location = New System.Drawing.Point(200, 9)
        Me.Txt_CodListaPrecio.MaxLength = 15
        Me.Txt_CodListaPrecio.Name = "Txt_CodListaPrecio"
        Me.Txt_CodListaPrecio.ReadOnly = True
        Me.Txt_CodListaPrecio.ShortcutsEnabled = False
        Me.Txt_CodListaPrecio.Size = New System.Drawing.Size(167, 29)
        Me.Txt_CodListaPrecio.TabIndex = 1081
        Me.ToolTip1.SetToolTip(Me.Txt_CodListaPrecio, "Cantidad max 15 caracteres")
        '
        'Txt_DescListaPrecios
        '
        Me.Txt_DescListaPrecios.BackColor = System.Drawing.Color.White
        Me.Txt_DescListaPrecios.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Highlighter1.SetHighlightColor(Me.Txt_DescListaPrecios, DevComponents.DotNetBar.Validator.eHighlightColor.Blue)
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_DescListaPrecios, True)
        Me.Txt_DescListaPrecios.Location = New System.Drawing.Point(200, 39)
        Me.Txt_DescListaPrecios.MaxLength = 15
        Me.Txt_DescListaPrecios.Name = "Txt_DescListaPrecios"
        Me.Txt_DescListaPrecios.ReadOnly = True
        Me.Txt_DescListaPrecios.ShortcutsEnabled = False
        Me.Txt_DescListaPrecios.Size = New System.Drawing.Size(229, 29)
        Me.Txt_DescListaPrecios.TabIndex = 1082
        Me.ToolTip1.SetToolTip(Me.Txt_DescListaPrecios, "Cantidad max 15 caracteres")
        '
        'Txt_Vendedor
        '
        Me.Txt_Vendedor.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_Vendedor.Enabled = False
        Me.Txt_Vendedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Highlighter1.SetHighlightColor(Me.Txt_Vendedor, DevComponents.DotNetBar.Validator.eHighlightColor.Blue)
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_Vendedor, True)
        Me.Txt_Vendedor.Location = New System.Drawing.Point(162, 314)
        Me.Txt_Vendedor.MaxLength = 15
        Me.Txt_Vendedor.Name = "Txt_Vendedor"
        Me.Txt_Vendedor.ReadOnly = True
        Me.Txt_Vendedor.ShortcutsEnabled = False
        Me.Txt_Vendedor.Size = New System.Drawing.Size(218, 29)
        Me.Txt_Vendedor.TabIndex = 1110
        Me.ToolTip1.SetToolTip(Me.Txt_Vendedor, "Cantidad max 15 caracteres")
        '
        'Txt_CuentaBanco
        '
        Me.Txt_CuentaBanco.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_CuentaBanco.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Highlighter1.SetHighlightColor(Me.Txt_CuentaBanco, DevComponents.DotNetBar.Validator.eHighlightColor.Blue)
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_CuentaBanco, True)
        Me.Txt_CuentaBanco.Location = New System.Drawing.Point(162, 344)
        Me.Txt_CuentaBanco.MaxLength = 20
        Me.Txt_CuentaBanco.Name = "Txt_CuentaBanco"
        Me.Txt_CuentaBanco.ShortcutsEnabled = False
        Me.Txt_CuentaBanco.Size = New System.Drawing.Size(218, 29)
        Me.Txt_CuentaBanco.TabIndex = 1108
        Me.Txt_CuentaBanco.Tag = "NUMERIC"
        Me.ToolTip1.SetToolTip(Me.Txt_CuentaBanco, "Cantidad max 15 caracteres")
        '
        'Txt_OtraReferencia
        '
        Me.Txt_OtraReferencia.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_OtraReferencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Highlighter1.SetHighlightColor(Me.Txt_OtraReferencia, DevComponents.DotNetBar.Validator.eHighlightColor.Blue)
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_OtraReferencia, True)
        Me.Txt_OtraReferencia.Location = New System.Drawing.Point(339, 374)
        Me.Txt_OtraReferencia.MaxLength = 50
        Me.Txt_OtraReferencia.Name = "Txt_OtraReferencia"
        Me.Txt_OtraReferencia.ShortcutsEnabled = False
        Me.Txt_OtraReferencia.Size = New System.Drawing.Size(168, 29)
        Me.Txt_OtraReferencia.TabIndex = 1181
        Me.Txt_OtraReferencia.Tag = "NUMERIC"
        Me.ToolTip1.SetToolTip(Me.Txt_OtraReferencia, "Cantidad max 50 caracteres")
        Me.Txt_OtraReferencia.Visible = False
        '
        'Timer1
        '
        '
        'Mensaje
        '
        Me.Mensaje.AutoSize = False
        Me.Mensaje.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Mensaje.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Etiqueta})
        Me.Mensaje.Location = New System.Drawing.Point(0, 492)
        Me.Mensaje.Name = "Mensaje"
        Me.Mensaje.Size = New System.Drawing.Size(985, 17)
        Me.Mensaje.TabIndex = 146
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
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(12, 177)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(79, 20)
        Me.Label14.TabIndex = 188
        Me.Label14.Text = "Teléfono"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(5, 18)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(93, 20)
        Me.Label18.TabIndex = 186
        Me.Label18.Text = "Cédula/Rif"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(12, 54)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(71, 20)
        Me.Label19.TabIndex = 187
        Me.Label19.Text = "Nombre"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(12, 87)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(84, 20)
        Me.Label22.TabIndex = 189
        Me.Label22.Text = "Dirección"
        '
        'Txt_Prefijo
        '
        Me.Txt_Prefijo.Enabled = False
        Me.Txt_Prefijo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Highlighter1.SetHighlightColor(Me.Txt_Prefijo, DevComponents.DotNetBar.Validator.eHighlightColor.Blue)
        Me.Highlighter1.SetHighlightOnFocus(Me.Txt_Prefijo, True)
        Me.Txt_Prefijo.Location = New System.Drawing.Point(132, 19)
        Me.Txt_Prefijo.MaxLength = 12
        Me.Txt_Prefijo.Multiline = True
        Me.Txt_Prefijo.Name = "Txt_Prefijo"
        Me.Txt_Prefijo.ShortcutsEnabled = False
        Me.Txt_Prefijo.Size = New System.Drawing.Size(36, 31)
        Me.Txt_Prefijo.TabIndex = 195
        '
        'Timer2
        '
        '
        'BackgroundWorker1
        '
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(12, 237)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 20)
        Me.Label2.TabIndex = 1067
        Me.Label2.Text = "E-Mail"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(12, 207)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(127, 20)
        Me.Label12.TabIndex = 1091
        Me.Label12.Text = "Teléfono Local"
        '
        'DTP_FechaNacimiento
        '
        Me.DTP_FechaNacimiento.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTP_FechaNacimiento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTP_FechaNacimiento.Location = New System.Drawing.Point(169, 291)
        Me.DTP_FechaNacimiento.Name = "DTP_FechaNacimiento"
        Me.DTP_FechaNacimiento.Size = New System.Drawing.Size(140, 29)
        Me.DTP_FechaNacimiento.TabIndex = 1092
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(12, 297)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(153, 20)
        Me.Label13.TabIndex = 1093
        Me.Label13.Text = "Fecha Nacimiento"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(12, 267)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(104, 20)
        Me.Label16.TabIndex = 1096
        Me.Label16.Text = "Tipo Cliente"
        '
        'GrpBx_InfoCliente
        '
        Me.GrpBx_InfoCliente.BackColor = System.Drawing.Color.Transparent
        Me.GrpBx_InfoCliente.BackgroundImageCustom = Nothing
        Me.GrpBx_InfoCliente.BackgroundImageLayoutCustom = System.Windows.Forms.ImageLayout.Tile
        Me.GrpBx_InfoCliente.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.GrpBx_InfoCliente.BorderRadius = 15
        Me.GrpBx_InfoCliente.Controls.Add(Me.Btn_LibretaDirecciones)
        Me.GrpBx_InfoCliente.Controls.Add(Me.Btn_BuscarVendedor)
        Me.GrpBx_InfoCliente.Controls.Add(Me.Btn_TipoCliente)
        Me.GrpBx_InfoCliente.Controls.Add(Me.Btn_ValidarRif)
        Me.GrpBx_InfoCliente.Controls.Add(Me.Txt_CuentaBanco)
        Me.GrpBx_InfoCliente.Controls.Add(Me.Label20)
        Me.GrpBx_InfoCliente.Controls.Add(Me.Txt_Vendedor)
        Me.GrpBx_InfoCliente.Controls.Add(Me.Label17)
        Me.GrpBx_InfoCliente.Controls.Add(Me.Txt_Facebook)
        Me.GrpBx_InfoCliente.Controls.Add(Me.Label3)
        Me.GrpBx_InfoCliente.Controls.Add(Me.Txt_Twitter)
        Me.GrpBx_InfoCliente.Controls.Add(Me.Txt_Instagram)
        Me.GrpBx_InfoCliente.Controls.Add(Me.Label4)
        Me.GrpBx_InfoCliente.Controls.Add(Me.Label5)
        Me.GrpBx_InfoCliente.Controls.Add(Me.Txt_OtraReferencia)
        Me.GrpBx_InfoCliente.Controls.Add(Me.Label21)
        Me.GrpBx_InfoCliente.Controls.Add(Me.Label18)
        Me.GrpBx_InfoCliente.Controls.Add(Me.Cbo_ReferenciaCiente)
        Me.GrpBx_InfoCliente.Location = New System.Drawing.Point(7, 7)
        Me.GrpBx_InfoCliente.Name = "GrpBx_InfoCliente"
        Me.GrpBx_InfoCliente.Size = New System.Drawing.Size(517, 423)
        Me.GrpBx_InfoCliente.TabIndex = 1104
        Me.GrpBx_InfoCliente.TabStop = False
        '
        'Btn_LibretaDirecciones
        '
        Me.Btn_LibretaDirecciones.BackColor = System.Drawing.Color.Transparent
        Me.Btn_LibretaDirecciones.BackgroundColor = System.Drawing.Color.White
        Me.Btn_LibretaDirecciones.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_LibretaDirecciones.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_LibretaDirecciones.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_LibretaDirecciones.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_LibretaDirecciones.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_LibretaDirecciones.BorderRadius = 10
        Me.Btn_LibretaDirecciones.BorderSize = 1
        Me.Btn_LibretaDirecciones.ButtonImage = My.Resources.Resources.LibretaDirecciones
        Me.Btn_LibretaDirecciones.Checked = False
        Me.Btn_LibretaDirecciones.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_LibretaDirecciones.FlatAppearance.BorderSize = 0
        Me.Btn_LibretaDirecciones.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_LibretaDirecciones.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_LibretaDirecciones.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_LibretaDirecciones.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleCenter
        Me.Btn_LibretaDirecciones.ImageSizeCustom = New System.Drawing.Size(38, 38)
        Me.Btn_LibretaDirecciones.Location = New System.Drawing.Point(8, 112)
        Me.Btn_LibretaDirecciones.MinimumSize = New System.Drawing.Size(30, 29)
        Me.Btn_LibretaDirecciones.Name = "Btn_LibretaDirecciones"
        Me.Btn_LibretaDirecciones.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_LibretaDirecciones.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_LibretaDirecciones.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_LibretaDirecciones.ShortcutText = ""
        Me.Btn_LibretaDirecciones.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_LibretaDirecciones.ShowShortcut = False
        Me.Btn_LibretaDirecciones.Size = New System.Drawing.Size(40, 40)
        Me.Btn_LibretaDirecciones.TabIndex = 1179
        Me.Btn_LibretaDirecciones.TextColor = System.Drawing.Color.Empty
        Me.Btn_LibretaDirecciones.TextColorChecked = System.Drawing.Color.White
        Me.Btn_LibretaDirecciones.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_LibretaDirecciones.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_LibretaDirecciones.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_LibretaDirecciones.UseVisualStyleBackColor = False
        '
        'Btn_BuscarVendedor
        '
        Me.Btn_BuscarVendedor.BackColor = System.Drawing.Color.Transparent
        Me.Btn_BuscarVendedor.BackgroundColor = System.Drawing.Color.White
        Me.Btn_BuscarVendedor.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_BuscarVendedor.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_BuscarVendedor.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_BuscarVendedor.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_BuscarVendedor.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_BuscarVendedor.BorderRadius = 10
        Me.Btn_BuscarVendedor.BorderSize = 1
        Me.Btn_BuscarVendedor.ButtonImage = My.Resources.Resources.Lupa2
        Me.Btn_BuscarVendedor.Checked = False
        Me.Btn_BuscarVendedor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_BuscarVendedor.FlatAppearance.BorderSize = 0
        Me.Btn_BuscarVendedor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_BuscarVendedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_BuscarVendedor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_BuscarVendedor.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleCenter
        Me.Btn_BuscarVendedor.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_BuscarVendedor.Location = New System.Drawing.Point(381, 314)
        Me.Btn_BuscarVendedor.MaximumSize = New System.Drawing.Size(30, 29)
        Me.Btn_BuscarVendedor.MinimumSize = New System.Drawing.Size(30, 29)
        Me.Btn_BuscarVendedor.Name = "Btn_BuscarVendedor"
        Me.Btn_BuscarVendedor.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_BuscarVendedor.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_BuscarVendedor.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_BuscarVendedor.ShortcutText = ""
        Me.Btn_BuscarVendedor.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_BuscarVendedor.ShowShortcut = False
        Me.Btn_BuscarVendedor.Size = New System.Drawing.Size(30, 29)
        Me.Btn_BuscarVendedor.TabIndex = 1179
        Me.Btn_BuscarVendedor.TextColor = System.Drawing.Color.Empty
        Me.Btn_BuscarVendedor.TextColorChecked = System.Drawing.Color.White
        Me.Btn_BuscarVendedor.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_BuscarVendedor.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_BuscarVendedor.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_BuscarVendedor.UseVisualStyleBackColor = False
        '
        'Btn_TipoCliente
        '
        Me.Btn_TipoCliente.BackColor = System.Drawing.Color.Transparent
        Me.Btn_TipoCliente.BackgroundColor = System.Drawing.Color.White
        Me.Btn_TipoCliente.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_TipoCliente.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_TipoCliente.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_TipoCliente.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_TipoCliente.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_TipoCliente.BorderRadius = 10
        Me.Btn_TipoCliente.BorderSize = 1
        Me.Btn_TipoCliente.ButtonImage = My.Resources.Resources.Lupa2
        Me.Btn_TipoCliente.Checked = False
        Me.Btn_TipoCliente.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_TipoCliente.FlatAppearance.BorderSize = 0
        Me.Btn_TipoCliente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_TipoCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_TipoCliente.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_TipoCliente.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleCenter
        Me.Btn_TipoCliente.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_TipoCliente.Location = New System.Drawing.Point(381, 254)
        Me.Btn_TipoCliente.MaximumSize = New System.Drawing.Size(30, 29)
        Me.Btn_TipoCliente.MinimumSize = New System.Drawing.Size(30, 29)
        Me.Btn_TipoCliente.Name = "Btn_TipoCliente"
        Me.Btn_TipoCliente.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_TipoCliente.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_TipoCliente.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_TipoCliente.ShortcutText = ""
        Me.Btn_TipoCliente.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_TipoCliente.ShowShortcut = False
        Me.Btn_TipoCliente.Size = New System.Drawing.Size(30, 29)
        Me.Btn_TipoCliente.TabIndex = 1178
        Me.Btn_TipoCliente.TextColor = System.Drawing.Color.Empty
        Me.Btn_TipoCliente.TextColorChecked = System.Drawing.Color.White
        Me.Btn_TipoCliente.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_TipoCliente.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_TipoCliente.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_TipoCliente.UseVisualStyleBackColor = False
        '
        'Btn_ValidarRif
        '
        Me.Btn_ValidarRif.BackColor = System.Drawing.Color.Transparent
        Me.Btn_ValidarRif.BackgroundColor = System.Drawing.Color.White
        Me.Btn_ValidarRif.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_ValidarRif.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_ValidarRif.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_ValidarRif.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_ValidarRif.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ValidarRif.BorderRadius = 15
        Me.Btn_ValidarRif.BorderSize = 1
        Me.Btn_ValidarRif.ButtonImage = Nothing
        Me.Btn_ValidarRif.Checked = False
        Me.Btn_ValidarRif.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_ValidarRif.FlatAppearance.BorderSize = 0
        Me.Btn_ValidarRif.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_ValidarRif.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_ValidarRif.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ValidarRif.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_ValidarRif.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_ValidarRif.Location = New System.Drawing.Point(387, 7)
        Me.Btn_ValidarRif.Name = "Btn_ValidarRif"
        Me.Btn_ValidarRif.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_ValidarRif.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_ValidarRif.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_ValidarRif.ShortcutText = ""
        Me.Btn_ValidarRif.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_ValidarRif.ShowShortcut = False
        Me.Btn_ValidarRif.Size = New System.Drawing.Size(104, 37)
        Me.Btn_ValidarRif.TabIndex = 1177
        Me.Btn_ValidarRif.Text = "Validar"
        Me.Btn_ValidarRif.TextColor = System.Drawing.Color.Empty
        Me.Btn_ValidarRif.TextColorChecked = System.Drawing.Color.White
        Me.Btn_ValidarRif.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_ValidarRif.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_ValidarRif.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_ValidarRif.UseVisualStyleBackColor = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(4, 350)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(123, 20)
        Me.Label20.TabIndex = 1109
        Me.Label20.Text = "Cuenta Banco"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(6, 320)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(153, 18)
        Me.Label17.TabIndex = 1108
        Me.Label17.Text = "Vendedor Asignado"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(422, 261)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 20)
        Me.Label3.TabIndex = 1069
        Me.Label3.Text = "Facebook" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label3.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(444, 291)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 20)
        Me.Label4.TabIndex = 1073
        Me.Label4.Text = "Twitter"
        Me.Label4.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(420, 321)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 20)
        Me.Label5.TabIndex = 1074
        Me.Label5.Text = "Instagram"
        Me.Label5.Visible = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(4, 380)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(97, 20)
        Me.Label21.TabIndex = 1180
        Me.Label21.Text = "Referencia"
        '
        'Cbo_ReferenciaCiente
        '
        Me.Cbo_ReferenciaCiente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_ReferenciaCiente.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_ReferenciaCiente.FormattingEnabled = True
        Me.Cbo_ReferenciaCiente.Location = New System.Drawing.Point(162, 374)
        Me.Cbo_ReferenciaCiente.Name = "Cbo_ReferenciaCiente"
        Me.Cbo_ReferenciaCiente.Size = New System.Drawing.Size(174, 28)
        Me.Cbo_ReferenciaCiente.TabIndex = 1177
        '
        'GrpBx_Retenciones
        '
        Me.GrpBx_Retenciones.BackColor = System.Drawing.Color.Transparent
        Me.GrpBx_Retenciones.BackgroundImageCustom = Nothing
        Me.GrpBx_Retenciones.BackgroundImageLayoutCustom = System.Windows.Forms.ImageLayout.Tile
        Me.GrpBx_Retenciones.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.GrpBx_Retenciones.BorderRadius = 15
        Me.GrpBx_Retenciones.Controls.Add(Me.Btn_RetencionesISLR)
        Me.GrpBx_Retenciones.Controls.Add(Me.Chk_AgenteRetencionIVA)
        Me.GrpBx_Retenciones.Controls.Add(Me.Label8)
        Me.GrpBx_Retenciones.Controls.Add(Me.Chk_RetencionMunicipal)
        Me.GrpBx_Retenciones.Controls.Add(Me.Txt_CodigoRetencionIVA)
        Me.GrpBx_Retenciones.Controls.Add(Me.Chk_RetencionISLR)
        Me.GrpBx_Retenciones.Controls.Add(Me.Label10)
        Me.GrpBx_Retenciones.Controls.Add(Me.Txt_PorcRetencionIVA)
        Me.GrpBx_Retenciones.Controls.Add(Me.ColorGroupBox5)
        Me.GrpBx_Retenciones.Controls.Add(Me.ColorGroupBox6)
        Me.GrpBx_Retenciones.Controls.Add(Me.Btn_RetencionesMunicipales)
        Me.GrpBx_Retenciones.Location = New System.Drawing.Point(530, 7)
        Me.GrpBx_Retenciones.Name = "GrpBx_Retenciones"
        Me.GrpBx_Retenciones.Size = New System.Drawing.Size(443, 240)
        Me.GrpBx_Retenciones.TabIndex = 1105
        Me.GrpBx_Retenciones.TabStop = False
        '
        'Btn_RetencionesISLR
        '
        Me.Btn_RetencionesISLR.BackColor = System.Drawing.Color.Transparent
        Me.Btn_RetencionesISLR.BackgroundColor = System.Drawing.Color.White
        Me.Btn_RetencionesISLR.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_RetencionesISLR.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_RetencionesISLR.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_RetencionesISLR.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_RetencionesISLR.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_RetencionesISLR.BorderRadius = 10
        Me.Btn_RetencionesISLR.BorderSize = 1
        Me.Btn_RetencionesISLR.ButtonImage = My.Resources.Resources.Lupa2
        Me.Btn_RetencionesISLR.Checked = False
        Me.Btn_RetencionesISLR.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_RetencionesISLR.FlatAppearance.BorderSize = 0
        Me.Btn_RetencionesISLR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_RetencionesISLR.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_RetencionesISLR.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_RetencionesISLR.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleCenter
        Me.Btn_RetencionesISLR.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_RetencionesISLR.Location = New System.Drawing.Point(198, 120)
        Me.Btn_RetencionesISLR.MaximumSize = New System.Drawing.Size(30, 29)
        Me.Btn_RetencionesISLR.MinimumSize = New System.Drawing.Size(30, 29)
        Me.Btn_RetencionesISLR.Name = "Btn_RetencionesISLR"
        Me.Btn_RetencionesISLR.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_RetencionesISLR.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_RetencionesISLR.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_RetencionesISLR.ShortcutText = ""
        Me.Btn_RetencionesISLR.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_RetencionesISLR.ShowShortcut = False
        Me.Btn_RetencionesISLR.Size = New System.Drawing.Size(30, 29)
        Me.Btn_RetencionesISLR.TabIndex = 1179
        Me.Btn_RetencionesISLR.TextColor = System.Drawing.Color.Empty
        Me.Btn_RetencionesISLR.TextColorChecked = System.Drawing.Color.White
        Me.Btn_RetencionesISLR.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_RetencionesISLR.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_RetencionesISLR.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_RetencionesISLR.UseVisualStyleBackColor = False
        '
        'Chk_AgenteRetencionIVA
        '
        Me.Chk_AgenteRetencionIVA.AutoSize = True
        Me.Chk_AgenteRetencionIVA.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Chk_AgenteRetencionIVA.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Chk_AgenteRetencionIVA.Location = New System.Drawing.Point(18, 10)
        Me.Chk_AgenteRetencionIVA.Name = "Chk_AgenteRetencionIVA"
        Me.Chk_AgenteRetencionIVA.Size = New System.Drawing.Size(251, 24)
        Me.Chk_AgenteRetencionIVA.TabIndex = 1075
        Me.Chk_AgenteRetencionIVA.Text = "Agente de retención de IVA"
        Me.Chk_AgenteRetencionIVA.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(18, 46)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(170, 20)
        Me.Label8.TabIndex = 1058
        Me.Label8.Text = "Código de retención"
        '
        'Chk_RetencionMunicipal
        '
        Me.Chk_RetencionMunicipal.AutoSize = True
        Me.Chk_RetencionMunicipal.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Chk_RetencionMunicipal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Chk_RetencionMunicipal.Location = New System.Drawing.Point(18, 203)
        Me.Chk_RetencionMunicipal.Name = "Chk_RetencionMunicipal"
        Me.Chk_RetencionMunicipal.Size = New System.Drawing.Size(228, 24)
        Me.Chk_RetencionMunicipal.TabIndex = 1101
        Me.Chk_RetencionMunicipal.Text = "Retenciones Municipales"
        Me.Chk_RetencionMunicipal.UseVisualStyleBackColor = True
        '
        'Chk_RetencionISLR
        '
        Me.Chk_RetencionISLR.AutoSize = True
        Me.Chk_RetencionISLR.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Chk_RetencionISLR.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Chk_RetencionISLR.Location = New System.Drawing.Point(18, 124)
        Me.Chk_RetencionISLR.Name = "Chk_RetencionISLR"
        Me.Chk_RetencionISLR.Size = New System.Drawing.Size(181, 24)
        Me.Chk_RetencionISLR.TabIndex = 1100
        Me.Chk_RetencionISLR.Text = "Retención de ISLR"
        Me.Chk_RetencionISLR.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(18, 78)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(175, 20)
        Me.Label10.TabIndex = 1060
        Me.Label10.Text = "Porcentaje retención"
        '
        'Cbo_TipoContribuyente
        '
        Me.Cbo_TipoContribuyente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_TipoContribuyente.Enabled = False
        Me.Cbo_TipoContribuyente.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_TipoContribuyente.FormattingEnabled = True
        Me.Cbo_TipoContribuyente.Location = New System.Drawing.Point(194, 19)
        Me.Cbo_TipoContribuyente.Name = "Cbo_TipoContribuyente"
        Me.Cbo_TipoContribuyente.Size = New System.Drawing.Size(218, 24)
        Me.Cbo_TipoContribuyente.TabIndex = 1099
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(12, 19)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(160, 20)
        Me.Label15.TabIndex = 1098
        Me.Label15.Text = "Tipo Contribuyente"
        '
        'ColorGroupBox5
        '
        Me.ColorGroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.ColorGroupBox5.BackgroundImageCustom = Nothing
        Me.ColorGroupBox5.BackgroundImageLayoutCustom = System.Windows.Forms.ImageLayout.Tile
        Me.ColorGroupBox5.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox5.BorderRadius = 15
        Me.ColorGroupBox5.Controls.Add(Me.Label9)
        Me.ColorGroupBox5.Controls.Add(Me.Txt_NombreRetencionIVA)
        Me.ColorGroupBox5.Location = New System.Drawing.Point(6, 19)
        Me.ColorGroupBox5.Name = "ColorGroupBox5"
        Me.ColorGroupBox5.Size = New System.Drawing.Size(423, 92)
        Me.ColorGroupBox5.TabIndex = 1108
        Me.ColorGroupBox5.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(315, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(103, 20)
        Me.Label9.TabIndex = 1059
        Me.Label9.Text = "Descripción"
        Me.Label9.Visible = False
        '
        'ColorGroupBox6
        '
        Me.ColorGroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.ColorGroupBox6.BackgroundImageCustom = Nothing
        Me.ColorGroupBox6.BackgroundImageLayoutCustom = System.Windows.Forms.ImageLayout.Tile
        Me.ColorGroupBox6.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox6.BorderRadius = 15
        Me.ColorGroupBox6.Controls.Add(Me.Cbo_TipoContribuyente)
        Me.ColorGroupBox6.Controls.Add(Me.Label15)
        Me.ColorGroupBox6.Location = New System.Drawing.Point(6, 134)
        Me.ColorGroupBox6.Name = "ColorGroupBox6"
        Me.ColorGroupBox6.Size = New System.Drawing.Size(423, 55)
        Me.ColorGroupBox6.TabIndex = 1109
        Me.ColorGroupBox6.TabStop = False
        '
        'Btn_RetencionesMunicipales
        '
        Me.Btn_RetencionesMunicipales.BackColor = System.Drawing.Color.Transparent
        Me.Btn_RetencionesMunicipales.BackgroundColor = System.Drawing.Color.White
        Me.Btn_RetencionesMunicipales.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_RetencionesMunicipales.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_RetencionesMunicipales.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_RetencionesMunicipales.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_RetencionesMunicipales.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_RetencionesMunicipales.BorderRadius = 10
        Me.Btn_RetencionesMunicipales.BorderSize = 1
        Me.Btn_RetencionesMunicipales.ButtonImage = My.Resources.Resources.Lupa2
        Me.Btn_RetencionesMunicipales.Checked = False
        Me.Btn_RetencionesMunicipales.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_RetencionesMunicipales.FlatAppearance.BorderSize = 0
        Me.Btn_RetencionesMunicipales.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_RetencionesMunicipales.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_RetencionesMunicipales.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_RetencionesMunicipales.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleCenter
        Me.Btn_RetencionesMunicipales.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_RetencionesMunicipales.Location = New System.Drawing.Point(251, 201)
        Me.Btn_RetencionesMunicipales.MaximumSize = New System.Drawing.Size(30, 29)
        Me.Btn_RetencionesMunicipales.MinimumSize = New System.Drawing.Size(30, 29)
        Me.Btn_RetencionesMunicipales.Name = "Btn_RetencionesMunicipales"
        Me.Btn_RetencionesMunicipales.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_RetencionesMunicipales.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_RetencionesMunicipales.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_RetencionesMunicipales.ShortcutText = ""
        Me.Btn_RetencionesMunicipales.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_RetencionesMunicipales.ShowShortcut = False
        Me.Btn_RetencionesMunicipales.Size = New System.Drawing.Size(30, 29)
        Me.Btn_RetencionesMunicipales.TabIndex = 1180
        Me.Btn_RetencionesMunicipales.TextColor = System.Drawing.Color.Empty
        Me.Btn_RetencionesMunicipales.TextColorChecked = System.Drawing.Color.White
        Me.Btn_RetencionesMunicipales.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_RetencionesMunicipales.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_RetencionesMunicipales.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_RetencionesMunicipales.UseVisualStyleBackColor = False
        '
        'GrpBx_Credito
        '
        Me.GrpBx_Credito.BackColor = System.Drawing.Color.Transparent
        Me.GrpBx_Credito.BackgroundImageCustom = Nothing
        Me.GrpBx_Credito.BackgroundImageLayoutCustom = System.Windows.Forms.ImageLayout.Tile
        Me.GrpBx_Credito.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.GrpBx_Credito.BorderRadius = 15
        Me.GrpBx_Credito.Controls.Add(Me.Txt_LimiteCredito)
        Me.GrpBx_Credito.Controls.Add(Me.Label7)
        Me.GrpBx_Credito.Controls.Add(Me.Label11)
        Me.GrpBx_Credito.Controls.Add(Me.Txt_DiasCredito)
        Me.GrpBx_Credito.Location = New System.Drawing.Point(530, 344)
        Me.GrpBx_Credito.Name = "GrpBx_Credito"
        Me.GrpBx_Credito.Size = New System.Drawing.Size(443, 86)
        Me.GrpBx_Credito.TabIndex = 1107
        Me.GrpBx_Credito.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(18, 25)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(142, 20)
        Me.Label7.TabIndex = 1086
        Me.Label7.Text = "Límite de crédito"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(18, 55)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(130, 20)
        Me.Label11.TabIndex = 1087
        Me.Label11.Text = "Dias de crédito"
        '
        'GrpBx_ListaPrecios
        '
        Me.GrpBx_ListaPrecios.BackColor = System.Drawing.Color.Transparent
        Me.GrpBx_ListaPrecios.BackgroundImageCustom = Nothing
        Me.GrpBx_ListaPrecios.BackgroundImageLayoutCustom = System.Windows.Forms.ImageLayout.Tile
        Me.GrpBx_ListaPrecios.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.GrpBx_ListaPrecios.BorderRadius = 15
        Me.GrpBx_ListaPrecios.Controls.Add(Me.Txt_CodListaPrecio)
        Me.GrpBx_ListaPrecios.Controls.Add(Me.Label6)
        Me.GrpBx_ListaPrecios.Controls.Add(Me.Txt_DescListaPrecios)
        Me.GrpBx_ListaPrecios.Controls.Add(Me.Label1)
        Me.GrpBx_ListaPrecios.Controls.Add(Me.Btn_ListaPrecios)
        Me.GrpBx_ListaPrecios.Location = New System.Drawing.Point(530, 253)
        Me.GrpBx_ListaPrecios.Name = "GrpBx_ListaPrecios"
        Me.GrpBx_ListaPrecios.Size = New System.Drawing.Size(443, 82)
        Me.GrpBx_ListaPrecios.TabIndex = 1106
        Me.GrpBx_ListaPrecios.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(18, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(137, 20)
        Me.Label6.TabIndex = 1083
        Me.Label6.Text = "Lista de Precios"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(397, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.TabIndex = 1085
        Me.Label1.Text = "<-F6"
        '
        'Btn_ListaPrecios
        '
        Me.Btn_ListaPrecios.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_ListaPrecios.BackColor = System.Drawing.Color.Transparent
        Me.Btn_ListaPrecios.BackgroundColor = System.Drawing.Color.White
        Me.Btn_ListaPrecios.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_ListaPrecios.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_ListaPrecios.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_ListaPrecios.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_ListaPrecios.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ListaPrecios.BorderRadius = 10
        Me.Btn_ListaPrecios.BorderSize = 1
        Me.Btn_ListaPrecios.ButtonImage = My.Resources.Resources.Lupa2
        Me.Btn_ListaPrecios.Checked = False
        Me.Btn_ListaPrecios.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_ListaPrecios.FlatAppearance.BorderSize = 0
        Me.Btn_ListaPrecios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_ListaPrecios.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_ListaPrecios.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ListaPrecios.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleCenter
        Me.Btn_ListaPrecios.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_ListaPrecios.Location = New System.Drawing.Point(368, 9)
        Me.Btn_ListaPrecios.MaximumSize = New System.Drawing.Size(30, 29)
        Me.Btn_ListaPrecios.MinimumSize = New System.Drawing.Size(30, 29)
        Me.Btn_ListaPrecios.Name = "Btn_ListaPrecios"
        Me.Btn_ListaPrecios.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_ListaPrecios.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_ListaPrecios.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_ListaPrecios.ShortcutText = ""
        Me.Btn_ListaPrecios.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_ListaPrecios.ShowShortcut = False
        Me.Btn_ListaPrecios.Size = New System.Drawing.Size(30, 29)
        Me.Btn_ListaPrecios.TabIndex = 1181
        Me.Btn_ListaPrecios.TextColor = System.Drawing.Color.Empty
        Me.Btn_ListaPrecios.TextColorChecked = System.Drawing.Color.White
        Me.Btn_ListaPrecios.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_ListaPrecios.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_ListaPrecios.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_ListaPrecios.UseVisualStyleBackColor = False
        '
        'Btn_Cancelar
        '
        Me.Btn_Cancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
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
        Me.Btn_Cancelar.Location = New System.Drawing.Point(136, 442)
        Me.Btn_Cancelar.MaximumSize = New System.Drawing.Size(115, 85)
        Me.Btn_Cancelar.MinimumSize = New System.Drawing.Size(115, 85)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_Cancelar.ShortcutText = "ESC"
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.Size = New System.Drawing.Size(115, 85)
        Me.Btn_Cancelar.TabIndex = 1176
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
        Me.Btn_guardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Btn_guardar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_guardar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_guardar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_guardar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_guardar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_guardar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_guardar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_guardar.BorderRadius = 20
        Me.Btn_guardar.BorderSize = 1
        Me.Btn_guardar.ButtonImage = My.Resources.Resources.Guardar
        Me.Btn_guardar.Checked = False
        Me.Btn_guardar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_guardar.FlatAppearance.BorderSize = 0
        Me.Btn_guardar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_guardar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_guardar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_guardar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_guardar.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_guardar.Location = New System.Drawing.Point(15, 442)
        Me.Btn_guardar.MaximumSize = New System.Drawing.Size(115, 85)
        Me.Btn_guardar.MinimumSize = New System.Drawing.Size(115, 85)
        Me.Btn_guardar.Name = "Btn_guardar"
        Me.Btn_guardar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_guardar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_guardar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_guardar.ShortcutText = "F2"
        Me.Btn_guardar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_guardar.ShowShortcut = True
        Me.Btn_guardar.Size = New System.Drawing.Size(115, 85)
        Me.Btn_guardar.TabIndex = 1175
        Me.Btn_guardar.Text = "Guardar"
        Me.Btn_guardar.TextColor = System.Drawing.Color.Empty
        Me.Btn_guardar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_guardar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_guardar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_guardar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_guardar.UseVisualStyleBackColor = False
        '
        'Chk_VentasaCredito
        '
        Me.Chk_VentasaCredito.AutoSize = True
        Me.Chk_VentasaCredito.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Chk_VentasaCredito.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Chk_VentasaCredito.Location = New System.Drawing.Point(548, 336)
        Me.Chk_VentasaCredito.Name = "Chk_VentasaCredito"
        Me.Chk_VentasaCredito.Size = New System.Drawing.Size(170, 24)
        Me.Chk_VentasaCredito.TabIndex = 1181
        Me.Chk_VentasaCredito.Text = "Condicion Crédito"
        Me.Chk_VentasaCredito.UseVisualStyleBackColor = True
        '
        'Frm_Clientes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(985, 539)
        Me.Controls.Add(Me.Chk_VentasaCredito)
        Me.Controls.Add(Me.Btn_Cancelar)
        Me.Controls.Add(Me.Btn_guardar)
        Me.Controls.Add(Me.Txt_DescTipoCliente)
        Me.Controls.Add(Me.Txt_CodTipoCliente)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.DTP_FechaNacimiento)
        Me.Controls.Add(Me.Txt_TelefonoLocal)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Txt_Correo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Txt_Prefijo)
        Me.Controls.Add(Me.Txt_Telefono)
        Me.Controls.Add(Me.Txt_Rif)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Txt_Nombre)
        Me.Controls.Add(Me.Txt_Direccion)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.GrpBx_InfoCliente)
        Me.Controls.Add(Me.GrpBx_Retenciones)
        Me.Controls.Add(Me.GrpBx_ListaPrecios)
        Me.Controls.Add(Me.GrpBx_Credito)
        Me.Controls.Add(Me.Mensaje)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1001, 568)
        Me.Name = "Frm_Clientes"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Creación de clientes"
        Me.Mensaje.ResumeLayout(False)
        Me.Mensaje.PerformLayout()
        Me.GrpBx_InfoCliente.ResumeLayout(False)
        Me.GrpBx_InfoCliente.PerformLayout()
        Me.GrpBx_Retenciones.ResumeLayout(False)
        Me.GrpBx_Retenciones.PerformLayout()
        Me.ColorGroupBox5.ResumeLayout(False)
        Me.ColorGroupBox5.PerformLayout()
        Me.ColorGroupBox6.ResumeLayout(False)
        Me.ColorGroupBox6.PerformLayout()
        Me.GrpBx_Credito.ResumeLayout(False)
        Me.GrpBx_Credito.PerformLayout()
        Me.GrpBx_ListaPrecios.ResumeLayout(False)
        Me.GrpBx_ListaPrecios.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
