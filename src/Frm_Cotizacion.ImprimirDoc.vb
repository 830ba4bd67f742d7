' Prints a quotation DataSet on the printer set up for the cash register. It prints either on a
' fiscal printer through a helper for that printer model, or as a ticket through a modal print
' form. The voucher printer type chooses the mode first. In fiscal mode the printer model then
' chooses the helper, which is used in an open-port, print, close-port order. Failures are shown
' in message boxes rather than thrown, and the splash screen is closed with its errors ignored,
' either before an early exit or once printing is done.
Imports DevComponents.DotNetBar
Imports KLK_ComponentesVisuales
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports System.Security.Cryptography

Partial Public Class Frm_Cotizacion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Datos goes unchanged to the fiscal helpers, while the ticket path gives the form a copy of
    ''' it.
    ''' </summary>
    Public Sub ImprimirDoc(Datos As DataSet)
        Try
            Dim PrintMode As String = ""
            ' Trim and ToUpper make the match case-insensitive, so " fiscal " and "2" both select
            ' Fiscal mode; an empty or unknown type leaves the method at once, with no printing,
            ' no message and no splash close.
            Select Case Globales.ConfigCaja.TipoImpresoraVoucher.Trim.ToUpper()
                Case "1", "2", "Fiscal".ToUpper
                    PrintMode = "Fiscal"
                Case "3", "4", "Ticket".ToUpper
                    PrintMode = "Ticket"
                Case Else
                    Exit Sub
            End Select
            ' In Fiscal mode, a model name that matches none of the cases below prints nothing and
            ' falls through to the final splash close.
            If UCase(PrintMode) = UCase("Fiscal") Then
                Select Case UCase(Globales.ConfigCaja.ModeloImpresora)
                    Case UCase("Factory HKA")
                        ' Closing first clears a port that may still be open from an earlier
                        ' print; the exception is ignored because the port may simply not be open.
                        Try : ImpresionHKA.CerrarPuertoFHKA() : Catch ex As Exception : End Try
                        If ImpresionHKA.AbrirPuertoFHKA(Globales.ConfigCaja.PuertoImpresora) = True Then
                            Dim Registro As Integer = 0
                            Dim Codigo As Integer = 0
                            Dim Message_Error As String = ""
                            Dim ImpresionFact As Boolean
                            ' Registro and Codigo go to both ValidarStatus and ErrorPrinter, and
                            ' ErrorPrinter builds the message shown when the status check fails
                            ' from them.
                            If ImpresionHKA.ValidarStatus(Registro, Codigo) = True Then
                                ImpresionFact = ImpresionHKA.ImprimirCotizacionHKA(Datos)
                                If ImpresionFact = False Then
                                    FrmMensaje_SoloAceptar.Show("Ha ocurrido un error al intentar imprimir Cotización", "Información del Sistema")
                                End If
                                ' Once the status check has passed, the port is closed whether or
                                ' not the print succeeded.
                                ImpresionHKA.CerrarPuertoFHKA()
                            Else
                                Message_Error = ImpresionHKA.ErrorPrinter(Registro, Codigo)
                                Try
                                    CerrarSplashRobusto()
                                Catch
                                End Try
                                FrmMensaje_SoloAceptar.Show("Error en Impresora Fiscal: " & vbNewLine & Message_Error, "Información del sistema")
                                ImpresionHKA.CerrarPuertoFHKA()
                                Exit Sub
                            End If
                        Else
                            Try
                                CerrarSplashRobusto()
                            Catch
                            End Try
                            FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                            Exit Sub
                        End If
                    Case UCase("VMAX")
                        Try : ImpresionVMAX.CerrarpuertoVMAX() : Catch ex As Exception : End Try
                        ' A successful VMAX open is reported as 0 rather than True; on any other
                        ' value nothing is printed and no message is shown.
                        If ImpresionVMAX.AbrirpuertoVMAX(Globales.ConfigCaja.PuertoImpresora) = 0 Then
                            If ImpresionVMAX.ImprimirCotizacion(Datos) = True Then
                                ImpresionVMAX.CerrarpuertoVMAX()
                            Else
                                FrmMensaje_SoloAceptar.Show("Error Imprimiendo Cotización, por favor verifique", msg_app_error)
                                ImpresionVMAX.CerrarpuertoVMAX()
                            End If
                        End If
                    Case UCase("Desarrollos PNP")
                        ' Repeats the open and print until one of three exits: the print succeeds,
                        ' the port cannot be opened (silently), or the user confirms the page came
                        ' out; any other answer closes the port and retries.
                        Do While True
                            If ImpresionPNP.AbrirpuertoPNP(Globales.ConfigCaja.PuertoImpresora) Then
                                If ImpresionPNP.ImprimirCotizacionPNP(Datos) Then
                                    ImpresionPNP.CerrarpuertoPNP()
                                    Exit Do
                                Else
                                    ' A result of 1 from the dialog counts as confirmation and
                                    ' ends the loop.
                                    If FrmMensaje_AceptarCancelar.Show("¿SE IMPRIMIÓ CORRECTAMENTE?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                                        ImpresionPNP.CerrarpuertoPNP()
                                        Exit Do
                                    Else
                                        ImpresionPNP.CerrarpuertoPNP()
                                    End If
                                End If
                            Else
                                Exit Do
                            End If
                        Loop
                    Case UCase("TORBEVO")
                    Case UCase("BemaTech")
                        Try : ImpresionBemaTech.CerrarPuertoBemaTech() : Catch ex As Exception : End Try
                        If ImpresionBemaTech.AbrirPuertoBemaTech(Globales.ConfigCaja.PuertoImpresora) = True Then
                            If ImpresionBemaTech.ImprimirCotizacion(Datos) = True Then
                                ImpresionBemaTech.CerrarPuertoBemaTech()
                            Else
                                FrmMensaje_SoloAceptar.Show("Error Imprimiendo Cotización, por favor verifique", msg_app_error)
                                ImpresionBemaTech.CerrarPuertoBemaTech()
                            End If
                        Else
                            Try
                                CerrarSplashRobusto()
                            Catch
                            End Try
                            FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                            Exit Sub
                        End If
                    ' No port is opened or closed here for AEG; only the result of the print call
                    ' is checked.
                    Case UCase("AEG")
                        If ImpresionAEG.ImprimirCotizacionAEG(Datos) = True Then
                            Try
                                CerrarSplashRobusto()
                            Catch
                            End Try
                        Else
                            Try
                                CerrarSplashRobusto()
                            Catch
                            End Try
                            FrmMensaje_SoloAceptar.Show("Error Imprimiendo Cotización, por favor verifique", msg_app_error)
                            ' On failure the save button and key preview are switched back on
                            ' before leaving.
                            Btn_Guardar.Enabled = True
                            Me.KeyPreview = True
                            Exit Sub
                        End If
                End Select
            ElseIf UCase(PrintMode) = UCase("Ticket") Then
                Try
                    Using frmticket As New Frm_PrintDocTicket
                    ' DataSet.Copy gives the ticket form its own structure and data, so changes it
                    ' makes do not reach Datos.
                    frmticket.DatosImpresion = Datos.Copy
                    frmticket.Caso = "Cotizacion"
                    frmticket.tempMensajeVoucher = ""
                    frmticket.TopMost = True
                    frmticket.StartPosition = FormStartPosition.Manual
                    Dim wa = Screen.GetWorkingArea(Me)
                    ' Places the form 5 pixels left of the working area and flush with its bottom;
                    ' with Left 0, Bottom 1040 and a height of 400 it opens at (-5, 640).
                    frmticket.Location = New Point(wa.Left - 5, wa.Bottom - frmticket.Height)
                    frmticket.ShowDialog()
                    End Using
                Catch ex As Exception
                    FrmMensaje_SoloAceptar.Show("Error Imprimiendo Cotización, por favor verifique", msg_app_error)
                End Try
            End If
            ' Every path that did not exit early reaches this point, so the splash is closed after
            ' printing has finished or has failed with only a message.
            Try
                CerrarSplashRobusto()
            Catch
            End Try
        Catch ex As Exception
            ' Any exception the inner blocks do not handle ends up here, and its text comes from
            ' Err.Description.
            FrmMensaje_SoloAceptar.Show("Error Imprimiendo Cotización: " & Err.Description, msg_app_error)
        End Try
    End Sub

End Class
