' Prints the Z closing report on the printer model named by ConfigCaja.ModeloImpresora and, when
' CerrarCaja is True, then runs CerrarZ. For the PNP, HKA, VMAX, BemaTech and AEG models, a Do
' While True loop tries the Z cut. If the cut fails, the operator is asked whether the report
' printed anyway. A yes counts as success, and a no asks Frm_Autorizacion for a REIMPRIMEZ
' authorization that, when granted, sends the loop round again. TORBEVO, Ticket, PrinterX,
' FormaLibre and Factura Elect send no Z command and only run CerrarZ.
Imports Newtonsoft.Json

Partial Public Class Frm_ArqueoCaja
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' CerrarCaja decides whether CerrarZ runs after the report; with False only the report is
    ''' handled. When CerrarZ returns False, the method exits without the success message and with
    ''' Btn_Guardar re-enabled. After a successful report, Btn_Guardar is left disabled, since only
    ''' failure paths set it back to True.
    ''' </summary>
    Private Sub ImprimirZ(ByVal CerrarCaja As Boolean)
        ' Both sides go through UCase, so the match ignores case: a configured value of "factory
        ' hka" selects the "Factory HKA" branch. A model that matches no Case does nothing but the
        ' final splash close at the end of the method.
        Select Case UCase(ConfigCaja.ModeloImpresora)
            Case UCase("Desarrollos PNP")
                ' The splash opened here is closed by CerrarSplashRobusto on every way out of this
                ' branch. Each of those closes sits in an empty Try, so an exception while closing
                ' it cannot interrupt the printing or closing flow.
                Globales.Show_Progress(msg_processing, 30)
                Btn_Guardar.Enabled = False
                ' The loop only repeats after a failed print that the operator says did not come
                ' out and that Frm_Autorizacion then authorizes to reprint. Every other outcome
                ' leaves with Exit Do or Exit Sub.
                Do While True
                    ' AbrirpuertoPNP reports an open port as True; a False goes straight to the
                    ' port error below, with no retry.
                    If ImpresionPNP.AbrirpuertoPNP(ConfigCaja.PuertoImpresora) = True Then
                        ' A True from ImprimirCierre("Z") leads to CerrarZ when CerrarCaja is set;
                        ' a False leads to the SI/NO question further down.
                        If ImpresionPNP.ImprimirCierre("Z") Then
                            ' The port stays open for CerrarZ, which opens the drawer on it and
                            ' closes it; it is closed here when CerrarZ does not run or fails.
                            If CerrarCaja Then
                                If CerrarZ() Then
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch
                                    End Try
                                Else
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch
                                    End Try
                                    Btn_Guardar.Enabled = True
                                    ImpresionPNP.CerrarpuertoPNP()
                                    Exit Sub
                                End If
                            Else
                                ImpresionPNP.CerrarpuertoPNP()
                            End If

                            ' Reached after a printed report, either with CerrarCaja False or
                            ' after CerrarZ returned True. Exit Do then falls through to the final
                            ' splash close.
                            FrmMensaje_SoloAceptar.Show("Reporte Z impreso correctamente", "Información del Sistema")
                            Exit Do
                        Else
                            ' A False from ImprimirCierre is not taken as final. The splash is
                            ' closed and the button re-enabled before the question below, which
                            ' chooses between treating the report as printed and asking to
                            ' reprint.
                            Try
                                Globales.CerrarSplashRobusto()
                            Catch
                            End Try
                            Btn_Guardar.Enabled = True
                            ' OK is the SI button: the report is treated as printed, so the flow
                            ' matches the success path. The one difference is that here the port
                            ' is closed before CerrarZ runs rather than left open for it.
                            If (FrmMensaje_AceptarCancelar.Show("¿Se imprimió él documento?", "Información del Sistema", "SI", "NO") = DialogResult.OK) Then
                                ImpresionPNP.CerrarpuertoPNP()
                                If CerrarCaja Then
                                    If CerrarZ() Then
                                        Try
                                            Globales.CerrarSplashRobusto()
                                        Catch
                                        End Try
                                    Else
                                        Try
                                            Globales.CerrarSplashRobusto()
                                        Catch
                                        End Try
                                        Btn_Guardar.Enabled = True
                                        ' Returning here skips the success message; the splash was
                                        ' already closed just above.
                                        Exit Sub
                                    End If
                                End If
                                FrmMensaje_SoloAceptar.Show("Reporte Z impreso correctamente", "Información del Sistema")
                                Exit Do
                            Else
                                ' When the form has not been created yet, ShowDialog blocks until
                                ' it closes, so Globales.Autorizado read below holds the
                                ' operator's answer. When it already exists, it is only brought to
                                ' the front and relabelled without waiting, and Autorizado is read
                                ' as it stands.
                                If (Frm_Autorizacion.Created = False) Then
                                    Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                    ' Caso and the label are set before ShowDialog because the
                                    ' modal call does not return until the form is closed.
                                    Frm_Autorizacion.Caso = "REIMPRIMEZ"
                                    Frm_Autorizacion.lbl_Permiso.Text = "REIMPRIMIR CORTE Z"
                                    Frm_Autorizacion.ShowDialog()
                                    Frm_Autorizacion.TopMost = True
                                Else
                                    Frm_Autorizacion.BringToFront()
                                    Frm_Autorizacion.Caso = "REIMPRIMEZ"
                                    Frm_Autorizacion.lbl_Permiso.Text = "REIMPRIMIR CORTE Z"
                                    Frm_Autorizacion.TopMost = True
                                End If
                                ' Granted: the flag is reset to False so a later check starts
                                ' unauthorized, the port is closed, and the loop repeats. The next
                                ' pass reopens the port and calls ImprimirCierre again.
                                If Globales.Autorizado Then
                                    Globales.Autorizado = False
                                    ImpresionPNP.CerrarpuertoPNP()
                                Else
                                    ' Denied: the port is closed and the loop ends without CerrarZ
                                    ' and without the success message; Btn_Guardar was already
                                    ' re-enabled before the question.
                                    ImpresionPNP.CerrarpuertoPNP()
                                    Exit Do
                                End If
                            End If
                        End If
                    Else
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_Guardar.Enabled = True
                        ' Shows the configured port name; the loop ends with no retry and no
                        ' CerrarZ.
                        FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & Globales.ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                        Exit Do
                    End If
                Loop
            Case UCase("Factory HKA")
                Globales.Show_Progress(msg_processing, 30)
                Btn_Guardar.Enabled = False
                Do While True
                    ' The port is closed before it is opened, and any exception from that close is
                    ' swallowed, so the open below is always attempted.
                    Try
                        ImpresionHKA.CerrarPuertoFHKA()
                    Catch ex As Exception
                    End Try
                    ' AbrirPuertoFHKA reports an open port as True.
                    If ImpresionHKA.AbrirPuertoFHKA(ConfigCaja.PuertoImpresora) Then
                        Dim CodigoError As Integer = 0
                        Dim StatusError As Integer = 0
                        Dim Mensaje As String = ""
                        ' Status is checked before the Z cut. On a bad status, ErrorPrinter builds
                        ' the shown text from the same CodigoError and StatusError variables, and
                        ' the method exits with the port closed, without cutting and without
                        ' CerrarZ.
                        If ImpresionHKA.ValidarStatus(CodigoError, StatusError) = False Then
                            Mensaje = ImpresionHKA.ErrorPrinter(CodigoError, StatusError)
                            Try
                                Globales.CerrarSplashRobusto()
                            Catch
                            End Try
                            Btn_Guardar.Enabled = True
                            FrmMensaje_SoloAceptar.Show("Error en Impresora Fiscal:" & vbNewLine & Mensaje, "Información del sistema")
                            Btn_Guardar.Enabled = True
                            ImpresionHKA.CerrarPuertoFHKA()
                            ' Exit Sub bypasses the final splash close at the end, but the splash
                            ' was already closed above.
                            Exit Sub
                        Else
                            ' The Z cut runs only once the port is open and the status check
                            ' passed. True leads to CerrarZ when CerrarCaja is set, and False
                            ' leads to the SI/NO question below.
                            If ImpresionHKA.CorteZFHKA(ConfigCaja.PuertoImpresora) Then

                                If CerrarCaja Then
                                    If CerrarZ() Then
                                        Try
                                            Globales.CerrarSplashRobusto()
                                        Catch
                                        End Try
                                    Else
                                        Try
                                            Globales.CerrarSplashRobusto()
                                        Catch
                                        End Try
                                        Btn_Guardar.Enabled = True
                                        Exit Sub
                                    End If
                                End If

                                FrmMensaje_SoloAceptar.Show("Reporte Z impreso correctamente", "Información del Sistema")
                                Exit Do
                            Else
                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch
                                End Try
                                Btn_Guardar.Enabled = True
                                ' SI treats the report as printed: the port is closed, CerrarZ
                                ' runs if CerrarCaja is set, and the success message follows only
                                ' if CerrarZ returned True.
                                If (FrmMensaje_AceptarCancelar.Show("¿Se imprimió él documento?", "Información del Sistema", "SI", "NO") = DialogResult.OK) Then
                                    ImpresionHKA.CerrarPuertoFHKA()
                                    If CerrarCaja Then
                                        If CerrarZ() Then
                                            Try
                                                Globales.CerrarSplashRobusto()
                                            Catch
                                            End Try
                                        Else
                                            Try
                                                Globales.CerrarSplashRobusto()
                                            Catch
                                            End Try
                                            Btn_Guardar.Enabled = True
                                            Exit Sub
                                        End If
                                    End If
                                    FrmMensaje_SoloAceptar.Show("Reporte Z impreso correctamente", "Información del Sistema")
                                    Exit Do
                                Else
                                    ' Same authorization prompt as in the PNP branch; only a True
                                    ' Globales.Autorizado keeps the loop going.
                                    If (Frm_Autorizacion.Created = False) Then
                                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                        Frm_Autorizacion.Caso = "REIMPRIMEZ"
                                        Frm_Autorizacion.lbl_Permiso.Text = "REIMPRIMIR CORTE Z"
                                        Frm_Autorizacion.ShowDialog()
                                        Frm_Autorizacion.TopMost = True
                                    Else
                                        Frm_Autorizacion.BringToFront()
                                        Frm_Autorizacion.Caso = "REIMPRIMEZ"
                                        Frm_Autorizacion.lbl_Permiso.Text = "REIMPRIMIR CORTE Z"
                                        Frm_Autorizacion.TopMost = True
                                    End If
                                    ' On a grant the flag goes back to False and the port is
                                    ' closed. The next pass also closes it at the top before
                                    ' reopening, and any exception from that second close is
                                    ' swallowed.
                                    If Globales.Autorizado Then
                                        Globales.Autorizado = False
                                        ImpresionHKA.CerrarPuertoFHKA()
                                    Else
                                        ImpresionHKA.CerrarPuertoFHKA()
                                        Exit Do
                                    End If
                                End If
                            End If
                        End If
                    Else
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_Guardar.Enabled = True
                        ' Port failure ends the loop with the button re-enabled and no CerrarZ.
                        FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & Globales.ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                        Exit Do
                    End If
                Loop
            Case UCase("VMAX")
                Globales.Show_Progress(msg_processing, 30)
                Btn_Guardar.Enabled = False
                Do While True
                    Try
                        ' As in the HKA branch, any exception from closing the port is ignored so
                        ' the open below always runs.
                        ImpresionVMAX.CerrarpuertoVMAX()
                    Catch ex As Exception
                    End Try
                    ' AbrirpuertoVMAX signals success with 0; any other value is treated as a
                    ' failed open.
                    If ImpresionVMAX.AbrirpuertoVMAX(ConfigCaja.PuertoImpresora) = 0 Then

                        Dim strError As String = ""
                        Dim err As Integer = 0
                        ' ValidarStatus returns 0 when the printer is ready. Any other code is
                        ' turned into text by ValoresEstados, and the method exits with the port
                        ' closed before any Z cut is attempted.
                        err = ImpresionVMAX.ValidarStatus()
                        If err <> 0 Then
                            strError = ImpresionVMAX.ValoresEstados(err)
                            Try
                                Globales.CerrarSplashRobusto()
                            Catch
                            End Try
                            FrmMensaje_SoloAceptar.Show("Error en Impresora Fiscal:" & vbNewLine & strError, "Información del sistema")
                            ImpresionVMAX.CerrarpuertoVMAX()
                            Btn_Guardar.Enabled = True
                            Exit Sub
                        End If


                        ' CorteZVMAX also signals success with 0; any nonzero result goes to the
                        ' SI/NO question below.
                        If ImpresionVMAX.CorteZVMAX(ConfigCaja.PuertoImpresora) = 0 Then

                            If CerrarCaja Then
                                If CerrarZ() Then
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch
                                    End Try
                                Else
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch
                                    End Try
                                    Btn_Guardar.Enabled = True
                                    Exit Sub
                                End If
                            End If

                            FrmMensaje_SoloAceptar.Show("Reporte Z impreso correctamente", "Información del Sistema")
                            Exit Do
                        Else
                            Try
                                Globales.CerrarSplashRobusto()
                            Catch
                            End Try
                            Btn_Guardar.Enabled = True
                            If (FrmMensaje_AceptarCancelar.Show("¿Se imprimió él documento?", "Información del Sistema", "SI", "NO") = DialogResult.OK) Then
                                ' SI counts as printed: the port is closed, then CerrarZ runs if
                                ' CerrarCaja is set.
                                ImpresionVMAX.CerrarpuertoVMAX()
                                If CerrarCaja Then
                                    If CerrarZ() Then
                                        Try
                                            Globales.CerrarSplashRobusto()
                                        Catch
                                        End Try
                                    Else
                                        Try
                                            Globales.CerrarSplashRobusto()
                                        Catch
                                        End Try
                                        Btn_Guardar.Enabled = True
                                        Exit Sub
                                    End If
                                End If
                                FrmMensaje_SoloAceptar.Show("Reporte Z impreso correctamente", "Información del Sistema")
                                Exit Do
                            Else
                                If (Frm_Autorizacion.Created = False) Then
                                    Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                    Frm_Autorizacion.Caso = "REIMPRIMEZ"
                                    Frm_Autorizacion.lbl_Permiso.Text = "REIMPRIMIR CORTE Z"
                                    Frm_Autorizacion.ShowDialog()
                                    Frm_Autorizacion.TopMost = True
                                Else
                                    Frm_Autorizacion.BringToFront()
                                    Frm_Autorizacion.Caso = "REIMPRIMEZ"
                                    Frm_Autorizacion.lbl_Permiso.Text = "REIMPRIMIR CORTE Z"
                                    Frm_Autorizacion.TopMost = True
                                End If
                                ' A grant resets the flag, closes the port and repeats the loop,
                                ' which closes it once more and reopens it before validating
                                ' status again.
                                If Globales.Autorizado Then
                                    Globales.Autorizado = False
                                    ImpresionVMAX.CerrarpuertoVMAX()
                                Else
                                    ImpresionVMAX.CerrarpuertoVMAX()
                                    Exit Do
                                End If
                            End If
                        End If

                    Else
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_Guardar.Enabled = True
                        ' Unlike the other branches, this message reads the port from ConfigCaja
                        ' directly rather than through Globales.
                        FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                        Exit Do
                    End If
                Loop
            ' No printing is done for this model. With CerrarCaja False, only the splash is shown
            ' and then closed at the end, and Btn_Guardar stays disabled.
            Case UCase("TORBEVO")
                Globales.Show_Progress(msg_processing, 30)
                Btn_Guardar.Enabled = False

                'no se implementa

                If CerrarCaja Then
                    If CerrarZ() Then
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch
                        End Try
                    Else
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_Guardar.Enabled = True
                        Exit Sub
                    End If
                End If
            Case UCase("BemaTech")
                Globales.Show_Progress(msg_processing, 30)
                Btn_Guardar.Enabled = False
                Do While True
                    Try
                        ' Closes any open BemaTech port first and ignores errors from doing so.
                        ImpresionBemaTech.CerrarPuertoBemaTech()
                    Catch ex As Exception
                    End Try
                    If ImpresionBemaTech.AbrirPuertoBemaTech(ConfigCaja.PuertoImpresora) Then
                        Dim Mensaje As String = ""
                        Dim CodError As Integer = 0
                        ' CorteZ_BemeTech takes no port argument and works on the port opened just
                        ' above. On success, the port is closed before CerrarZ runs.
                        If ImpresionBemaTech.CorteZ_BemeTech() = True Then

                            ImpresionBemaTech.CerrarPuertoBemaTech()

                            If CerrarCaja Then
                                If CerrarZ() Then
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch
                                    End Try
                                Else
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch
                                    End Try
                                    Btn_Guardar.Enabled = True
                                    Exit Sub
                                End If
                            End If
                            FrmMensaje_SoloAceptar.Show("Reporte Z impreso correctamente", "Información del Sistema")
                            Exit Do
                        Else
                            Try
                                Globales.CerrarSplashRobusto()
                            Catch
                            End Try
                            Btn_Guardar.Enabled = True
                            ' The same SI/NO check as the other models; on SI the port is closed
                            ' and the flow follows the success path.
                            If (FrmMensaje_AceptarCancelar.Show("¿Se imprimió él documento?", "Información del Sistema", "SI", "NO") = DialogResult.OK) Then
                                ImpresionBemaTech.CerrarPuertoBemaTech()

                                If CerrarCaja Then
                                    If CerrarZ() Then
                                        Try
                                            Globales.CerrarSplashRobusto()
                                        Catch
                                        End Try
                                    Else
                                        Try
                                            Globales.CerrarSplashRobusto()
                                        Catch
                                        End Try
                                        Btn_Guardar.Enabled = True
                                        Exit Sub
                                    End If
                                End If

                                FrmMensaje_SoloAceptar.Show("Reporte Z impreso correctamente", "Información del Sistema")
                                Exit Do
                            Else
                                If (Frm_Autorizacion.Created = False) Then
                                    Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                    Frm_Autorizacion.Caso = "REIMPRIMEZ"
                                    Frm_Autorizacion.lbl_Permiso.Text = "REIMPRIMIR CORTE Z"
                                    Frm_Autorizacion.ShowDialog()
                                    Frm_Autorizacion.TopMost = True
                                Else
                                    Frm_Autorizacion.BringToFront()
                                    Frm_Autorizacion.Caso = "REIMPRIMEZ"
                                    Frm_Autorizacion.lbl_Permiso.Text = "REIMPRIMIR CORTE Z"
                                    Frm_Autorizacion.TopMost = True
                                End If

                                ' Granted reprints reset the flag, close the port and loop back to
                                ' reopen it; a refusal closes the port and ends the loop with no
                                ' success message.
                                If Globales.Autorizado Then
                                    Globales.Autorizado = False
                                    ImpresionBemaTech.CerrarPuertoBemaTech()
                                Else
                                    ImpresionBemaTech.CerrarPuertoBemaTech()
                                    Exit Do
                                End If
                            End If
                        End If
                    Else
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_Guardar.Enabled = True
                        FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & Globales.ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                        Exit Do
                    End If
                Loop

            ' This branch opens no port, so no path here has a port to close.
            Case UCase("AEG")
                Globales.Show_Progress(msg_processing, 30)
                Btn_Guardar.Enabled = False
                Do While True
                    ' A False status ends the method quietly: the splash is closed and Btn_Guardar
                    ' re-enabled, with no message shown here and no CerrarZ.
                    If ImpresionAEG.ValidarStatus() Then
                        ' CorteZ_AEG runs only after ValidarStatus returned True; True leads to
                        ' CerrarZ, False to the SI/NO question.
                        If ImpresionAEG.CorteZ_AEG() = True Then
                            If CerrarCaja Then
                                If CerrarZ() Then
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch
                                    End Try
                                Else
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch
                                    End Try
                                    Btn_Guardar.Enabled = True
                                    Exit Sub
                                End If
                            End If
                            FrmMensaje_SoloAceptar.Show("Reporte Z impreso correctamente", "Información del Sistema")
                            Exit Do
                        Else
                            Try
                                Globales.CerrarSplashRobusto()
                            Catch
                            End Try
                            Btn_Guardar.Enabled = True
                            If (FrmMensaje_AceptarCancelar.Show("¿Se imprimió él documento?", "Información del Sistema", "SI", "NO") = DialogResult.OK) Then
                                If CerrarCaja Then
                                    If CerrarZ() Then
                                        Try
                                            Globales.CerrarSplashRobusto()
                                        Catch
                                        End Try
                                    Else
                                        Try
                                            Globales.CerrarSplashRobusto()
                                        Catch
                                        End Try
                                        Btn_Guardar.Enabled = True
                                        Exit Sub
                                    End If
                                End If
                                FrmMensaje_SoloAceptar.Show("Reporte Z impreso correctamente", "Información del Sistema")
                                Exit Do
                            Else
                                If (Frm_Autorizacion.Created = False) Then
                                    Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                    Frm_Autorizacion.Caso = "REIMPRIMEZ"
                                    Frm_Autorizacion.lbl_Permiso.Text = "REIMPRIMIR CORTE Z"
                                    Frm_Autorizacion.ShowDialog()
                                    Frm_Autorizacion.TopMost = True
                                Else
                                    Frm_Autorizacion.BringToFront()
                                    Frm_Autorizacion.Caso = "REIMPRIMEZ"
                                    Frm_Autorizacion.lbl_Permiso.Text = "REIMPRIMIR CORTE Z"
                                    Frm_Autorizacion.TopMost = True
                                End If
                                ' A grant resets the flag and repeats the loop, which runs
                                ' ValidarStatus and CorteZ_AEG again from the start.
                                If Globales.Autorizado Then
                                    Globales.Autorizado = False
                                Else
                                    Exit Do
                                End If
                            End If
                        End If
                    Else
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_Guardar.Enabled = True
                        Exit Sub
                    End If
                Loop
            ' This model sends no Z command. It only runs CerrarZ when CerrarCaja is True and
            ' shows no success message. With CerrarCaja False, only the splash appears, and
            ' Btn_Guardar stays disabled.
            Case UCase("Ticket")
                Globales.Show_Progress(msg_processing, 30)
                Btn_Guardar.Enabled = False
                If CerrarCaja Then
                    If CerrarZ() Then
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch
                        End Try
                    Else
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_Guardar.Enabled = True
                        Exit Sub
                    End If
                End If
            ' Behaves exactly like the Ticket branch: no Z command, only CerrarZ when CerrarCaja
            ' is True.
            Case UCase("PrinterX")
                Globales.Show_Progress(msg_processing, 30)
                Btn_Guardar.Enabled = False
                If CerrarCaja Then
                    If CerrarZ() Then
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch
                        End Try
                    Else
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_Guardar.Enabled = True
                        Exit Sub
                    End If
                End If
            ' Same flow as Ticket and PrinterX.
            Case UCase("FormaLibre")
                Globales.Show_Progress(msg_processing, 30)
                Btn_Guardar.Enabled = False
                If CerrarCaja Then
                    If CerrarZ() Then
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch
                        End Try
                    Else
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_Guardar.Enabled = True
                        Exit Sub
                    End If
                End If
            ' Same flow as the other models that send no Z command; a False from CerrarZ
            ' re-enables Btn_Guardar and returns early.
            Case UCase("Factura Elect")
                Globales.Show_Progress(msg_processing, 30)
                Btn_Guardar.Enabled = False
                If CerrarCaja Then
                    If CerrarZ() Then
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch
                        End Try
                    Else
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_Guardar.Enabled = True
                        Exit Sub
                    End If
                End If
        End Select
        ' Runs after every Exit Do, after the branches without a loop, and when no model matched.
        ' The splash may already be closed by then, and any exception from closing it again is
        ' swallowed.
        Try
            Globales.CerrarSplashRobusto()
        Catch
        End Try
    End Sub

End Class
