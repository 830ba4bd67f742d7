<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Reintegro
    Inherits Frm_Vueltos

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'Frm_Reintegro
        '
        Me.Name = "Frm_Reintegro"
        Me.Text = "Reintegro"
        Me.ResumeLayout(False)

    End Sub
End Class
