' Pressing Enter in grd_articulos calls ModificarCeldaSeleccionada; other keys do nothing here.
Option Strict Off
Option Explicit On
Imports EVSAZA.Funciones
Partial Public Class Frm_NotaDebito
    Inherits Form

    Private Sub grd_articulos_KeyDown(sender As Object, e As KeyEventArgs) Handles grd_articulos.KeyDown


        ' Enter is the only key matched, and e.Handled is never set.
        Select Case e.KeyCode
            Case Keys.Enter
                ModificarCeldaSeleccionada()
        End Select
    End Sub

End Class
