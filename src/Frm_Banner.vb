''' <summary>
''' Dark backdrop laid over the screen while the article preview (Frm_VistaPrevia) is open. It is
''' shown without waiting just before the preview and closed by the preview when it closes.
''' </summary>
Public Class Frm_Banner

    ''' <summary>
    ''' Covers the screen of the form that opens the preview.
    ''' </summary>
    Private Sub Frm_Banner_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Bounds = Screen.FromControl(If(Form.ActiveForm, Me)).Bounds
    End Sub
End Class
