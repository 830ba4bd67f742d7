''' <summary>
''' Activates a license from the number typed in the text box. The click handler trims and checks
''' the number, disables the activate button, and passes the number and the configured company id to
''' AsyncHelper.RunAsync. The result and error callbacks both go through RunOnUIThread, which
''' re-enables the button before showing a message. On success the form sets DialogResult to OK and
''' closes. Escape, the cancel button and Alt+F4 end the whole application.
''' </summary>
Public Class Frm_ActivacionLicencia

    Private Sub Btn_Activar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Activar.Click
        Dim numeroLicencia As String = Txt_Licencia.Text.Trim()

        ' A blank or whitespace-only entry stops here with a warning, before the button is
        ' disabled.
        If String.IsNullOrEmpty(numeroLicencia) Then
            MessageBox.Show(Me, "Ingrese un número de licencia válido.", "Validación", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' Desactivar el botón mientras se procesa la llamada
        Btn_Activar.Enabled = False

        ' Usar el helper para ejecutar asincrónicamente
        AsyncHelper.RunAsync(Of Boolean)(
            Async Function() Await LicenseValidator.ActivateLicense(numeroLicencia, Globales.ConfigEmpresa.IdCompaniaLicencia),
            Sub(result)
                RunOnUIThread(
                    Sub()
                        ' Rehabilitar botón
                        Btn_Activar.Enabled = True

                        If result Then
                            MessageBox.Show(Me, "Licencia activada exitosamente!", "Éxito", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Me.DialogResult = DialogResult.OK
                            Me.Close()
                        Else
                            MessageBox.Show(Me, "No se pudo activar la licencia. Verifique el número de licencia e intente nuevamente.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    End Sub)
            End Sub,
            Sub(ex As Exception)
                ' Manejo de error en UI
                RunOnUIThread(
                    Sub()
                        Btn_Activar.Enabled = True
                        MessageBox.Show(Me, $"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Sub)
            End Sub
        )
    End Sub

    ''' <summary>
    ''' Callbacks may arrive off the UI thread; Invoke runs the action synchronously on the form's
    ''' thread, otherwise it runs in place.
    ''' </summary>
    Private Sub RunOnUIThread(action As System.Action)
        If Me.InvokeRequired Then
            Me.Invoke(action)
        Else
            action.Invoke()
        End If
    End Sub

    ''' <summary>
    ''' End terminates the whole process, not just this dialog.
    ''' </summary>
    Private Sub Btn_Cancelar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Cancelar.Click
        End
    End Sub

    Private Sub Txt_Licencia_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Txt_Licencia.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' Reuses the click handler so validation and button disabling live in one place.
            Btn_Activar.PerformClick()
        End If
    End Sub

    Private Sub Frm_ActivacionLicencia_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
            Btn_Cancelar.PerformClick()
        End If
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Btn_Activar.PerformClick()
        End If
        If e.Alt AndAlso e.KeyCode = Keys.F4 Then
            End
        End If
    End Sub

    Private Sub Frm_ActivacionLicencia_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

    End Sub
End Class
