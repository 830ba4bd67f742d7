<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Login_Login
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Login_Login))
        Me.Txt_Pass = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Combo_Servers = New KLK_ComponentesVisuales.CustomDropdown()
        Me.Btn_Cancelar = New System.Windows.Forms.Label()
        Me.Btn_Aceptar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.PtrFondoIncio = New KLK_ComponentesVisuales.CustomPanel()
        Me.lbl_Version = New System.Windows.Forms.Label()
        Me.PtrLogo = New KLK_ComponentesVisuales.CustomPictureBox()
        Me.PtrFondoIncio.SuspendLayout()
        CType(Me.PtrLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Txt_Pass
        '
        Me.Txt_Pass.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Pass.Location = New System.Drawing.Point(40, 194)
        Me.Txt_Pass.MaxLength = 25
        Me.Txt_Pass.Name = "Txt_Pass"
        Me.Txt_Pass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Txt_Pass.Size = New System.Drawing.Size(216, 24)
        Me.Txt_Pass.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Txt_Pass, "Ingrese una contraseña")
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.BackgroundImage = Global.EVSAZA.My.Resources.Resources.Monitor
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(41, 142)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(30, 30)
        Me.Button1.TabIndex = 45
        Me.ToolTip1.SetToolTip(Me.Button1, "Configurar una nueva conexión")
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI Semibold", 22.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(33, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(174, 41)
        Me.Label5.TabIndex = 44
        Me.Label5.Text = "NORVALOR FRONT"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI Semibold", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(151, Byte), Integer))
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(32, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(116, 50)
        Me.Label4.TabIndex = 43
        Me.Label4.Text = "Login"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(118, Byte), Integer), CType(CType(118, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(37, 328)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(218, 34)
        Me.Label2.TabIndex = 37
        Me.Label2.Text = "© Todos los Derechos Reservados " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "          NORVALOR Sistemas C.A 2024"
        '
        'Combo_Servers
        '
        Me.Combo_Servers.BorderColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Combo_Servers.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Combo_Servers.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Combo_Servers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_Servers.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Combo_Servers.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Combo_Servers.ForeColor = System.Drawing.Color.Black
        Me.Combo_Servers.FormattingEnabled = True
        Me.Combo_Servers.ItemHeight = 20
        Me.Combo_Servers.Location = New System.Drawing.Point(73, 146)
        Me.Combo_Servers.Name = "Combo_Servers"
        Me.Combo_Servers.Size = New System.Drawing.Size(183, 26)
        Me.Combo_Servers.TabIndex = 49
        Me.Combo_Servers.Text = Nothing
        '
        'Btn_Cancelar
        '
        Me.Btn_Cancelar.AutoSize = True
        Me.Btn_Cancelar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Cancelar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Cancelar.Font = New System.Drawing.Font("Segoe UI", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Cancelar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(137, Byte), Integer))
        Me.Btn_Cancelar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Cancelar.Location = New System.Drawing.Point(109, 293)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.Size = New System.Drawing.Size(76, 21)
        Me.Btn_Cancelar.TabIndex = 51
        Me.Btn_Cancelar.Text = "Cancelar"
        '
        'Btn_Aceptar
        '
        Me.Btn_Aceptar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Aceptar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Aceptar.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(137, Byte), Integer))
        Me.Btn_Aceptar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Aceptar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Aceptar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Aceptar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Aceptar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Aceptar.BorderRadius = 20
        Me.Btn_Aceptar.BorderSize = 1
        Me.Btn_Aceptar.ButtonImage = Nothing
        Me.Btn_Aceptar.Checked = False
        Me.Btn_Aceptar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Aceptar.FlatAppearance.BorderSize = 0
        Me.Btn_Aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Aceptar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Aceptar.ForeColor = System.Drawing.Color.White
        Me.Btn_Aceptar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Aceptar.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_Aceptar.Location = New System.Drawing.Point(73, 240)
        Me.Btn_Aceptar.Name = "Btn_Aceptar"
        Me.Btn_Aceptar.ShortcutBackColor = System.Drawing.Color.White
        Me.Btn_Aceptar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Aceptar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Aceptar.ShortcutText = "F2"
        Me.Btn_Aceptar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_Aceptar.ShowShortcut = False
        Me.Btn_Aceptar.Size = New System.Drawing.Size(150, 39)
        Me.Btn_Aceptar.TabIndex = 1168
        Me.Btn_Aceptar.Text = "Ingresar"
        Me.Btn_Aceptar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Aceptar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Aceptar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Aceptar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Aceptar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Aceptar.UseVisualStyleBackColor = False
        '
        'PtrFondoIncio
        '
        Me.PtrFondoIncio.BackColor = System.Drawing.Color.Transparent
        Me.PtrFondoIncio.BackgroundImage = CType(resources.GetObject("PtrFondoIncio.BackgroundImage"), System.Drawing.Image)
        Me.PtrFondoIncio.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PtrFondoIncio.BorderRadius = 1
        Me.PtrFondoIncio.Controls.Add(Me.lbl_Version)
        Me.PtrFondoIncio.Controls.Add(Me.PtrLogo)
        Me.PtrFondoIncio.GradientBottomLeft = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(16, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.PtrFondoIncio.GradientTopLeft = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.PtrFondoIncio.Location = New System.Drawing.Point(298, -1)
        Me.PtrFondoIncio.Name = "PtrFondoIncio"
        Me.PtrFondoIncio.Size = New System.Drawing.Size(356, 404)
        Me.PtrFondoIncio.TabIndex = 48
        '
        'lbl_Version
        '
        Me.lbl_Version.AutoSize = True
        Me.lbl_Version.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Version.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Version.ForeColor = System.Drawing.Color.White
        Me.lbl_Version.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_Version.Location = New System.Drawing.Point(120, 326)
        Me.lbl_Version.Name = "lbl_Version"
        Me.lbl_Version.Size = New System.Drawing.Size(113, 21)
        Me.lbl_Version.TabIndex = 39
        Me.lbl_Version.Text = "Versión 4.0.1.7"
        '
        'PtrLogo
        '
        Me.PtrLogo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PtrLogo.BorderRadius = 147
        Me.PtrLogo.Image = Global.EVSAZA.My.Resources.Resources.Logos
        Me.PtrLogo.Location = New System.Drawing.Point(31, 26)
        Me.PtrLogo.Name = "PtrLogo"
        Me.PtrLogo.Size = New System.Drawing.Size(294, 294)
        Me.PtrLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PtrLogo.TabIndex = 38
        Me.PtrLogo.TabStop = False
        '
        'Login_Login
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(652, 402)
        Me.ControlBox = False
        Me.Controls.Add(Me.Btn_Aceptar)
        Me.Controls.Add(Me.Btn_Cancelar)
        Me.Controls.Add(Me.Combo_Servers)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Txt_Pass)
        Me.Controls.Add(Me.PtrFondoIncio)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Login_Login"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Inicio de sesión"
        Me.PtrFondoIncio.ResumeLayout(False)
        Me.PtrFondoIncio.PerformLayout()
        CType(Me.PtrLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Txt_Pass As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents PtrFondoIncio As KLK_ComponentesVisuales.CustomPanel
    Friend WithEvents PtrLogo As KLK_ComponentesVisuales.CustomPictureBox
    Friend WithEvents lbl_Version As System.Windows.Forms.Label
    Friend WithEvents Combo_Servers As KLK_ComponentesVisuales.CustomDropdown
    Friend WithEvents Btn_Cancelar As System.Windows.Forms.Label
    Friend WithEvents Btn_Aceptar As KLK_ComponentesVisuales.Buttons.RJButton
End Class
