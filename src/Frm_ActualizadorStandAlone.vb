Public Class Frm_ActualizadorStandAlone

    Private Sub Frm_ActualizadorStandAlone_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Me.ProgressBar1.Maximum = 100
        Catch ex As Exception

        End Try
        ProgressBar1.Value = 0
        ' The update starts 3000 ms (3 s) after the form loads.
        Timer1.Interval = 3000
        Timer1.Start()

    End Sub

    Private Sub Frm_ActualizadorStandAlone_FormClosing(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.FormClosing
        Dispose()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Stop first so that the update runs only once.
        Timer1.Stop()
        Dim actualizador As New StandAloneUpdaterClient
        actualizador.ConfigurarMovimientoScripts(False, "Executed")
        actualizador.SetTimeout(300)
        Try
            ProgressBar1.Value = 5
            If Not actualizador.ActualizarBaseDatos() Then Throw New Exception("No se pudo actualizar la base de datos local")
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End Try
        ' This line is reached only when the update succeeded, so the window then ends full and
        ' closes. A failure is shown and the window closes without filling the bar.
        ProgressBar1.Value = 100
        Me.Close()
        Me.Dispose()

    End Sub

End Class
