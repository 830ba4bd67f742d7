' Shows a modal three-choice message and returns the pressed button as 1 for Si, 2 for No or 3 for
' Cancelar. Show creates a fresh form, keeps it in a shared field and blocks on ShowDialog. The
' button handlers write the shared result and close that stored form, which lets Show return. F2,
' F4 and Escape press the same buttons.
Imports KLK_ComponentesVisuales

Public Class FrmMensaje_TresOpciones

    ''' <summary>
    ''' Shared; Show sets it to 3 (Cancelar) before opening, so closing the window counts as Cancelar.
    ''' </summary>
    Private Shared IdBoton As Integer
    Private Shared nuevoMessageBox As FrmMensaje_TresOpciones
    ''' <summary>
    ''' Displays a newly built form rather than this instance, then reads IdBoton only after
    ''' ShowDialog has returned and the form is disposed.
    ''' </summary>
    Public Function Show(ByVal texto As String, ByVal MensajeEtiqueta As String) As Integer

        nuevoMessageBox = New FrmMensaje_TresOpciones()
        nuevoMessageBox.LblMensaje.Text = texto
        nuevoMessageBox.Label2.Text = MensajeEtiqueta
        IdBoton = 3
        nuevoMessageBox.ShowDialog()
        nuevoMessageBox.Dispose()


        Return IdBoton

    End Function
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        IdBoton = 3
        ' Closes the shared form, not necessarily Me, which ends the ShowDialog call in Show.
        nuevoMessageBox.Close()
    End Sub

    Private Sub Btn_Si_Click(sender As Object, e As EventArgs) Handles Btn_Si.Click
        IdBoton = 1
        nuevoMessageBox.Close()
    End Sub
    Private Sub FrmMensaje_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Si.PerformClick()
            Case Keys.F4
                Btn_No.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub
    Private Sub FrmMensaje_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Brings the dialog to the front when it opens.
        nuevoMessageBox.Activate()
    End Sub

    Private Sub Btn_No_Click(sender As Object, e As EventArgs) Handles Btn_No.Click
        IdBoton = 2
        nuevoMessageBox.Close()
    End Sub
End Class
