' Shows a modal chooser whose result is 1 for Btn_Platco or F2, 2 for Btn_Consorcio or F4, and 0
' otherwise. Shared fields let the click handlers close the instance Show created and pass the
' choice back after ShowDialog returns.
Imports KLK_ComponentesVisuales.UI

Public Class Frm_TipoSitef
    Private Shared nuevoMessageBox As Frm_TipoSitef
    Private Shared IdBoton As Integer = 0


    Public Function Show() As Integer

        ' Reset so a dialog closed without a button returns 0, not the previous choice.
        IdBoton = 0
        nuevoMessageBox = New Frm_TipoSitef()
        nuevoMessageBox.ShowDialog()

        Return IdBoton
    End Function

    Private Sub Frm_TipoSitef_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
    End Sub

    Private Sub Btn_Consorcio_Click(sender As Object, e As EventArgs) Handles Btn_Consorcio.Click
        IdBoton = 2
        ' Closing the shown instance ends ShowDialog, so Show then returns 2.
        nuevoMessageBox.Close() : nuevoMessageBox.Dispose()
    End Sub

    Private Sub Btn_Platco_Click(sender As Object, e As EventArgs) Handles Btn_Platco.Click
        IdBoton = 1
        nuevoMessageBox.Close() : nuevoMessageBox.Dispose()
    End Sub

    Private Sub Frm_TipoSitef_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Platco.PerformClick()
            Case Keys.F4
                Btn_Consorcio.PerformClick()
            Case Keys.Escape
                ' Leaves IdBoton at 0, so Show returns 0.
                Me.Close()
        End Select
    End Sub
End Class
