' Maps keyboard shortcuts to the form's buttons and handlers, so each key runs the same code as
' the matching click.
Imports KLK_ComponentesVisuales.Messagebox
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class Frm_CashBackFidelizacion
    Inherits System.Windows.Forms.Form

    Private Sub Frm_CashBackFidelizacion_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2 'Guardar/actualizar/insertar
                Btn_Guardar.PerformClick()
            Case Keys.F8 'Cambio de moneda
                ' Labels have no PerformClick, so the label's click handler is called directly
                ' with the label as sender.
                Lbl_TextoEfectivoBs_Click(Lbl_TextoEfectivoBs, New System.EventArgs)
            Case Keys.Escape 'Cerrar y salir del formulario
                Btn_Salir.PerformClick()

        End Select
        ' These Alt checks run apart from the Select Case above.
        If e.Alt And e.KeyCode = Keys.A Then Btn_Efectivo.PerformClick()
        If e.Alt And e.KeyCode = Keys.B Then Btn_EfectivoOM.PerformClick()
        If e.Alt And e.KeyCode = Keys.C Then Btn_Transferencia.PerformClick()
        If e.Alt And e.KeyCode = Keys.D Then Btn_TransferenciaOM.PerformClick()
        If e.Alt And e.KeyCode = Keys.E Then Btn_PagoMovil.PerformClick()
        ' Ctrl+Alt with any key moves focus to the grid, so Ctrl+Alt+A first clicks Btn_Efectivo
        ' and then focuses Grd_CashBack.
        If e.Control And e.Alt Then
            Grd_CashBack.Focus()
            Grd_CashBack.Select()
        End If
    End Sub
End Class
