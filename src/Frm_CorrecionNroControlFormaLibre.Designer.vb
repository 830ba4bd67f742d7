<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_CorrecionNroControlFormaLibre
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
        Me.Txt_NroControlActual = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Txt_PrefijoNroControl = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Txt_NuevoNroControl = New System.Windows.Forms.TextBox()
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
        Me.Label1.Size = New System.Drawing.Size(130, 15)
        Me.Label1.Text = "Nro. Control actual"
        '
        'Txt_NroControlActual
        '
        Me.Txt_NroControlActual.Location = New System.Drawing.Point(150, 12)
        Me.Txt_NroControlActual.Name = "Txt_NroControlActual"
        Me.Txt_NroControlActual.ReadOnly = True
        Me.Txt_NroControlActual.TabStop = False
        Me.Txt_NroControlActual.Size = New System.Drawing.Size(200, 20)
        Me.Txt_NroControlActual.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(12, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(130, 15)
        Me.Label2.Text = "Prefijo"
        '
        'Txt_PrefijoNroControl
        '
        Me.Txt_PrefijoNroControl.Location = New System.Drawing.Point(150, 39)
        Me.Txt_PrefijoNroControl.MaxLength = 10
        Me.Txt_PrefijoNroControl.Name = "Txt_PrefijoNroControl"
        Me.Txt_PrefijoNroControl.Size = New System.Drawing.Size(80, 20)
        Me.Txt_PrefijoNroControl.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(12, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(130, 15)
        Me.Label3.Text = "Nuevo Nro. Control"
        '
        'Txt_NuevoNroControl
        '
        Me.Txt_NuevoNroControl.Location = New System.Drawing.Point(150, 66)
        Me.Txt_NuevoNroControl.MaxLength = 20
        Me.Txt_NuevoNroControl.Name = "Txt_NuevoNroControl"
        Me.Txt_NuevoNroControl.Size = New System.Drawing.Size(200, 20)
        Me.Txt_NuevoNroControl.TabIndex = 1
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
        Me.Btn_Aceptar.Location = New System.Drawing.Point(114, 100)
        Me.Btn_Aceptar.Name = "Btn_Aceptar"
        Me.Btn_Aceptar.Size = New System.Drawing.Size(115, 45)
        Me.Btn_Aceptar.TabIndex = 2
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
        Me.Btn_Cancelar.Location = New System.Drawing.Point(235, 100)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.Size = New System.Drawing.Size(115, 45)
        Me.Btn_Cancelar.TabIndex = 4
        Me.Btn_Cancelar.Text = "Cancelar"
        Me.Btn_Cancelar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cancelar.ShortcutText = "ESC"
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.UseVisualStyleBackColor = False
        '
        'Frm_CorrecionNroControlFormaLibre
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(362, 157)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Txt_NroControlActual)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Txt_PrefijoNroControl)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Txt_NuevoNroControl)
        Me.Controls.Add(Me.Btn_Aceptar)
        Me.Controls.Add(Me.Btn_Cancelar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_CorrecionNroControlFormaLibre"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Corrección Nro. de Control"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Txt_NroControlActual As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Txt_PrefijoNroControl As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Txt_NuevoNroControl As System.Windows.Forms.TextBox
    Friend WithEvents Btn_Aceptar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
End Class
