''' <summary>
''' Single-button message form that closes on F2, Escape or its accept button.
''' </summary>
Public Class FrmMensaje_SoloAceptar2

    Private Sub FrmMensaje_UnaOpcion_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                ' PerformClick runs the same handler as a mouse click, so F2 both closes and
                ' disposes the form.
                Btn_Aceptar.PerformClick()
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub

    Private Sub FormMensaje_UnaOpcion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        Me.Close()
        Me.Dispose()
    End Sub
End Class
