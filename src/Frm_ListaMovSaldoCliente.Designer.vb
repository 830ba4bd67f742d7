<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_ListaMovSaldoCliente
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ListaMovSaldoCliente))
        Me.Data_Auditoria = New System.Windows.Forms.DataGridView()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Highlighter1 = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.Mensaje = New System.Windows.Forms.StatusStrip()
        Me.Etiqueta = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_totalOM = New System.Windows.Forms.TextBox()
        CType(Me.Data_Auditoria, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Mensaje.SuspendLayout()
        Me.SuspendLayout()
        '
        'Data_Auditoria
        '
        Me.Data_Auditoria.AllowUserToAddRows = False
        Me.Data_Auditoria.AllowUserToDeleteRows = False
        Me.Data_Auditoria.BackgroundColor = System.Drawing.Color.White
        Me.Data_Auditoria.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Data_Auditoria.Location = New System.Drawing.Point(4, 4)
        Me.Data_Auditoria.MultiSelect = False
        Me.Data_Auditoria.Name = "Data_Auditoria"
        Me.Data_Auditoria.ReadOnly = True
        Me.Data_Auditoria.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Data_Auditoria.Size = New System.Drawing.Size(899, 484)
        Me.Data_Auditoria.TabIndex = 0
        '
        'Highlighter1
        '
        Me.Highlighter1.ContainerControl = Me
        '
        'Mensaje
        '
        Me.Mensaje.AutoSize = False
        Me.Mensaje.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Mensaje.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Etiqueta})
        Me.Mensaje.Location = New System.Drawing.Point(0, 639)
        Me.Mensaje.Name = "Mensaje"
        Me.Mensaje.Size = New System.Drawing.Size(978, 17)
        Me.Mensaje.TabIndex = 149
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
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(646, 497)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 13)
        Me.Label2.TabIndex = 151
        Me.Label2.Text = "Saldo Disponible"
        '
        'txt_totalOM
        '
        Me.txt_totalOM.BackColor = System.Drawing.Color.White
        Me.txt_totalOM.Location = New System.Drawing.Point(754, 494)
        Me.txt_totalOM.Name = "txt_totalOM"
        Me.txt_totalOM.ReadOnly = True
        Me.txt_totalOM.Size = New System.Drawing.Size(149, 20)
        Me.txt_totalOM.TabIndex = 150
        Me.txt_totalOM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Frm_ListaMovSaldoCliente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(906, 516)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txt_totalOM)
        Me.Controls.Add(Me.Mensaje)
        Me.Controls.Add(Me.Data_Auditoria)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(922, 555)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(922, 555)
        Me.Name = "Frm_ListaMovSaldoCliente"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Listado de Movimientos"
        CType(Me.Data_Auditoria, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Mensaje.ResumeLayout(False)
        Me.Mensaje.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Data_Auditoria As DataGridView
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Highlighter1 As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents Mensaje As StatusStrip
    Friend WithEvents Etiqueta As ToolStripStatusLabel
    Friend WithEvents Timer1 As Timer
    Friend WithEvents Label2 As Label
    Friend WithEvents txt_totalOM As TextBox
End Class
