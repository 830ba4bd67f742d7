<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_ClienteDirecciones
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ClienteDirecciones))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Cbo_Distrito = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Cbo_Condado = New System.Windows.Forms.ComboBox()
        Me.Btn_Resetear = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Cbo_Prefijo = New System.Windows.Forms.ComboBox()
        Me.Btn_Buscar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Txt_TelefonoContacto = New System.Windows.Forms.TextBox()
        Me.Txt_PersonaContacto = New System.Windows.Forms.TextBox()
        Me.Txt_CodPostal = New System.Windows.Forms.TextBox()
        Me.Txt_Ciudad = New System.Windows.Forms.TextBox()
        Me.Cbo_Estado = New System.Windows.Forms.ComboBox()
        Me.Cbo_Pais = New System.Windows.Forms.ComboBox()
        Me.Txt_CodigoDireccion = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.DTP_FechaNacimiento = New System.Windows.Forms.DateTimePicker()
        Me.Txt_TelefonoLocal = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Txt_Telefono = New System.Windows.Forms.TextBox()
        Me.Txt_Rif = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Txt_Nombre = New System.Windows.Forms.TextBox()
        Me.Txt_Direccion = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Aceptar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.ColorGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.ColorGroupBox1.BackgroundImageCustom = Nothing
        Me.ColorGroupBox1.BackgroundImageLayoutCustom = System.Windows.Forms.ImageLayout.Tile
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.Label9)
        Me.ColorGroupBox1.Controls.Add(Me.Cbo_Distrito)
        Me.ColorGroupBox1.Controls.Add(Me.Label8)
        Me.ColorGroupBox1.Controls.Add(Me.Cbo_Condado)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Resetear)
        Me.ColorGroupBox1.Controls.Add(Me.Cbo_Prefijo)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Buscar)
        Me.ColorGroupBox1.Controls.Add(Me.Label7)
        Me.ColorGroupBox1.Controls.Add(Me.Label6)
        Me.ColorGroupBox1.Controls.Add(Me.Label5)
        Me.ColorGroupBox1.Controls.Add(Me.Label4)
        Me.ColorGroupBox1.Controls.Add(Me.Label3)
        Me.ColorGroupBox1.Controls.Add(Me.Label2)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_TelefonoContacto)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_PersonaContacto)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_CodPostal)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_Ciudad)
        Me.ColorGroupBox1.Controls.Add(Me.Cbo_Estado)
        Me.ColorGroupBox1.Controls.Add(Me.Cbo_Pais)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_CodigoDireccion)
        Me.ColorGroupBox1.Controls.Add(Me.Label1)
        Me.ColorGroupBox1.Controls.Add(Me.Label13)
        Me.ColorGroupBox1.Controls.Add(Me.DTP_FechaNacimiento)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_TelefonoLocal)
        Me.ColorGroupBox1.Controls.Add(Me.Label12)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_Telefono)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_Rif)
        Me.ColorGroupBox1.Controls.Add(Me.Label14)
        Me.ColorGroupBox1.Controls.Add(Me.Label18)
        Me.ColorGroupBox1.Controls.Add(Me.Label19)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_Nombre)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_Direccion)
        Me.ColorGroupBox1.Controls.Add(Me.Label22)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Cancelar)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Aceptar)
        Me.ColorGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColorGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(947, 381)
        Me.ColorGroupBox1.TabIndex = 53
        Me.ColorGroupBox1.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(578, 100)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(81, 18)
        Me.Label9.TabIndex = 1211
        Me.Label9.Text = "Parroquia"
        '
        'Cbo_Distrito
        '
        Me.Cbo_Distrito.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Distrito.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cbo_Distrito.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Distrito.FormattingEnabled = True
        Me.Cbo_Distrito.Location = New System.Drawing.Point(694, 96)
        Me.Cbo_Distrito.Name = "Cbo_Distrito"
        Me.Cbo_Distrito.Size = New System.Drawing.Size(218, 26)
        Me.Cbo_Distrito.TabIndex = 1210
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(577, 72)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 18)
        Me.Label8.TabIndex = 1209
        Me.Label8.Text = "Municipio"
        '
        'Cbo_Condado
        '
        Me.Cbo_Condado.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Condado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cbo_Condado.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Condado.FormattingEnabled = True
        Me.Cbo_Condado.Location = New System.Drawing.Point(694, 68)
        Me.Cbo_Condado.Name = "Cbo_Condado"
        Me.Cbo_Condado.Size = New System.Drawing.Size(218, 26)
        Me.Cbo_Condado.TabIndex = 1208
        '
        'Btn_Resetear
        '
        Me.Btn_Resetear.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Resetear.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Resetear.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Resetear.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Resetear.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Resetear.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Resetear.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Resetear.BorderRadius = 10
        Me.Btn_Resetear.BorderSize = 1
        Me.Btn_Resetear.ButtonImage = My.Resources.Resources.Recuperar
        Me.Btn_Resetear.Checked = False
        Me.Btn_Resetear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Resetear.FlatAppearance.BorderSize = 0
        Me.Btn_Resetear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Resetear.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Resetear.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Resetear.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleCenter
        Me.Btn_Resetear.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_Resetear.Location = New System.Drawing.Point(447, 11)
        Me.Btn_Resetear.MaximumSize = New System.Drawing.Size(30, 29)
        Me.Btn_Resetear.MinimumSize = New System.Drawing.Size(30, 29)
        Me.Btn_Resetear.Name = "Btn_Resetear"
        Me.Btn_Resetear.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_Resetear.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Resetear.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.BottomRight
        Me.Btn_Resetear.ShortcutText = ""
        Me.Btn_Resetear.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_Resetear.ShowShortcut = False
        Me.Btn_Resetear.Size = New System.Drawing.Size(30, 29)
        Me.Btn_Resetear.TabIndex = 1207
        Me.Btn_Resetear.TextColor = System.Drawing.Color.Empty
        Me.Btn_Resetear.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Resetear.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Resetear.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Resetear.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Resetear.UseVisualStyleBackColor = False
        '
        'Cbo_Prefijo
        '
        Me.Cbo_Prefijo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Prefijo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cbo_Prefijo.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Prefijo.FormattingEnabled = True
        Me.Cbo_Prefijo.Items.AddRange(New Object() {"V", "J", "G", "E", "C"})
        Me.Cbo_Prefijo.Location = New System.Drawing.Point(190, 40)
        Me.Cbo_Prefijo.Name = "Cbo_Prefijo"
        Me.Cbo_Prefijo.Size = New System.Drawing.Size(55, 26)
        Me.Cbo_Prefijo.TabIndex = 1206
        '
        'Btn_Buscar
        '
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
        Me.Btn_Buscar.Checked = False
        Me.Btn_Buscar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Buscar.FlatAppearance.BorderSize = 0
        Me.Btn_Buscar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Buscar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Buscar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Buscar.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleCenter
        Me.Btn_Buscar.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_Buscar.Location = New System.Drawing.Point(411, 11)
        Me.Btn_Buscar.MaximumSize = New System.Drawing.Size(30, 29)
        Me.Btn_Buscar.MinimumSize = New System.Drawing.Size(30, 29)
        Me.Btn_Buscar.Name = "Btn_Buscar"
        Me.Btn_Buscar.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_Buscar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Buscar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.BottomRight
        Me.Btn_Buscar.ShortcutText = ""
        Me.Btn_Buscar.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_Buscar.ShowShortcut = False
        Me.Btn_Buscar.Size = New System.Drawing.Size(30, 29)
        Me.Btn_Buscar.TabIndex = 1205
        Me.Btn_Buscar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Buscar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Buscar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Buscar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Buscar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Buscar.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(578, 157)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(97, 18)
        Me.Label7.TabIndex = 1204
        Me.Label7.Text = "Cod. Postal"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(578, 129)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 18)
        Me.Label6.TabIndex = 1203
        Me.Label6.Text = "Ciudad"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(577, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 18)
        Me.Label5.TabIndex = 1202
        Me.Label5.Text = "Estado"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(578, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 18)
        Me.Label4.TabIndex = 1201
        Me.Label4.Text = "Pais"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(10, 213)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(168, 18)
        Me.Label3.TabIndex = 1200
        Me.Label3.Text = "Persona de Contacto"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(10, 241)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(148, 18)
        Me.Label2.TabIndex = 1199
        Me.Label2.Text = "Teléfono Contacto"
        '
        'Txt_TelefonoContacto
        '
        Me.Txt_TelefonoContacto.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_TelefonoContacto.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TelefonoContacto.Location = New System.Drawing.Point(190, 237)
        Me.Txt_TelefonoContacto.MaxLength = 15
        Me.Txt_TelefonoContacto.Name = "Txt_TelefonoContacto"
        Me.Txt_TelefonoContacto.ShortcutsEnabled = False
        Me.Txt_TelefonoContacto.Size = New System.Drawing.Size(218, 26)
        Me.Txt_TelefonoContacto.TabIndex = 1198
        Me.Txt_TelefonoContacto.Tag = "TELF"
        '
        'Txt_PersonaContacto
        '
        Me.Txt_PersonaContacto.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_PersonaContacto.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_PersonaContacto.Location = New System.Drawing.Point(190, 209)
        Me.Txt_PersonaContacto.MaxLength = 15
        Me.Txt_PersonaContacto.Name = "Txt_PersonaContacto"
        Me.Txt_PersonaContacto.ShortcutsEnabled = False
        Me.Txt_PersonaContacto.Size = New System.Drawing.Size(218, 26)
        Me.Txt_PersonaContacto.TabIndex = 1197
        Me.Txt_PersonaContacto.Tag = "TELF"
        '
        'Txt_CodPostal
        '
        Me.Txt_CodPostal.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_CodPostal.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_CodPostal.Location = New System.Drawing.Point(694, 153)
        Me.Txt_CodPostal.MaxLength = 15
        Me.Txt_CodPostal.Name = "Txt_CodPostal"
        Me.Txt_CodPostal.ShortcutsEnabled = False
        Me.Txt_CodPostal.Size = New System.Drawing.Size(218, 26)
        Me.Txt_CodPostal.TabIndex = 1196
        Me.Txt_CodPostal.Tag = "TELF"
        '
        'Txt_Ciudad
        '
        Me.Txt_Ciudad.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_Ciudad.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Ciudad.Location = New System.Drawing.Point(694, 125)
        Me.Txt_Ciudad.MaxLength = 15
        Me.Txt_Ciudad.Name = "Txt_Ciudad"
        Me.Txt_Ciudad.ShortcutsEnabled = False
        Me.Txt_Ciudad.Size = New System.Drawing.Size(218, 26)
        Me.Txt_Ciudad.TabIndex = 1195
        Me.Txt_Ciudad.Tag = "TELF"
        '
        'Cbo_Estado
        '
        Me.Cbo_Estado.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Estado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cbo_Estado.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Estado.FormattingEnabled = True
        Me.Cbo_Estado.Location = New System.Drawing.Point(694, 40)
        Me.Cbo_Estado.Name = "Cbo_Estado"
        Me.Cbo_Estado.Size = New System.Drawing.Size(218, 26)
        Me.Cbo_Estado.TabIndex = 1194
        '
        'Cbo_Pais
        '
        Me.Cbo_Pais.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Pais.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cbo_Pais.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Pais.FormattingEnabled = True
        Me.Cbo_Pais.Location = New System.Drawing.Point(694, 12)
        Me.Cbo_Pais.Name = "Cbo_Pais"
        Me.Cbo_Pais.Size = New System.Drawing.Size(218, 26)
        Me.Cbo_Pais.TabIndex = 1193
        '
        'Txt_CodigoDireccion
        '
        Me.Txt_CodigoDireccion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_CodigoDireccion.Location = New System.Drawing.Point(190, 12)
        Me.Txt_CodigoDireccion.MaxLength = 12
        Me.Txt_CodigoDireccion.Name = "Txt_CodigoDireccion"
        Me.Txt_CodigoDireccion.ShortcutsEnabled = False
        Me.Txt_CodigoDireccion.Size = New System.Drawing.Size(219, 26)
        Me.Txt_CodigoDireccion.TabIndex = 1191
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(10, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 18)
        Me.Label1.TabIndex = 1192
        Me.Label1.Text = "Codigo"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(578, 189)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(144, 18)
        Me.Label13.TabIndex = 1190
        Me.Label13.Text = "Fecha Nacimiento"
        '
        'DTP_FechaNacimiento
        '
        Me.DTP_FechaNacimiento.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTP_FechaNacimiento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTP_FechaNacimiento.Location = New System.Drawing.Point(772, 181)
        Me.DTP_FechaNacimiento.Name = "DTP_FechaNacimiento"
        Me.DTP_FechaNacimiento.Size = New System.Drawing.Size(140, 26)
        Me.DTP_FechaNacimiento.TabIndex = 1189
        '
        'Txt_TelefonoLocal
        '
        Me.Txt_TelefonoLocal.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_TelefonoLocal.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TelefonoLocal.Location = New System.Drawing.Point(190, 181)
        Me.Txt_TelefonoLocal.MaxLength = 15
        Me.Txt_TelefonoLocal.Name = "Txt_TelefonoLocal"
        Me.Txt_TelefonoLocal.ShortcutsEnabled = False
        Me.Txt_TelefonoLocal.Size = New System.Drawing.Size(218, 26)
        Me.Txt_TelefonoLocal.TabIndex = 1187
        Me.Txt_TelefonoLocal.Tag = "TELF"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(10, 187)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(120, 18)
        Me.Label12.TabIndex = 1188
        Me.Label12.Text = "Teléfono Local"
        '
        'Txt_Telefono
        '
        Me.Txt_Telefono.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_Telefono.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Telefono.Location = New System.Drawing.Point(190, 153)
        Me.Txt_Telefono.MaxLength = 15
        Me.Txt_Telefono.Name = "Txt_Telefono"
        Me.Txt_Telefono.ShortcutsEnabled = False
        Me.Txt_Telefono.Size = New System.Drawing.Size(218, 26)
        Me.Txt_Telefono.TabIndex = 1182
        Me.Txt_Telefono.Tag = "TELF"
        '
        'Txt_Rif
        '
        Me.Txt_Rif.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Rif.Location = New System.Drawing.Point(248, 40)
        Me.Txt_Rif.MaxLength = 12
        Me.Txt_Rif.Name = "Txt_Rif"
        Me.Txt_Rif.ShortcutsEnabled = False
        Me.Txt_Rif.Size = New System.Drawing.Size(161, 26)
        Me.Txt_Rif.TabIndex = 1179
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(10, 159)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(74, 18)
        Me.Label14.TabIndex = 1185
        Me.Label14.Text = "Teléfono"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(10, 54)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(86, 18)
        Me.Label18.TabIndex = 1183
        Me.Label18.Text = "Cédula/Rif"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(10, 80)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(68, 18)
        Me.Label19.TabIndex = 1184
        Me.Label19.Text = "Nombre"
        '
        'Txt_Nombre
        '
        Me.Txt_Nombre.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_Nombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Nombre.Location = New System.Drawing.Point(190, 68)
        Me.Txt_Nombre.MaxLength = 100
        Me.Txt_Nombre.Name = "Txt_Nombre"
        Me.Txt_Nombre.Size = New System.Drawing.Size(348, 26)
        Me.Txt_Nombre.TabIndex = 1180
        '
        'Txt_Direccion
        '
        Me.Txt_Direccion.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_Direccion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Direccion.Location = New System.Drawing.Point(190, 96)
        Me.Txt_Direccion.MaxLength = 254
        Me.Txt_Direccion.Multiline = True
        Me.Txt_Direccion.Name = "Txt_Direccion"
        Me.Txt_Direccion.ShortcutsEnabled = False
        Me.Txt_Direccion.Size = New System.Drawing.Size(348, 55)
        Me.Txt_Direccion.TabIndex = 1181
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(10, 113)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(80, 18)
        Me.Label22.TabIndex = 1186
        Me.Label22.Text = "Dirección"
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
        Me.Btn_Cancelar.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleLeft
        Me.Btn_Cancelar.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.Btn_Cancelar.Location = New System.Drawing.Point(123, 321)
        Me.Btn_Cancelar.MaximumSize = New System.Drawing.Size(110, 48)
        Me.Btn_Cancelar.MinimumSize = New System.Drawing.Size(110, 48)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.BottomLeft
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
        Me.Btn_Aceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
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
        Me.Btn_Aceptar.Location = New System.Drawing.Point(7, 321)
        Me.Btn_Aceptar.MaximumSize = New System.Drawing.Size(110, 48)
        Me.Btn_Aceptar.MinimumSize = New System.Drawing.Size(110, 48)
        Me.Btn_Aceptar.Name = "Btn_Aceptar"
        Me.Btn_Aceptar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Aceptar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Aceptar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.BottomLeft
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
        'Frm_ClienteDirecciones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(947, 381)
        Me.ControlBox = False
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(963, 420)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(963, 420)
        Me.Name = "Frm_ClienteDirecciones"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Direcciones"
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ColorGroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Timer1 As Timer
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Aceptar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Label13 As Label
    Friend WithEvents DTP_FechaNacimiento As DateTimePicker
    Friend WithEvents Txt_TelefonoLocal As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Txt_Telefono As TextBox
    Friend WithEvents Txt_Rif As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Txt_Nombre As TextBox
    Friend WithEvents Txt_Direccion As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents Cbo_Estado As ComboBox
    Friend WithEvents Cbo_Pais As ComboBox
    Friend WithEvents Txt_CodigoDireccion As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Txt_TelefonoContacto As TextBox
    Friend WithEvents Txt_PersonaContacto As TextBox
    Friend WithEvents Txt_CodPostal As TextBox
    Friend WithEvents Txt_Ciudad As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Btn_Buscar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Cbo_Prefijo As ComboBox
    Friend WithEvents Btn_Resetear As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Label9 As Label
    Friend WithEvents Cbo_Distrito As ComboBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Cbo_Condado As ComboBox
End Class
