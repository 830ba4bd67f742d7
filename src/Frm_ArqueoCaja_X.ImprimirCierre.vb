' Prints an X cut on the fiscal printer model named in ConfigCaja.ModeloImpresora and reports the
' outcome in a message box. Each supported model follows the same sequence: open the configured
' port, optionally check the printer's status, ask that driver for the cut, then close the port.
' Drivers differ in how they signal success: PNP, HKA, BemaTech and AEG return Booleans, while
' VMAX returns 0 for success.
Partial Public Class Frm_ArqueoCaja_X
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both sides of every Case pass through UCase, so a configured value such as "vmax" still
    ''' selects its branch. Nothing is returned; the caller learns the result only through the
    ''' messages shown.
    ''' </summary>
    Private Sub Imprimir_X()
        Select Case UCase(ConfigCaja.ModeloImpresora)
            Case UCase("Desarrollos PNP")
                If ImpresionPNP.AbrirpuertoPNP(ConfigCaja.PuertoImpresora) Then
                    ' On a failed PNP cut no message is shown here. The splash is closed, the port
                    ' is closed and Btn_cierreX is re-enabled so the cut can be retried; the
                    ' success path leaves the button as it is.
                    If ImpresionPNP.ImprimirCierre("X") Then
                        ImpresionPNP.CerrarpuertoPNP()
                        FrmMensaje_SoloAceptar.Show("Corte X generado satisfactoriamente", "Información del sistema")

                    Else
                        ' Any error from closing the splash is swallowed so that the port close
                        ' and the button reset below still run.
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                        ImpresionPNP.CerrarpuertoPNP()
                        Btn_cierreX.Enabled = True
                        Exit Sub
                    End If
                Else
                    Try
                        CerrarSplashRobusto()
                    Catch
                    End Try
                    ' Only the message is needed here, because the port was never opened and so
                    ' there is nothing to close.
                    FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                End If

            Case UCase("Factory HKA")
                If AbrirPuertoFHKA(ConfigCaja.PuertoImpresora) Then
                    Dim CodigoError As Integer = 0
                    Dim CodigoEstado As Integer = 0
                    Dim DescError As String = ""

                    ' The status check runs before the cut, so a printer fault aborts without
                    ' attempting the report. ErrorPrinter turns the two codes into the text shown
                    ' to the user.
                    If Not ImpresionHKA.ValidarStatus(CodigoError, CodigoEstado) Then
                        DescError = ErrorPrinter(CodigoError, CodigoEstado)

                        FrmMensaje_SoloAceptar.Show("Error en Impresora Fiscal:" + vbCrLf + DescError, "Información del sistema")
                        CerrarPuertoFHKA()
                        Exit Sub
                    End If

                    If CorteXFHKA(ConfigCaja.PuertoImpresora) Then
                        CerrarPuertoFHKA()
                        FrmMensaje_SoloAceptar.Show("Corte X generado satisfactoriamente", "Información del sistema")
                    Else
                        FrmMensaje_SoloAceptar.Show("Error ejecutando corte x, por favor verifique", msg_app_error)
                        CerrarPuertoFHKA()
                    End If
                Else
                    FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                End If
            Case UCase("VMAX")
                ' The VMAX calls signal success with 0. Any nonzero status from ValidarStatus is
                ' turned into text through ValoresEstados before the port is closed.
                If AbrirpuertoVMAX(ConfigCaja.PuertoImpresora) = 0 Then
                    Dim DescError As String = ""
                    Dim Status As Integer = 0

                    Status = ImpresionVMAX.ValidarStatus()

                    If Status <> 0 Then
                        DescError = ValoresEstados(Status)

                        Try
                            CerrarSplashRobusto()
                        Catch : End Try

                        FrmMensaje_SoloAceptar.Show("Error en Impresora Fiscal:" + vbCrLf + DescError, "Información del sistema")
                        CerrarpuertoVMAX()
                        Exit Sub
                    End If

                    If CorteXVMAX(ConfigCaja.PuertoImpresora) = 0 Then
                        CerrarpuertoVMAX()
                        FrmMensaje_SoloAceptar.Show("Corte X generado satisfactoriamente", "Información del sistema")
                    Else
                        FrmMensaje_SoloAceptar.Show("Error ejecutando corte x, por favor verifique", msg_app_error)
                        CerrarpuertoVMAX()
                    End If
                Else
                    FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                End If
            Case UCase("TORBEVO")
            Case UCase("BemaTech")
                ' The BemaTech port is closed first, ignoring errors, so a port left open by an
                ' earlier run does not make the open below fail.
                Try
                    CerrarPuertoBemaTech()
                Catch ex As Exception
                End Try

                If AbrirPuertoBemaTech(ConfigCaja.PuertoImpresora) Then
                    Dim DescError As String = ""
                    Dim CodigoError As Integer = 0

                    If CorteX_BemeTech() Then
                        CerrarPuertoBemaTech()
                        FrmMensaje_SoloAceptar.Show("Corte X generado satisfactoriamente", "Información del sistema")
                    Else
                        ' On a failed BemaTech cut only the port is closed; no message is shown
                        ' here.
                        CerrarPuertoBemaTech()
                    End If
                Else
                    FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                End If

            Case UCase("AEG")

                ' The AEG branch opens no port. It returns silently when the status check fails
                ' and shows nothing when CorteX_AEG returns False.
                If Not ImpresionAEG.ValidarStatus() Then
                    Exit Sub
                End If

                If ImpresionAEG.CorteX_AEG() Then
                    FrmMensaje_SoloAceptar.Show("Corte X generado satisfactoriamente", "Información del sistema")
                End If

            Case UCase("Ticket")
            Case UCase("PrinterX")

        End Select

    End Sub

End Class
