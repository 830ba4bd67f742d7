' Closing and then disposing this form is the whole response to a btn_cancelar click.
Partial Public Class Frm_Opciones
    Inherits System.Windows.Forms.Form

    Private Sub btn_cancelar_Click(sender As Object, e As EventArgs) Handles btn_cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub

End Class
