<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Config_Servers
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Config_Servers))
        Me.Txt_Server = New System.Windows.Forms.TextBox()
        Me.Txt_URL = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Tabla_Servers = New System.Windows.Forms.DataGridView()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Btn_Nuevo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.Btn_Modificar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.Btn_Eliminar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.Server_Fields = New System.Windows.Forms.GroupBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.Tabla_Servers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.Server_Fields.SuspendLayout()
        Me.SuspendLayout()
        '
        'Txt_Server
        '
        Me.Txt_Server.BackColor = System.Drawing.Color.White
        Me.Txt_Server.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_Server.Location = New System.Drawing.Point(61, 47)
        Me.Txt_Server.MaxLength = 30
        Me.Txt_Server.Name = "Txt_Server"
        Me.Txt_Server.ReadOnly = True
        Me.Txt_Server.Size = New System.Drawing.Size(119, 20)
        Me.Txt_Server.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.Txt_Server, "Ingrese un nombre para el servidor")
        '
        'Txt_URL
        '
        Me.Txt_URL.BackColor = System.Drawing.Color.White
        Me.Txt_URL.Location = New System.Drawing.Point(61, 68)
        Me.Txt_URL.MaxLength = 200
        Me.Txt_URL.Name = "Txt_URL"
        Me.Txt_URL.ReadOnly = True
        Me.Txt_URL.Size = New System.Drawing.Size(332, 20)
        Me.Txt_URL.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.Txt_URL, "Ingrese una URL")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(13, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Servidor"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(13, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "URL"
        '
        'Tabla_Servers
        '
        Me.Tabla_Servers.AllowUserToAddRows = False
        Me.Tabla_Servers.AllowUserToDeleteRows = False
        Me.Tabla_Servers.AllowUserToOrderColumns = True
        Me.Tabla_Servers.AllowUserToResizeRows = False
        Me.Tabla_Servers.BackgroundColor = System.Drawing.Color.White
        Me.Tabla_Servers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Tabla_Servers.Location = New System.Drawing.Point(5, 91)
        Me.Tabla_Servers.MultiSelect = False
        Me.Tabla_Servers.Name = "Tabla_Servers"
        Me.Tabla_Servers.ReadOnly = True
        Me.Tabla_Servers.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Tabla_Servers.ShowEditingIcon = False
        Me.Tabla_Servers.Size = New System.Drawing.Size(443, 148)
        Me.Tabla_Servers.TabIndex = 2
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.Btn_Nuevo, Me.ToolStripSeparator2, Me.Btn_Modificar, Me.ToolStripSeparator4, Me.Btn_Eliminar, Me.ToolStripSeparator3})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 16)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(448, 25)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'Btn_Nuevo
        '
        Me.Btn_Nuevo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Nuevo.ForeColor = System.Drawing.Color.White
        Me.Btn_Nuevo.Image = My.Resources.Resources.Agregar2
        Me.Btn_Nuevo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Btn_Nuevo.Name = "Btn_Nuevo"
        Me.Btn_Nuevo.Size = New System.Drawing.Size(62, 22)
        Me.Btn_Nuevo.Text = "Nuevo"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'Btn_Modificar
        '
        Me.Btn_Modificar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Modificar.ForeColor = System.Drawing.Color.White
        Me.Btn_Modificar.Image = My.Resources.Resources.Recuperar2
        Me.Btn_Modificar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Btn_Modificar.Name = "Btn_Modificar"
        Me.Btn_Modificar.Size = New System.Drawing.Size(79, 22)
        Me.Btn_Modificar.Text = "Modificar"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'Btn_Eliminar
        '
        Me.Btn_Eliminar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Eliminar.ForeColor = System.Drawing.Color.White
        Me.Btn_Eliminar.Image = My.Resources.Resources.PapaleraRojo
        Me.Btn_Eliminar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Btn_Eliminar.Name = "Btn_Eliminar"
        Me.Btn_Eliminar.Size = New System.Drawing.Size(72, 22)
        Me.Btn_Eliminar.Text = "Eliminar"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'Server_Fields
        '
        Me.Server_Fields.BackColor = System.Drawing.Color.White
        Me.Server_Fields.Controls.Add(Me.ToolStrip1)
        Me.Server_Fields.Controls.Add(Me.Tabla_Servers)
        Me.Server_Fields.Controls.Add(Me.Label2)
        Me.Server_Fields.Controls.Add(Me.Label1)
        Me.Server_Fields.Controls.Add(Me.Txt_URL)
        Me.Server_Fields.Controls.Add(Me.Txt_Server)
        Me.Server_Fields.Location = New System.Drawing.Point(1, -7)
        Me.Server_Fields.Name = "Server_Fields"
        Me.Server_Fields.Size = New System.Drawing.Size(454, 245)
        Me.Server_Fields.TabIndex = 0
        Me.Server_Fields.TabStop = False
        '
        'Config_Servers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(454, 241)
        Me.Controls.Add(Me.Server_Fields)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(470, 280)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(470, 280)
        Me.Name = "Config_Servers"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configuración de servidores"
        CType(Me.Tabla_Servers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Server_Fields.ResumeLayout(False)
        Me.Server_Fields.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Txt_Server As System.Windows.Forms.TextBox
    Friend WithEvents Txt_URL As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Tabla_Servers As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Btn_Nuevo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Btn_Modificar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Btn_Eliminar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Server_Fields As System.Windows.Forms.GroupBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
