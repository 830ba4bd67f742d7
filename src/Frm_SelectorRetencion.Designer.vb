<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SelectorRetencion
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
        Me.Txt_CodRetencion = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Txt_DescRetencion = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Txt_PorcRetencion = New System.Windows.Forms.TextBox()
        Me.Btn_Buscar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Quitar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Aceptar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 15)
        Me.Label1.Text = "Código"
        '
        'Txt_CodRetencion
        '
        Me.Txt_CodRetencion.Location = New System.Drawing.Point(110, 12)
        Me.Txt_CodRetencion.Name = "Txt_CodRetencion"
        Me.Txt_CodRetencion.ReadOnly = True
        Me.Txt_CodRetencion.TabStop = False
        Me.Txt_CodRetencion.Size = New System.Drawing.Size(150, 20)
        Me.Txt_CodRetencion.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(12, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 15)
        Me.Label2.Text = "Descripción"
        '
        'Txt_DescRetencion
        '
        Me.Txt_DescRetencion.Location = New System.Drawing.Point(110, 39)
        Me.Txt_DescRetencion.Name = "Txt_DescRetencion"
        Me.Txt_DescRetencion.ReadOnly = True
        Me.Txt_DescRetencion.TabStop = False
        Me.Txt_DescRetencion.Size = New System.Drawing.Size(370, 20)
        Me.Txt_DescRetencion.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(12, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 15)
        Me.Label3.Text = "Porcentaje"
        '
        'Txt_PorcRetencion
        '
        Me.Txt_PorcRetencion.Location = New System.Drawing.Point(110, 66)
        Me.Txt_PorcRetencion.Name = "Txt_PorcRetencion"
        Me.Txt_PorcRetencion.ReadOnly = True
        Me.Txt_PorcRetencion.TabStop = False
        Me.Txt_PorcRetencion.Size = New System.Drawing.Size(150, 20)
        Me.Txt_PorcRetencion.TabIndex = 2
        Me.Txt_PorcRetencion.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        Me.Btn_Buscar.Location = New System.Drawing.Point(12, 100)
        Me.Btn_Buscar.Name = "Btn_Buscar"
        Me.Btn_Buscar.Size = New System.Drawing.Size(110, 45)
        Me.Btn_Buscar.TabIndex = 3
        Me.Btn_Buscar.Text = "Buscar"
        Me.Btn_Buscar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Buscar.ShortcutText = "F3"
        Me.Btn_Buscar.ShowShortcut = True
        Me.Btn_Buscar.UseVisualStyleBackColor = False
        '
        'Btn_Quitar
        '
        Me.Btn_Quitar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Quitar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Quitar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Quitar.BorderRadius = 15
        Me.Btn_Quitar.BorderSize = 1
        Me.Btn_Quitar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Quitar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Quitar.Location = New System.Drawing.Point(128, 100)
        Me.Btn_Quitar.Name = "Btn_Quitar"
        Me.Btn_Quitar.Size = New System.Drawing.Size(110, 45)
        Me.Btn_Quitar.TabIndex = 4
        Me.Btn_Quitar.Text = "Quitar"
        Me.Btn_Quitar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Quitar.ShortcutText = "F4"
        Me.Btn_Quitar.ShowShortcut = True
        Me.Btn_Quitar.UseVisualStyleBackColor = False
        '
        'Btn_Aceptar
        '
        Me.Btn_Aceptar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Aceptar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Aceptar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Aceptar.BorderRadius = 15
        Me.Btn_Aceptar.BorderSize = 1
        Me.Btn_Aceptar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Aceptar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Aceptar.Location = New System.Drawing.Point(254, 100)
        Me.Btn_Aceptar.Name = "Btn_Aceptar"
        Me.Btn_Aceptar.Size = New System.Drawing.Size(110, 45)
        Me.Btn_Aceptar.TabIndex = 5
        Me.Btn_Aceptar.Text = "Aceptar"
        Me.Btn_Aceptar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Aceptar.ShortcutText = "F2"
        Me.Btn_Aceptar.ShowShortcut = True
        Me.Btn_Aceptar.UseVisualStyleBackColor = False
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
        Me.Btn_Cancelar.Location = New System.Drawing.Point(370, 100)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.Size = New System.Drawing.Size(110, 45)
        Me.Btn_Cancelar.TabIndex = 6
        Me.Btn_Cancelar.Text = "Cancelar"
        Me.Btn_Cancelar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cancelar.ShortcutText = "ESC"
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.UseVisualStyleBackColor = False
        '
        'Frm_SelectorRetencion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(492, 157)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Txt_CodRetencion)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Txt_DescRetencion)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Txt_PorcRetencion)
        Me.Controls.Add(Me.Btn_Buscar)
        Me.Controls.Add(Me.Btn_Quitar)
        Me.Controls.Add(Me.Btn_Aceptar)
        Me.Controls.Add(Me.Btn_Cancelar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_SelectorRetencion"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Retención"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Txt_CodRetencion As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Txt_DescRetencion As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Txt_PorcRetencion As System.Windows.Forms.TextBox
    Friend WithEvents Btn_Buscar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Quitar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Aceptar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
End Class
