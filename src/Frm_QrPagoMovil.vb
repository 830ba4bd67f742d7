' Shows an image loaded from a URL in a topmost window that closes on Escape, Enter, Tab or Space,
' or after two minutes. When there is more than one screen, the window is maximized on the second.
' The caller sets UrlImagen before the form loads, and Load passes it to CargarImagen.
Imports System.Windows.Forms
Imports KLK_ComponentesVisuales.UI

Public Class Frm_QrPagoMovil
    Public UrlImagen As String

    Private Sub Frm_Opciones_KeyDown(sender As Object, e As KeyEventArgs) _
               Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape, Keys.Enter, Keys.Tab, Keys.Space
                Me.Close()
        End Select
    End Sub

    Public Sub CargarImagen(urlImagen As String)

        Try
            PictureBox_PreviewProductos.Image = Nothing
            PictureBox_PreviewProductos.SizeMode = PictureBoxSizeMode.StretchImage 'CHANGEABLE', 'StretchImage', 'CenterImage', 'Normal', 'AutoSize', 'Zoom'
            ' LoadAsync returns before the download finishes, so download failures never reach
            ' this Catch.
            PictureBox_PreviewProductos.LoadAsync(urlImagen)
        Catch ex As Exception
            ' Si ocurre un error, se puede mostrar un mensaje concreto
            PictureBox_PreviewProductos.Image = Nothing
        End Try

    End Sub

    Private Async Sub Frm_QrPagoMovil_Load(sender As Object, e As EventArgs) _
                      Handles MyBase.Load

        UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        Me.TopMost = True
        Try
            Dim pantallas = Screen.AllScreens
            If pantallas.Length > 1 Then
                Me.StartPosition = FormStartPosition.Manual
                ' Index 1 is simply the second entry in AllScreens.
                Me.Location = Screen.AllScreens(1).WorkingArea.Location
                Me.WindowState = FormWindowState.Normal
                ' The window is restored to Normal first, so maximizing uses the screen at the new
                ' Location.
                Me.WindowState = FormWindowState.Maximized
            End If
        Catch ex As Exception

        End Try

        Try
            Me.CargarImagen(UrlImagen)
        Catch ex As Exception

        End Try
        ' 120000 ms is two minutes. IsDisposed guards against a form already closed by a key.
        Await Task.Delay(120000)
        If Not IsDisposed Then Me.Close()

    End Sub
End Class
