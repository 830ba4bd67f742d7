''' <summary>
''' Modal notification showing caller-supplied message and label texts; Show blocks until the user
''' dismisses it via the accept button or F2, then returns the shared IdBoton value.
''' </summary>
Public Class Frm_NotificacionLicense
    Private Shared IdBoton As Integer
    ''' <summary>
    ''' Set by Show before the dialog opens; Load activates it, so Load depends on Show having run
    ''' first.
    ''' </summary>
    Private Shared nuevoMessageBox As Frm_NotificacionLicense

    Public Function Show(ByVal texto As String, ByVal MensajeEtiqueta As String) As Integer
        nuevoMessageBox = New Frm_NotificacionLicense
        nuevoMessageBox.LblMensaje.Text = texto
        nuevoMessageBox.Label2.Text = MensajeEtiqueta
        nuevoMessageBox.ShowDialog()
        nuevoMessageBox.Dispose()
        Return IdBoton
    End Function

    Private Sub Frm_NotificacionLicense_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
        nuevoMessageBox.Activate()
    End Sub

    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Frm_NotificacionLicense_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then
            ' Handled stops F2 from also reaching other key handling.
            e.Handled = True
            Btn_Aceptar.PerformClick() ' Equivale a hacer clic en el botón
        End If
    End Sub
End Class
