' Issues a credit note through whichever fiscal printer, ticket printer, report layout or
' electronic-invoicing service the till is configured for, then stores it with GuardarNotaCredito.
' One function branches on the configured printer model, and for some models on a sub-model, and
' hands the shared DatosNotaCredito data set to the matching device or service library. The
' branches that use a port usually run in this order: close any leftover port, open it, check
' status, print, close it, then save. A successful save closes the splash, re-enables the buttons,
' clears the controls, and closes Frm_Opciones and this form. Failures re-enable buttons and
' usually show a message, leaving the form open.
Imports System.Drawing.Printing
Imports System.Math
Imports System.Net.NetworkInformation
Imports CrystalDecisions.CrystalReports.Engine
Imports Newtonsoft.Json.Linq
Partial Public Class Frm_NotaCredito
    Inherits Form

    ''' <summary>
    ''' Returns True only after GuardarNotaCredito has succeeded and Me.Close has run. No False
    ''' return closes the form, so the operator can try again. MontoAFavorUSD, MontoAFavor and
    ''' Anulado play no part in printing and are passed unchanged to GuardarNotaCredito. The note's
    ''' content comes from the form-level DatosNotaCredito. Several branches write into it before
    ''' saving: the fiscal number, control number, currency or electronic-invoice identifiers.
    ''' </summary>
    Private Function ImprimirFiscal(MontoAFavorUSD As Decimal, MontoAFavor As Decimal, Anulado As Boolean) As Boolean
        ' Both sides are upper-cased, so the configured model matches whatever its letter case;
        ' for example "vmax" selects the VMAX branch. A model that matches no case falls to Case
        ' Else and returns False with no message.
        Select Case UCase(Globales.ConfigCaja.ModeloImpresora)
            Case UCase("Desarrollos PNP")
                ' The PNP print is retried only when the operator says the document did not print
                ' and then obtains authorization. Each pass reopens the port because the port is
                ' closed at the bottom of the pass.
                Do
                    If ImpresionPNP.AbrirpuertoPNP(Globales.ConfigCaja.PuertoImpresora) Then
                        ' Impreso can later be forced True by the operator's confirmation, so it
                        ' means "treated as printed" rather than only the device's own answer.
                        Dim Impreso As Boolean = ImpresionPNP.ImprimirNotaCreditoPNP(DatosNotaCredito)
                        If Impreso Then
                            ImpresionPNP.CerrarpuertoPNP()
                        Else
                            ' Closing the splash is wrapped in an empty Try/Catch throughout this
                            ' function. A failure there therefore never stops the buttons from
                            ' being re-enabled or the result from being returned.
                            Try
                                Globales.CerrarSplashRobusto()
                            Catch
                            End Try
                            ' The buttons are re-enabled before the question, so the form is
                            ' usable again whatever the answer.
                            Btn_guardar.Enabled = True
                            Btn_borrar.Enabled = True
                            Btn_Cancelar.Enabled = True
                            ' A failure reported by the printer does not prove nothing came out.
                            ' Answering OK treats the note as printed and goes on to save it
                            ' instead of printing it again.
                            If FrmMensaje_AceptarCancelar.Show("¿SE IMPRIMIÒ EL DOCUMENTO?", "Información del Sistema", "Aceptar", "Cancelar") = DialogResult.OK Then
                                ImpresionPNP.CerrarpuertoPNP()
                                Impreso = True
                            Else
                                ' Cancel asks for authorization to retry. If the authorization
                                ' form has not been created, it is shown modally and execution
                                ' waits here until it closes. If it already exists, it is only
                                ' reconfigured and brought forward, and Autorizado is read at
                                ' once.
                                If Not Frm_Autorizacion.Created Then
                                    Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                    Frm_Autorizacion.Caso = "REIMPRIMENC"
                                    Frm_Autorizacion.lbl_Permiso.Text = "REINTENTAR IMPRESION DE NOTA DE CREDITO"
                                    ' With Cancel disabled and the control box removed, the
                                    ' authorization form's own flow is the only way to close it.
                                    Frm_Autorizacion.Btn_Cancelar.Enabled = False
                                    Frm_Autorizacion.ControlBox = False
                                    Frm_Autorizacion.ShowDialog()
                                    Frm_Autorizacion.TopMost = True
                                Else
                                    Frm_Autorizacion.BringToFront()
                                    Frm_Autorizacion.Caso = "REIMPRIMENC"
                                    Frm_Autorizacion.lbl_Permiso.Text = "REINTENTAR IMPRESION DE NOTA DE CREDITO"
                                    Frm_Autorizacion.Btn_Cancelar.Enabled = False
                                    Frm_Autorizacion.ControlBox = False
                                    Frm_Autorizacion.TopMost = True
                                End If
                                ' Autorizado is form state read after the dialog. It is reset to
                                ' False so the next failure needs a fresh authorization, and the
                                ' loop runs again. Without authorization the loop ends and the
                                ' function returns False at the bottom.
                                If Autorizado Then
                                    Autorizado = False
                                Else
                                    Exit Do
                                End If
                            End If
                        End If
                        ' Reached with either a device success or the operator's confirmation.
                        ' With neither, and with authorization granted, control skips to the port
                        ' close and the next pass.
                        If Impreso Then
                            If GuardarNotaCredito(MontoAFavorUSD, MontoAFavor, Anulado) Then
                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch
                                End Try
                                Btn_guardar.Enabled = True
                                Btn_borrar.Enabled = True
                                Btn_Cancelar.Enabled = True
                                ' Success cleanup runs in this order: splash, buttons, form
                                ' controls, the options form, then this form. True is returned
                                ' after Me.Close.
                                LimpiarControles()
                                Frm_Opciones.Close()
                                Me.Close()
                                Return True
                            Else
                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch
                                End Try
                                ' When saving fails after a successful print, only the save button
                                ' is re-enabled, so the operator can retry the save without
                                ' printing again.
                                Btn_guardar.Enabled = True
                                Return False
                            End If
                        End If
                    Else
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_guardar.Enabled = True
                        Btn_borrar.Enabled = True
                        Btn_Cancelar.Enabled = True
                        ' A port that cannot be opened ends the attempt at once, with nothing
                        ' printed or saved.
                        FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & Globales.ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                        Return False
                    End If
                    ' Closing the port here means each retry reopens it from a closed state.
                    ImpresionPNP.CerrarpuertoPNP()
                Loop
                ' Reached only through Exit Do, meaning the print failed, the operator said it did
                ' not print, and no authorization was given.
                ImpresionPNP.CerrarpuertoPNP()
                Return False

            Case UCase("Factory HKA")
                ' Sub-models listed in ModelosHKAComandoOld, compared upper-cased, go through
                ' ImpresionHKA_ComandosOLD; every other HKA sub-model uses ImpresionHKA. Both
                ' branches run the same sequence of steps.
                If Not ModelosHKAComandoOld.Contains(UCase(Globales.ConfigCaja.SudModeloImpresora)) Then
                    Try
                        ' The port is closed first, with any error ignored, so a port left open by
                        ' an earlier attempt does not make the open below fail.
                        ImpresionHKA.CerrarPuertoFHKA()
                    Catch ex As Exception
                    End Try
                    If ImpresionHKA.AbrirPuertoFHKA(Globales.ConfigCaja.PuertoImpresora) Then
                        Dim P1 As Integer = 0
                        Dim P2 As Integer = 0
                        Dim msjerr As String = ""

                        ' P1 and P2 start at zero and are passed to ValidarStatus and then to
                        ' ErrorPrinter, which builds the text shown to the operator. A failed
                        ' status check closes the port and returns False before anything is
                        ' printed.
                        If Not ImpresionHKA.ValidarStatus(P1, P2) Then
                            msjerr = ImpresionHKA.ErrorPrinter(P1, P2)
                            Try
                                Globales.CerrarSplashRobusto()
                            Catch
                            End Try
                            Btn_guardar.Enabled = True
                            Btn_borrar.Enabled = True
                            Btn_Cancelar.Enabled = True
                            FrmMensaje_SoloAceptar.Show("Error en Impresora Fiscal:" & vbCrLf & msjerr, "Información del sistema")
                            ImpresionHKA.CerrarPuertoFHKA()
                            Return False
                        End If

                        ' The port is closed right after a successful print and before saving, so
                        ' it is released even when GuardarNotaCredito fails.
                        If ImpresionHKA.ImprimirNotaCreditoFHKA(DatosNotaCredito) Then
                            ImpresionHKA.CerrarPuertoFHKA()
                            If GuardarNotaCredito(MontoAFavorUSD, MontoAFavor, Anulado) Then
                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch
                                End Try
                                Btn_guardar.Enabled = True
                                Btn_borrar.Enabled = True
                                Btn_Cancelar.Enabled = True
                                LimpiarControles()
                                Frm_Opciones.Close()
                                Me.Close()
                                Return True
                            Else
                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch
                                End Try
                                Btn_guardar.Enabled = True
                                Return False
                            End If
                        Else
                            Try
                                Globales.CerrarSplashRobusto()
                            Catch
                            End Try
                            Btn_guardar.Enabled = True
                            Btn_borrar.Enabled = True
                            Btn_Cancelar.Enabled = True
                            ' A failed print closes the port and returns False without saving, and
                            ' all three buttons are usable again for another attempt.
                            FrmMensaje_SoloAceptar.Show("Error imprimiendo nota de crédito, por favor verifique", "Información del Sistema")
                            ImpresionHKA.CerrarPuertoFHKA()
                            Return False
                        End If

                    Else
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_guardar.Enabled = True
                        Btn_borrar.Enabled = True
                        Btn_Cancelar.Enabled = True
                        FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & Globales.ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                        Return False
                    End If
                Else
                    ' Same sequence as the branch above, using the older command-set library.
                    Try
                        ImpresionHKA_ComandosOLD.CerrarPuertoFHKA()
                    Catch ex As Exception
                    End Try
                    If ImpresionHKA_ComandosOLD.AbrirPuertoFHKA(Globales.ConfigCaja.PuertoImpresora) Then
                        Dim P1 As Integer = 0
                        Dim P2 As Integer = 0
                        Dim msjerr As String = ""

                        If Not ImpresionHKA_ComandosOLD.ValidarStatus(P1, P2) Then
                            msjerr = ImpresionHKA_ComandosOLD.ErrorPrinter(P1, P2)
                            Try
                                Globales.CerrarSplashRobusto()
                            Catch
                            End Try
                            Btn_guardar.Enabled = True
                            Btn_borrar.Enabled = True
                            Btn_Cancelar.Enabled = True
                            FrmMensaje_SoloAceptar.Show("Error en Impresora Fiscal:" & vbCrLf & msjerr, "Información del sistema")
                            ImpresionHKA_ComandosOLD.CerrarPuertoFHKA()
                            Return False
                        End If

                        If ImpresionHKA_ComandosOLD.ImprimirNotaCreditoFHKA(DatosNotaCredito) Then
                            ImpresionHKA_ComandosOLD.CerrarPuertoFHKA()
                            If GuardarNotaCredito(MontoAFavorUSD, MontoAFavor, Anulado) Then
                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch
                                End Try
                                Btn_guardar.Enabled = True
                                Btn_borrar.Enabled = True
                                Btn_Cancelar.Enabled = True
                                LimpiarControles()
                                Frm_Opciones.Close()
                                Me.Close()
                                Return True
                            Else
                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch
                                End Try
                                Btn_guardar.Enabled = True
                                Return False
                            End If
                        Else
                            Try
                                Globales.CerrarSplashRobusto()
                            Catch
                            End Try
                            Btn_guardar.Enabled = True
                            Btn_borrar.Enabled = True
                            Btn_Cancelar.Enabled = True
                            FrmMensaje_SoloAceptar.Show("Error imprimiendo nota de crédito, por favor verifique", "Información del Sistema")
                            ImpresionHKA_ComandosOLD.CerrarPuertoFHKA()
                            Return False
                        End If

                    Else
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_guardar.Enabled = True
                        Btn_borrar.Enabled = True
                        Btn_Cancelar.Enabled = True
                        FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & Globales.ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                        Return False
                    End If
                End If

            ' VMAX runs the same steps as HKA, but its open and print calls return integers
            ' instead of Booleans.
            Case UCase("VMAX")
                Try
                    ImpresionVMAX.CerrarpuertoVMAX()
                Catch ex As Exception
                End Try
                ' AbrirpuertoVMAX signals success with 0; any other value is treated as a failed
                ' open.
                If ImpresionVMAX.AbrirpuertoVMAX(Globales.ConfigCaja.PuertoImpresora) = 0 Then
                    Dim msjerr As String = ""
                    Dim estado As Integer = 0
                    estado = ImpresionVMAX.ValidarStatus() 'verificamos que la impresora este lista para imprimir.
                    ' A nonzero status is turned into text by ValoresEstados. On this path only
                    ' the save button is re-enabled before the port is closed and False returned.
                    If estado <> 0 Then
                        msjerr = ImpresionVMAX.ValoresEstados(estado)

                        Try
                            Globales.CerrarSplashRobusto()
                        Catch
                        End Try
                        FrmMensaje_SoloAceptar.Show("Error en Impresora Fiscal:" & vbCrLf & msjerr, "Información del sistema")
                        Btn_guardar.Enabled = True
                        ImpresionVMAX.CerrarpuertoVMAX()
                        Return False
                    End If
                    ' ImprimirNotaCreditoVMAX also returns 0 on success; any other value leads to
                    ' the print error message and no save.
                    If ImpresionVMAX.ImprimirNotaCreditoVMAX(DatosNotaCredito) = 0 Then
                        ImpresionVMAX.CerrarpuertoVMAX()
                        If GuardarNotaCredito(MontoAFavorUSD, MontoAFavor, Anulado) Then
                            Try
                                Globales.CerrarSplashRobusto()
                            Catch
                            End Try
                            Btn_guardar.Enabled = True
                            Btn_borrar.Enabled = True
                            Btn_Cancelar.Enabled = True
                            LimpiarControles()
                            Frm_Opciones.Close()
                            Me.Close()
                            Return True
                        Else
                            Try
                                Globales.CerrarSplashRobusto()
                            Catch
                            End Try
                            Btn_guardar.Enabled = True
                            Return False
                        End If
                    Else
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_guardar.Enabled = True
                        Btn_borrar.Enabled = True
                        Btn_Cancelar.Enabled = True
                        FrmMensaje_SoloAceptar.Show("Error imprimiendo nota de crédito, por favor verifique", "Información del Sistema")
                        ImpresionVMAX.CerrarpuertoVMAX()
                        Return False
                    End If
                Else
                    Try
                        Globales.CerrarSplashRobusto()
                    Catch
                    End Try
                    Btn_guardar.Enabled = True
                    Btn_borrar.Enabled = True
                    Btn_Cancelar.Enabled = True
                    FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & Globales.ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                    Return False
                End If

            Case UCase("TORBEVO")
                ' For TORBEVO the operator is told the option is unavailable, and nothing is
                ' printed or saved.
                FrmMensaje_SoloAceptar.Show("Esta opción no se encuentra disponible para esta impresora", "Informacion del sistema")
                Return False
            Case UCase("BemaTech")
                Dim MsgError As String
                Try
                    ImpresionBemaTech.CerrarPuertoBemaTech()
                Catch ex As Exception
                End Try
                ' BemaTech adds steps after printing. The fiscal number held in the note's header
                ' is shown and copied into the related data before saving.
                If ImpresionBemaTech.AbrirPuertoBemaTech(Globales.ConfigCaja.PuertoImpresora) Then
                    Dim strpaso As String = ""
                    Dim RportStatus As Integer = 0
                    Dim bytestatus As Byte
                    If ImpresionBemaTech.ImprimirNotaCreditoBemeTech(DatosNotaCredito) Then
                        Try
                            ' The cash drawer is opened after a successful print. Its result and
                            ' any exception are ignored, so a drawer problem never blocks saving
                            ' the note.
                            If ImpresionBemaTech.AbrirGavetaBemaTech() then
                            Else

                            End If
                        Catch
                        End Try
                        ImpresionBemaTech.CerrarPuertoBemaTech()
                        ' NumTicketFiscal is read from the first HDR row only after the print,
                        ' then shown on the label and copied into the rows below.
                        Lbl_NumNCFiscal.Text = DatosNotaCredito.Tables("HDR").Rows(0).Item("NumTicketFiscal")

                        ' The loop count comes from DatosNotaCredito's LINE table, but the rows
                        ' written are DatosFactura's LINE rows at the same indices, so
                        ' DatosFactura needs at least as many LINE rows. For example, 3 note lines
                        ' write NumNotaCredito into DatosFactura rows 0, 1 and 2.
                        For I = 0 To DatosNotaCredito.Tables("LINE").Rows.Count - 1
                            DatosFactura.Tables("LINE").Rows(I).Item("NumNotaCredito") = DatosNotaCredito.Tables("HDR").Rows(0).Item("NumTicketFiscal")
                        Next

                        ' An empty DatosReIntegro is skipped by the table-count guard. Otherwise
                        ' every HDR row, and below every row of the table at index 1, receives the
                        ' same fiscal number in NumNCFiscal.
                        If DatosReIntegro.Tables.Count > 0 Then
                            If DatosReIntegro.Tables("HDR").Rows.Count > 0 Then
                                For i As Integer = 0 To DatosReIntegro.Tables("HDR").Rows.Count - 1
                                    DatosReIntegro.Tables("HDR").Rows(i).Item("NumNCFiscal") = DatosNotaCredito.Tables("HDR").Rows(0).Item("NumTicketFiscal")
                                Next
                            End If

                            ' The second table is reached by position, so DatosReIntegro must hold
                            ' at least two tables whenever it holds any.
                            If DatosReIntegro.Tables(1).Rows.Count > 0 Then
                                For i As Integer = 0 To DatosReIntegro.Tables(1).Rows.Count - 1
                                    DatosReIntegro.Tables(1).Rows(i).Item("NumNCFiscal") = DatosNotaCredito.Tables("HDR").Rows(0).Item("NumTicketFiscal")
                                Next
                            End If
                        End If

                        ' Saving comes after the copying, so the stored note, its lines and any
                        ' refund rows all carry the fiscal number.
                        If GuardarNotaCredito(MontoAFavorUSD, MontoAFavor, Anulado) Then
                            Try
                                Globales.CerrarSplashRobusto()
                            Catch
                            End Try

                            Btn_guardar.Enabled = True
                            Btn_borrar.Enabled = True
                            Btn_Cancelar.Enabled = True

                            LimpiarControles()
                            Frm_Opciones.Close()
                            Me.Close()
                            Return True
                        Else
                            Try
                                Globales.CerrarSplashRobusto()
                            Catch
                            End Try
                            Btn_guardar.Enabled = True
                            Return False
                        End If
                    Else
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_guardar.Enabled = True
                        Btn_borrar.Enabled = True
                        Btn_Cancelar.Enabled = True
                        ' Analisa_RetornoImpresora is called while the port is still open, and its
                        ' text is placed into the error message before the port is closed.
                        MsgError = ImpresionBemaTech.Analisa_RetornoImpresora()

                        FrmMensaje_SoloAceptar.Show(String.Format("Error imprimiendo nota de crédito. Error: {0},, por favor verifique", MsgError), "Información del Sistema")
                        ImpresionBemaTech.CerrarPuertoBemaTech()
                        Return False
                    End If
                Else
                    Try
                        Globales.CerrarSplashRobusto()
                    Catch
                    End Try
                    Btn_guardar.Enabled = True
                    Btn_borrar.Enabled = True
                    Btn_Cancelar.Enabled = True
                    FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & Globales.ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                    Return False
                End If
            ' AEG opens no port in this function. ValidarStatus alone decides whether the print is
            ' attempted.
            Case UCase("AEG")
                If ImpresionAEG.ValidarStatus Then
                    ' A successful AEG print goes straight to saving; a failed one shows the
                    ' generic print error and saves nothing.
                    If ImpresionAEG.ImprimirNotaCreditoAEG(DatosNotaCredito) Then
                        If GuardarNotaCredito(MontoAFavorUSD, MontoAFavor, Anulado) Then
                            Try
                                Globales.CerrarSplashRobusto()
                            Catch
                            End Try
                            Btn_guardar.Enabled = True
                            Btn_borrar.Enabled = True
                            Btn_Cancelar.Enabled = True
                            LimpiarControles()
                            Frm_Opciones.Close()
                            Me.Close()
                            Return True
                        Else
                            Try
                                Globales.CerrarSplashRobusto()
                            Catch
                            End Try
                            Btn_guardar.Enabled = True
                            Return False
                        End If
                    Else
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_guardar.Enabled = True
                        Btn_borrar.Enabled = True
                        Btn_Cancelar.Enabled = True
                        FrmMensaje_SoloAceptar.Show("Error imprimiendo nota de crédito, por favor verifique", "Información del Sistema")
                        Return False
                    End If
                Else
                    ' A failed AEG status check returns False without a message. KeyPreview is set
                    ' so the form receives key events before its controls.
                    Try
                        Globales.CerrarSplashRobusto()
                    Catch
                    End Try
                    Btn_guardar.Enabled = True
                    Btn_borrar.Enabled = True
                    Btn_Cancelar.Enabled = True
                    KeyPreview = True
                    Return False
                End If
            Case UCase("Ticket")
                ' Non-fiscal ticket printing goes through ImprimirArticulos with the ticket
                ' printer's configured document type; a True result leads to saving.
                If ImprimirArticulos(DatosNotaCredito, ConfigTickera.PrinterTipoDocumento) Then
                    If GuardarNotaCredito(MontoAFavorUSD, MontoAFavor, Anulado) Then
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_guardar.Enabled = True
                        Btn_borrar.Enabled = True
                        Btn_Cancelar.Enabled = True
                        LimpiarControles()
                        Frm_Opciones.Close()
                        Me.Close()
                        Return True
                    Else
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_guardar.Enabled = True
                        Return False
                    End If
                Else
                    Try
                        Globales.CerrarSplashRobusto()
                    Catch
                    End Try
                    Btn_guardar.Enabled = True
                    Btn_borrar.Enabled = True
                    Btn_Cancelar.Enabled = True
                    FrmMensaje_SoloAceptar.Show("Error imprimiendo nota de crédito, por favor verifique", "Información del Sistema")
                    Return False
                End If
            ' PrinterX renders the note through a report instead of a device library. The whole
            ' branch is inside Try, so any exception shows the generic print error and returns
            ' False.
            Case UCase("PrinterX")
                Try

                    ' Reporte names the layout and Data_Reporte and Data_Reporte1 hold the note's
                    ' data; all three are set before ReportsLaunch is created.
                    Reporte = "NotaCredito"
                    Data_Reporte = Nothing
                    Data_Reporte1 = Nothing
                    ' DataSet.Copy duplicates both structure and rows, so later edits to
                    ' DatosNotaCredito do not change what the report shows.
                    Data_Reporte = DatosNotaCredito.Copy()
                    Data_Reporte1 = DatosNotaCredito.Copy()

                    Dim div_impresion As New ReportsLaunch
                    If div_impresion.Created = False Then
                        ' With ImprimirDocAuto the report window opens modeless and the code
                        ' continues at once. Otherwise ShowDialog blocks until the window is
                        ' closed, and the form is then disposed.
                        If ConfigPOS.ImprimirDocAuto Then
                            div_impresion.Show()
                        Else
                            div_impresion.ShowDialog()
                            div_impresion.Dispose()
                            div_impresion = Nothing
                        End If
                    Else
                        div_impresion.Close()
                        If ConfigPOS.ImprimirDocAuto Then
                            div_impresion.Show()
                        Else
                            div_impresion.ShowDialog()
                            div_impresion.Dispose()
                            div_impresion = Nothing
                        End If
                    End If

                    Try
                        Globales.CerrarSplashRobusto()
                    Catch
                    End Try
                    ' This branch saves without asking whether the document printed; saving
                    ' follows directly after the report window.
                    If GuardarNotaCredito(MontoAFavorUSD, MontoAFavor, Anulado) Then
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_guardar.Enabled = True
                        Btn_borrar.Enabled = True
                        Btn_Cancelar.Enabled = True
                        LimpiarControles()
                        Frm_Opciones.Close()
                        Me.Close()
                        Return True
                    Else
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_guardar.Enabled = True
                        Return False
                    End If

                Catch ex As Exception
                    ' Any exception from launching the report or from saving lands here. The
                    ' buttons are restored and the generic error is shown.
                    Try
                        Globales.CerrarSplashRobusto()
                    Catch
                    End Try
                    Btn_guardar.Enabled = True
                    Btn_borrar.Enabled = True
                    Btn_Cancelar.Enabled = True
                    FrmMensaje_SoloAceptar.Show("Error imprimiendo nota de crédito, por favor verifique", "Información del Sistema")
                    Return False
                End Try
            ' FormaLibre prints on free-form paper. Each document needs a control number obtained
            ' through Ws for this till's CodCaja, plus the operator's confirmation that the sheet
            ' printed.
            Case UCase("FormaLibre")
                Try

                    ' The loop ends only through a Return or an exception. A number already
                    ' registered, or a Cancel answer to the print question, starts another pass
                    ' with a new number from GetNextNroControl.
                    Do
                        NControlNC = Ws.GetNextNroControl(Globales.ConfigCaja.CodCaja)

                        ' When the proposed number already belongs to a registered document,
                        ' UpdateCorrelativoCajaNroControl is called with the till and that number,
                        ' and the loop asks for another. The returned text is not examined.
                        If Ws.GetVerificarNcontrolDocRegistrado(NControlNC) Then
                            Dim res As String = Ws.UpdateCorrelativoCajaNroControl(Globales.ConfigCaja.CodCaja, NControlNC)
                        Else
                            'DEBE PEDIRLO
                            Globales.ContiuarEmisionNcontrol = False

                            ' The operator reviews or enters the control number in
                            ' Frm_SelcNumCorrelativo. The text box is prefilled with the proposed
                            ' number, limited to 25 characters and fully selected, and the cancel
                            ' button is hidden.
                            Dim FrmNcontrol As New Frm_SelcNumCorrelativo
                            If FrmNcontrol.Created = False Then
                                FrmNcontrol.StartPosition = FormStartPosition.CenterScreen
                                FrmNcontrol.TopMost = True
                                FrmNcontrol.Text = "Ingrese Numero de Control"
                                FrmNcontrol.txt_filtro.MaxLength = 25
                                FrmNcontrol.txt_filtro.Text = NControlNC
                                FrmNcontrol.Lbl_nombre.Text = "NControl"
                                FrmNcontrol.PermiteDecimal = False
                                FrmNcontrol.Caso = "NroControlNC"
                                FrmNcontrol.Label1.Text = "N Control"
                                FrmNcontrol.Btn_Cancelar.Visible = False
                                FrmNcontrol.txt_filtro.SelectAll()
                                FrmNcontrol.txt_filtro.Focus()
                                FrmNcontrol.ShowDialog()
                                FrmNcontrol.Dispose()
                            Else
                                FrmNcontrol.BringToFront()

                                FrmNcontrol.TopMost = True
                                FrmNcontrol.Text = "Ingrese Peso"
                                FrmNcontrol.txt_filtro.MaxLength = 25
                                FrmNcontrol.Lbl_nombre.Text = "NControl"
                                FrmNcontrol.PermiteDecimal = False
                                FrmNcontrol.Caso = "NroControlNC"
                                FrmNcontrol.Label1.Text = "N Control"
                                FrmNcontrol.Btn_Cancelar.Visible = False
                                FrmNcontrol.txt_filtro.SelectAll()
                                FrmNcontrol.txt_filtro.Focus()
                            End If

                            ' ContiuarEmisionNcontrol was set False before the dialog, so it is
                            ' True here only if the dialog set it. Otherwise the function returns
                            ' False with nothing printed or saved.
                            If Not ContiuarEmisionNcontrol Then
                                Return False
                            End If

                            ' Cleared again, so the flag starts from False on the next pass or the
                            ' next document.
                            ContiuarEmisionNcontrol = False

                            ' USD is the default currency. The value stamped into the header is
                            ' whatever MonedaFE holds after the selector returns.
                            Dim MonedaFE As String = "USD"
                            Dim FrmMoneda As New Frm_SelectorMonedaFormaLibre
                            If FrmMoneda.Created = False Then
                                FrmMoneda.StartPosition = FormStartPosition.CenterScreen
                                FrmMoneda.TopMost = True
                                FrmMoneda.Show(MonedaFE)
                                FrmMoneda.Dispose()
                            End If

                            ' AcceptChanges commits the currency before the note is copied for the
                            ' report and later saved.
                            DatosNotaCredito.Tables("HDR").Rows(0).Item("MonedaFE") = MonedaFE
                            DatosNotaCredito.AcceptChanges()

                            ' The chosen currency is also passed straight to the report window,
                            ' and the layout used is FormaLibre_NotaCredito.
                            Dim div_impresion As New ReportsLaunch
                            div_impresion.MonedaReporte = MonedaFE
                            Reporte = "FormaLibre_NotaCredito"
                            Data_Reporte = Nothing
                            Data_Reporte1 = Nothing
                            Data_Reporte = DatosNotaCredito.Copy()
                            Data_Reporte1 = DatosNotaCredito.Copy()
                            If div_impresion.Created = False Then
                                If ConfigPOS.ImprimirDocAuto Then
                                    div_impresion.Show()
                                Else
                                    div_impresion.ShowDialog()
                                    div_impresion.Dispose()
                                    div_impresion = Nothing
                                End If
                            Else
                                div_impresion.Close()
                                If ConfigPOS.ImprimirDocAuto Then
                                    div_impresion.Show()
                                Else
                                    div_impresion.ShowDialog()
                                    div_impresion.Dispose()
                                    div_impresion = Nothing
                                End If
                            End If

                            Try
                                Globales.CerrarSplashRobusto()
                            Catch
                            End Try
                            ' Only OK saves the note. Cancel falls through to the next loop pass,
                            ' which fetches a new control number and prints again.
                            If FrmMensaje_AceptarCancelar.Show("¿Se ha impreso el Documento correctamente?", "Información del Sistema", "Aceptar", "Cancelar") = DialogResult.OK Then
                                If GuardarNotaCredito(MontoAFavorUSD, MontoAFavor, Anulado) Then
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch
                                    End Try
                                    Btn_guardar.Enabled = True
                                    Btn_borrar.Enabled = True
                                    Btn_Cancelar.Enabled = True
                                    LimpiarControles()
                                    Frm_Opciones.Close()
                                    Me.Close()
                                    Return True
                                Else
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch
                                    End Try
                                    Btn_guardar.Enabled = True
                                    Return False
                                End If
                            End If
                        End If

                    Loop

                Catch ex As Exception
                    ' Exceptions from the web service, the dialogs, the report or the save all end
                    ' here with the generic error and restored buttons.
                    Try
                        Globales.CerrarSplashRobusto()
                    Catch
                    End Try
                    Btn_guardar.Enabled = True
                    Btn_borrar.Enabled = True
                    Btn_Cancelar.Enabled = True
                    FrmMensaje_SoloAceptar.Show("Error imprimiendo nota de crédito, por favor verifique", "Información del Sistema")
                    Return False
                End Try
            ' Electronic invoicing sends the note to a service chosen by SudModeloImpresora
            ' instead of printing it. FHKA ELECT and unknown sub-models return False without a
            ' message.
            Case UCase("Factura Elect")
                Select Case UCase(Globales.ConfigCaja.SudModeloImpresora)
                    Case UCase("NOVUS")
                        ' NOVUS runs in this order: choose currency, commit Cobros, choose a
                        ' digital format, then submit. The first row of the returned table reports
                        ' the outcome.
                        Dim MonedaFE As String = "USD"
                        Dim FrmMoneda As New Frm_SelectorMonedaFormaLibre
                        If FrmMoneda.Created = False Then
                            FrmMoneda.StartPosition = FormStartPosition.CenterScreen
                            FrmMoneda.TopMost = True
                            FrmMoneda.Show(MonedaFE)
                            FrmMoneda.Dispose()
                        End If

                        DatosNotaCredito.Tables("HDR").Rows(0).Item("MonedaFE") = MonedaFE
                        DatosNotaCredito.AcceptChanges()

                        ' Pending changes in Cobros are committed before the document is sent.
                        Cobros.AcceptChanges()

                        ' The format selector is opened with the argument "1" and disposed as soon
                        ' as Show returns.
                        Dim FrmFormatoDig As New Frm_SelectorFormatoDigital
                        If FrmFormatoDig.Created = False Then
                            FrmFormatoDig.StartPosition = FormStartPosition.CenterScreen
                            FrmFormatoDig.TopMost = True
                            FrmFormatoDig.Show("1")
                            FrmFormatoDig.Dispose()
                        End If

                        Dim dtrespfe As DataTable
                        ' The returned table must have a row 0, which carries success and either
                        ' numerodocumento or ERROR.
                        dtrespfe = FacturaElectronicaNOVUS.CrearDocumentoElectNovus(DatosNotaCredito, 3, Nothing, Nothing)
                        If dtrespfe.Rows(0).Item("success") = True Then

                            If DatosNotaCredito.Tables.Count > 0 Then
                                If DatosNotaCredito.Tables("HDR").Rows.Count > 0 Then
                                    ' The service's document number becomes the note's NroControl,
                                    ' and EnviadoFactElect marks it as sent. Both are committed
                                    ' before saving.
                                    DatosNotaCredito.Tables("HDR").Rows(0).Item("NroControl") = dtrespfe.Rows(0).Item("numerodocumento")
                                    DatosNotaCredito.Tables("HDR").Rows(0).Item("EnviadoFactElect") = True
                                    DatosNotaCredito.AcceptChanges()
                                End If
                            End If

                            If GuardarNotaCredito(MontoAFavorUSD, MontoAFavor, Anulado) Then
                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch
                                End Try
                                Btn_guardar.Enabled = True
                                Btn_borrar.Enabled = True
                                Btn_Cancelar.Enabled = True
                                LimpiarControles()
                                Frm_Opciones.Close()
                                Me.Close()
                                Return True
                            Else
                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch
                                End Try
                                Btn_guardar.Enabled = True
                                Return False
                            End If
                        Else
                            'Error en envío FE
                            Dim MsjErrorEnvioFE As String = "No se puede resolver el nombre remoto:"
                            Dim ErrorDeConexion As Boolean = False
                            Dim drNvFe_err As DataRow

                            ' Every error row is scanned. A single row containing the
                            ' name-resolution text marks the failure as a connection problem. Like
                            ' with "*" on both sides works as a substring test. The text matches
                            ' only the prefix, so a name-resolution failure for any host counts
                            ' as a connection problem.
                            For Each drNvFe_err In dtrespfe.Rows()
                                If drNvFe_err("ERROR").ToString Like "*" & MsjErrorEnvioFE & "*" Then
                                    ErrorDeConexion = True
                                End If
                            Next

                            If ErrorDeConexion Then

                                ' On a connection error the operator may save the note anyway.
                                ' NroControl and EnviadoFactElect are then left unchanged, because
                                ' they are set only on success.
                                If FrmMensaje_AceptarCancelar.Show("Error en Conexión ¿Desea continuar?", "Información del Sistema", "Aceptar", "Cancelar") = DialogResult.OK Then
                                    If GuardarNotaCredito(MontoAFavorUSD, MontoAFavor, Anulado) Then
                                        ' This path differs from the normal success path: it
                                        ' clears AplicaIGTFNC and disposes the form, but does not
                                        ' call LimpiarControles or close Frm_Opciones.
                                        AplicaIGTFNC = False
                                        Me.Close()
                                        MyBase.Dispose()
                                        Return True
                                    Else
                                        Try
                                            Globales.CerrarSplashRobusto()
                                        Catch
                                        End Try
                                        Btn_guardar.Enabled = True
                                        Me.KeyPreview = True
                                        Return False
                                    End If
                                End If
                            End If

                            ' Reached for errors that are not connection errors, and when the
                            ' operator declines to continue after one. The message shows the first
                            ' row's ERROR text.
                            Try
                                Globales.CerrarSplashRobusto()
                            Catch
                            End Try
                            Btn_guardar.Enabled = True
                            Btn_borrar.Enabled = True
                            Btn_Cancelar.Enabled = True
                            FrmMensaje_SoloAceptar.Show(String.Format("Error enviando nota de crédito: {0}", dtrespfe.Rows(0).Item("ERROR")), "Información del Sistema")
                            Return False
                        End If

                    ' UNIDIGITAL sends the note together with Cobros and the type "NC". The
                    ' response DataSet reports acceptance in a "result" table and problems in an
                    ' "Error" table.
                    Case UCase("UNIDIGITAL")
                        Dim MonedaFE As String = "USD"
                        Dim FrmMoneda As New Frm_SelectorMonedaFormaLibre
                        If FrmMoneda.Created = False Then
                            FrmMoneda.StartPosition = FormStartPosition.CenterScreen
                            FrmMoneda.TopMost = True
                            FrmMoneda.Show(MonedaFE)
                            FrmMoneda.Dispose()
                        End If

                        DatosNotaCredito.Tables("HDR").Rows(0).Item("MonedaFE") = MonedaFE
                        DatosNotaCredito.AcceptChanges()

                        Dim CadenaxmlNC As String

                        Dim dt As DataSet
                        dt = FacturaElectronicaUNIDIGITAL.CrearDocumentoElect(DatosNotaCredito, Cobros, "NC")

                        ' Acceptance needs a "result" table with at least one row. The first row's
                        ' result value is stored as strongId, and EnviadoFactElect is set before
                        ' saving.
                        If dt.Tables.Contains("result") Then

                            If dt.Tables("result").Rows.Count > 0 Then

                                If DatosNotaCredito.Tables.Count > 0 Then
                                    If DatosNotaCredito.Tables("HDR").Rows.Count > 0 Then
                                        DatosNotaCredito.Tables("HDR").Rows(0).Item("strongId") = dt.Tables("result").Rows(0).Item("result")
                                        DatosNotaCredito.Tables("HDR").Rows(0).Item("EnviadoFactElect") = True
                                    End If
                                    DatosNotaCredito.AcceptChanges()
                                End If

                                If GuardarNotaCredito(MontoAFavorUSD, MontoAFavor, Anulado) Then
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch
                                    End Try
                                    Btn_guardar.Enabled = True
                                    Btn_borrar.Enabled = True
                                    Btn_Cancelar.Enabled = True
                                    LimpiarControles()
                                    Frm_Opciones.Close()
                                    Me.Close()
                                    Return True
                                Else
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch
                                    End Try
                                    Btn_guardar.Enabled = True
                                    Return False
                                End If

                            Else
                                ' An empty result table is handled like a missing one: every Error
                                ' message is tested for the name-resolution text.
                                Dim MsjErrorEnvioFE As String = "No se puede resolver el nombre remoto:"
                                Dim ErrorDeConexion As Boolean = False
                                Dim drNvFe_err As DataRow

                                ' The response must contain an "Error" table here. Its first row's
                                ' message is also the text shown for non-connection errors.
                                For Each drNvFe_err In dt.Tables("Error").Rows()
                                    If drNvFe_err("message").ToString Like "*" & MsjErrorEnvioFE & "*" Then
                                        ErrorDeConexion = True
                                    End If
                                Next

                                If ErrorDeConexion Then

                                    ' Unlike NOVUS, declining after a connection error here
                                    ' returns False at once instead of showing the error text.
                                    If FrmMensaje_AceptarCancelar.Show("Error en Conexión ¿Desea continuar?", "Información del Sistema", "Aceptar", "Cancelar") = DialogResult.OK Then
                                        If GuardarNotaCredito(MontoAFavorUSD, MontoAFavor, Anulado) Then
                                            AplicaIGTFNC = False
                                            Me.Close()
                                            MyBase.Dispose()
                                            Return True
                                        Else
                                            Try
                                                Globales.CerrarSplashRobusto()
                                            Catch
                                            End Try
                                            Btn_guardar.Enabled = True
                                            Me.KeyPreview = True
                                            Return False
                                        End If
                                    Else
                                        Try
                                            Globales.CerrarSplashRobusto()
                                        Catch
                                        End Try
                                        Btn_guardar.Enabled = True
                                        Me.KeyPreview = True
                                        Return False
                                    End If
                                Else
                                    ' RestaurarBotonesNotaCredito restores the buttons on this
                                    ' path in place of the inline re-enabling used elsewhere.
                                    RestaurarBotonesNotaCredito()
                                    FrmMensaje_SoloAceptar.Show(dt.Tables("Error").Rows(0)("message"), "Información del Sitema")
                                    Return False
                                End If

                            End If

                        Else
                            ' No "result" table at all: the same connection check as above runs on
                            ' the Error table.
                            Dim MsjErrorEnvioFE As String = "No se puede resolver el nombre remoto:"
                            Dim ErrorDeConexion As Boolean = False
                            Dim drNvFe_err As DataRow

                            For Each drNvFe_err In dt.Tables("Error").Rows()
                                If drNvFe_err("message").ToString Like "*" & MsjErrorEnvioFE & "*" Then
                                    ErrorDeConexion = True
                                End If
                            Next

                            ' Every outcome of this connection-error block returns, so the lines
                            ' after it run only when no error row matched.
                            If ErrorDeConexion Then

                                If FrmMensaje_AceptarCancelar.Show("Error en Conexión ¿Desea continuar?", "Información del Sistema", "Aceptar", "Cancelar") = DialogResult.OK Then
                                    If GuardarNotaCredito(MontoAFavorUSD, MontoAFavor, Anulado) Then
                                        AplicaIGTFNC = False
                                        Me.Close()
                                        MyBase.Dispose()
                                        Return True
                                    Else
                                        Try
                                            Globales.CerrarSplashRobusto()
                                        Catch
                                        End Try
                                        Btn_guardar.Enabled = True
                                        Me.KeyPreview = True
                                        Return False
                                    End If
                                Else
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch
                                    End Try
                                    Btn_guardar.Enabled = True
                                    Me.KeyPreview = True
                                    Return False
                                End If
                            Else
                                'Error xml sin nodos
                            End If

                            ' Shows the first Error message when no row matched the connection
                            ' text.
                            RestaurarBotonesNotaCredito()
                            FrmMensaje_SoloAceptar.Show(dt.Tables("Error").Rows(0)("message"), "Información del Sitema")
                            Return False
                        End If
                    ' FHKA ELECT is recognised but returns False, with nothing sent and no
                    ' message.
                    Case UCase("FHKA ELECT")
                        Return False
                    Case Else
                        Return False

                End Select
            ' An unrecognised printer model does nothing and returns False.
            Case Else
                Return False
        End Select
    End Function

End Class
