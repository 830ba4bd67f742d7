<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_CopiarFactura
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Dt_Desde = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Dt_Hasta = New System.Windows.Forms.DateTimePicker()
        Me.Btn_Buscar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Grd_Facturas = New System.Windows.Forms.DataGridView()
        Me.Btn_Copiar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        CType(Me.Grd_Facturas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(12, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 15)
        Me.Label1.Text = "Desde"
        '
        'Dt_Desde
        '
        Me.Dt_Desde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Dt_Desde.Location = New System.Drawing.Point(65, 14)
        Me.Dt_Desde.Name = "Dt_Desde"
        Me.Dt_Desde.Size = New System.Drawing.Size(110, 20)
        Me.Dt_Desde.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(190, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 15)
        Me.Label2.Text = "Hasta"
        '
        'Dt_Hasta
        '
        Me.Dt_Hasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Dt_Hasta.Location = New System.Drawing.Point(243, 14)
        Me.Dt_Hasta.Name = "Dt_Hasta"
        Me.Dt_Hasta.Size = New System.Drawing.Size(110, 20)
        Me.Dt_Hasta.TabIndex = 1
        '
        'Btn_Buscar
        '
        Me.Btn_Buscar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Buscar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Buscar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Buscar.BorderRadius = 15
        Me.Btn_Buscar.BorderSize = 1
        Me.Btn_Buscar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Buscar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Buscar.Location = New System.Drawing.Point(370, 5)
        Me.Btn_Buscar.Name = "Btn_Buscar"
        Me.Btn_Buscar.Size = New System.Drawing.Size(110, 40)
        Me.Btn_Buscar.TabIndex = 2
        Me.Btn_Buscar.Text = "Buscar"
        Me.Btn_Buscar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Buscar.ShortcutText = "F3"
        Me.Btn_Buscar.ShowShortcut = True
        Me.Btn_Buscar.UseVisualStyleBackColor = False
        '
        'Grd_Facturas
        '
        Me.Grd_Facturas.AllowUserToAddRows = False
        Me.Grd_Facturas.AllowUserToDeleteRows = False
        Me.Grd_Facturas.BackgroundColor = System.Drawing.Color.White
        Me.Grd_Facturas.Location = New System.Drawing.Point(12, 55)
        Me.Grd_Facturas.Name = "Grd_Facturas"
        Me.Grd_Facturas.ReadOnly = True
        Me.Grd_Facturas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grd_Facturas.Size = New System.Drawing.Size(696, 300)
        Me.Grd_Facturas.TabIndex = 3
        '
        'Btn_Copiar
        '
        Me.Btn_Copiar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Copiar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Copiar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Copiar.BorderRadius = 15
        Me.Btn_Copiar.BorderSize = 1
        Me.Btn_Copiar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Copiar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Copiar.Location = New System.Drawing.Point(472, 365)
        Me.Btn_Copiar.Name = "Btn_Copiar"
        Me.Btn_Copiar.Size = New System.Drawing.Size(115, 45)
        Me.Btn_Copiar.TabIndex = 4
        Me.Btn_Copiar.Text = "Copiar"
        Me.Btn_Copiar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Copiar.ShortcutText = "F2"
        Me.Btn_Copiar.ShowShortcut = True
        Me.Btn_Copiar.UseVisualStyleBackColor = False
        '
        'Btn_Cancelar
        '
        Me.Btn_Cancelar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Cancelar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Cancelar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.BorderRadius = 15
        Me.Btn_Cancelar.BorderSize = 1
        Me.Btn_Cancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.Location = New System.Drawing.Point(593, 365)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.Size = New System.Drawing.Size(115, 45)
        Me.Btn_Cancelar.TabIndex = 5
        Me.Btn_Cancelar.Text = "Cancelar"
        Me.Btn_Cancelar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cancelar.ShortcutText = "ESC"
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.UseVisualStyleBackColor = False
        '
        'Frm_CopiarFactura
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(720, 420)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Dt_Desde)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Dt_Hasta)
        Me.Controls.Add(Me.Btn_Buscar)
        Me.Controls.Add(Me.Grd_Facturas)
        Me.Controls.Add(Me.Btn_Copiar)
        Me.Controls.Add(Me.Btn_Cancelar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_CopiarFactura"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Copiar factura"
        CType(Me.Grd_Facturas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Dt_Desde As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Dt_Hasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents Btn_Buscar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Grd_Facturas As System.Windows.Forms.DataGridView
    Friend WithEvents Btn_Copiar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
End Class
