Public Class FrmMensaje_AceptarCancelar

    ''' <summary>
    ''' Btn1 is the first button (Aceptar or Si) and Btn2 the second. Btn1 equals DialogResult.OK,
    ''' so callers may compare the answer with 1, DialogResult.OK or Botones.Btn1.
    ''' </summary>
    Public Enum Botones
        Btn1 = 1
        Btn2 = 2
    End Enum

    Private Shared IdBoton As Integer
    Private Shared nuevoMessageBox As FrmMensaje_AceptarCancelar

    ''' <summary>
    ''' Returns 1 for the first button and 2 for the second, for Escape or for closing the box.
    ''' </summary>
    Public Function Show(ByVal texto As String, ByVal MensajeEtiqueta As String, ByVal TextoBtn1 As String, ByVal TextoBtn2 As String) As Integer
        IdBoton = Botones.Btn2
        nuevoMessageBox = New FrmMensaje_AceptarCancelar
        nuevoMessageBox.LblMensaje.Text = texto
        nuevoMessageBox.Label2.Text = MensajeEtiqueta
        nuevoMessageBox.Btn_Aceptar.Text = TextoBtn1
        nuevoMessageBox.Btn_Cancelar.Text = TextoBtn2
        nuevoMessageBox.ShowDialog()
        nuevoMessageBox.Dispose()

        Return IdBoton

    End Function

    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        IdBoton = Botones.Btn1
        nuevoMessageBox.Close()
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        IdBoton = Botones.Btn2
        nuevoMessageBox.Close()
    End Sub

    Private Sub FrmMensaje_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Aceptar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub

    Private Sub FrmMensaje_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        nuevoMessageBox.Activate()
    End Sub
End Class
