Imports System.Windows.Forms
Public Class FrmMensaje_SoloAceptar


    'Sin hilo:

    Public Function Show(ByVal texto As String, ByVal MensajeEtiqueta As String) As Integer
        ' Each call builds a new dialog and keeps it in the shared field, so the handlers below
        ' act on that instance, not on the form Show was called on.
        nuevoMessageBox = New FrmMensaje_SoloAceptar
        nuevoMessageBox.LblMensaje.Text = texto
        nuevoMessageBox.Label2.Text = MensajeEtiqueta

        ' Reset to 0 so that closing with Escape or the window's close box returns 0; only the
        ' accept button sets 1.
        IdBoton = 0
        nuevoMessageBox.ShowDialog()

        nuevoMessageBox.Dispose()

        Return IdBoton

    End Function



    Private Shared IdBoton As Integer
    Private Shared nuevoMessageBox As FrmMensaje_SoloAceptar

    Private Sub FrmMensaje_UnaOpcion_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                ' F2 goes through the button's click handler, so it also returns 1.
                Btn_Aceptar.PerformClick()
            Case Keys.Escape
                nuevoMessageBox.Close()
        End Select

    End Sub

    Private Sub FormMensaje_UnaOpcion_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        nuevoMessageBox.Activate()
    End Sub


    Private Sub Btn_Aceptar_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Aceptar.Click
        IdBoton = 1
        nuevoMessageBox.Close()
    End Sub


End Class
