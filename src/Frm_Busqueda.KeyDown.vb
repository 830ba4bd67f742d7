' Maps form keys to actions: F2 clicks accept, F4 resets filters, Escape closes, and Ctrl+Alt
' focuses the results grid.
Partial Public Class Frm_Busqueda
    Inherits System.Windows.Forms.Form

    Private Sub Frm_Busqueda_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Aceptar.PerformClick()
            Case Keys.F4
                ResetearFiltros()
            Case Keys.Escape
                Me.Close()
        End Select

        ' Checked after the key switch, so Ctrl+Alt+F2 both clicks accept and focuses the grid.
        If e.Control And e.Alt Then
            Grd_Busqueda.Focus()
            Grd_Busqueda.Select()
        End If
    End Sub

End Class
