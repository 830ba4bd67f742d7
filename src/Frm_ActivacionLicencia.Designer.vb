<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_ActivacionLicencia
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ActivacionLicencia))
        Me.Server_Fields = New System.Windows.Forms.GroupBox()
        Me.Btn_Cancelar = New System.Windows.Forms.Button()
        Me.Btn_Activar = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Txt_Licencia = New System.Windows.Forms.TextBox()
        Me.Server_Fields.SuspendLayout()
        Me.SuspendLayout()
        '
        'Server_Fields
        '
        Me.Server_Fields.BackColor = System.Drawing.Color.White
        Me.Server_Fields.Controls.Add(Me.Btn_Cancelar)
        Me.Server_Fields.Controls.Add(Me.Btn_Activar)
        Me.Server_Fields.Controls.Add(Me.Label2)
        Me.Server_Fields.Controls.Add(Me.Txt_Licencia)
        Me.Server_Fields.Location = New System.Drawing.Point(3, -3)
        Me.Server_Fields.Name = "Server_Fields"
        Me.Server_Fields.Size = New System.Drawing.Size(308, 81)
        Me.Server_Fields.TabIndex = 1
        Me.Server_Fields.TabStop = False
        '
        'Btn_Cancelar
        '
        Me.Btn_Cancelar.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Cancelar.ForeColor = System.Drawing.Color.White
        Me.Btn_Cancelar.Location = New System.Drawing.Point(91, 50)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancelar.TabIndex = 9
        Me.Btn_Cancelar.Text = "Cancelar"
        Me.Btn_Cancelar.UseVisualStyleBackColor = False
        '
        'Btn_Activar
        '
        Me.Btn_Activar.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Activar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Activar.ForeColor = System.Drawing.Color.White
        Me.Btn_Activar.Location = New System.Drawing.Point(6, 50)
        Me.Btn_Activar.Name = "Btn_Activar"
        Me.Btn_Activar.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Activar.TabIndex = 8
        Me.Btn_Activar.Text = "Activar"
        Me.Btn_Activar.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(5, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Licencia"
        '
        'Txt_Licencia
        '
        Me.Txt_Licencia.BackColor = System.Drawing.Color.White
        Me.Txt_Licencia.Location = New System.Drawing.Point(58, 19)
        Me.Txt_Licencia.MaxLength = 200
        Me.Txt_Licencia.Name = "Txt_Licencia"
        Me.Txt_Licencia.Size = New System.Drawing.Size(237, 20)
        Me.Txt_Licencia.TabIndex = 1
        '
        'Frm_ActivacionLicencia
        '
        Me.AcceptButton = Me.Btn_Activar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Btn_Cancelar
        Me.ClientSize = New System.Drawing.Size(317, 85)
        Me.ControlBox = False
        Me.Controls.Add(Me.Server_Fields)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(333, 124)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(333, 124)
        Me.Name = "Frm_ActivacionLicencia"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configuración de licencia"
        Me.TopMost = True
        Me.Server_Fields.ResumeLayout(False)
        Me.Server_Fields.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Server_Fields As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_Cancelar As System.Windows.Forms.Button
    Friend WithEvents Btn_Activar As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Txt_Licencia As System.Windows.Forms.TextBox
End Class
