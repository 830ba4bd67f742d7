' Turns the current sale in Frm_Main.DatosFactura into a printed or electronically issued invoice,
' then saves it through GuardarFactura. ImprimirFiscal picks a branch from the configured printer
' model. The fiscal-printer branches talk to their driver, print, optionally print a copy, print a
' donation ticket when one was given, and only then save, close and dispose the form. Most failure
' exits call EliminarIGTFasumido when CobrarIGTF is N, close the splash screen, re-enable
' Btn_guardar and KeyPreview, and return False. The shared fields FacturaImpresa, Autorizado,
' AplicaIGTFNC, BaseIGTFNC, Data_Reporte and Reporte carry state between these steps and the rest
' of the form.
Imports System.Net.Http
Imports Newtonsoft.Json
Imports MailKit.Net.Smtp
Imports MimeKit
Imports System.Drawing.Imaging
Imports QRCoder

Partial Public Class Frm_Pago
    Inherits System.Windows.Forms.Form

#Region "FRONT Encapsula calculos para Back"
    ''' <summary>
    ''' Returns True only when GuardarFactura succeeded. By then AplicaIGTFNC has been cleared and
    ''' this form has already been closed and disposed, so nothing on the form should be touched
    ''' after a True result. Every other outcome returns False. RetornoEtiqueta is set to True only
    ''' on the authorised reprint path of the PNP, newer HKA and AEG branches, and is otherwise left
    ''' as the caller passed it. It is the only signal that separates that case from a plain
    ''' failure.
    ''' </summary>
    Private Function ImprimirFiscal(ByRef RetornoEtiqueta As Boolean) As Boolean
        ' Both sides are upper-cased, so the comparison ignores case: a configured model of
        ' 'factory hka' becomes 'FACTORY HKA' and takes the same branch as 'Factory HKA'. A model
        ' that matches none of the cases reaches the outer Case Else and returns False without any
        ' message.
        Dim NombreImpresora As String = UCase(ConfigCaja.ModeloImpresora)
        Select Case NombreImpresora

            ' In the PNP path the port is opened directly, with no preliminary close such as the
            ' HKA, VMAX and BemaTech branches make, and with no status check before printing. A
            ' print failure here leads to the operator question loop below rather than to a plain
            ' error message.
            Case UCase("Desarrollos PNP")
                If ImpresionPNP.AbrirpuertoPNP(ConfigCaja.PuertoImpresora) Then
                    ' AcceptChanges marks every row of DatosFactura and Cobros as Unchanged before
                    ' the driver reads them, so the data that is printed and later saved carries
                    ' no pending row states.
                    Frm_Main.DatosFactura.AcceptChanges()
                    Cobros.AcceptChanges()
                    If ImpresionPNP.ImprimirFacturaPNP(Frm_Main.DatosFactura) Then
                        ' The port is closed as soon as the invoice is printed, so the optional
                        ' copy below opens its own connection and the port is released whether or
                        ' not a copy is wanted.
                        ImpresionPNP.CerrarpuertoPNP()
' Siguiente is reached in two ways: by a successful print and by the GoTo from the authorised
' 'yes, it printed' confirmation below. Everything from here on treats the invoice as printed: it
' sets FacturaImpresa, then goes on to the copy, the donation ticket and the save.
Siguiente:
                        FacturaImpresa = True
                        ' The copy is requested with the fiscal number stored under
                        ' NumTicketFiscal in HDR row 0. Its result only chooses between two
                        ' branches that both close the port. A port that fails to reopen just
                        ' skips the copy, so a failed copy does not change the flow.
                        If ConfigPOS.AutoImprimirCopiaDocFiscal Then
                            If ImpresionPNP.AbrirpuertoPNP(ConfigCaja.PuertoImpresora) Then
                                If ImpresionPNP.ReImprimirFacturaPNP(Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("NumTicketFiscal")) Then
                                    ImpresionPNP.CerrarpuertoPNP()
                                Else
                                    ImpresionPNP.CerrarpuertoPNP()
                                End If
                            End If
                        End If
                        ' A donation ticket is printed only when MontoDonativo in row 0 of
                        ' DT_ComentariosImpresora is above zero. For 0 nothing is printed; for
                        ' 2.50, ImprimirTicketDonacion receives 2.50 after CDec. It runs before
                        ' GuardarFactura, so the ticket is printed even if the save then fails.
                        If DT_ComentariosImpresora.Rows(0)("MontoDonativo") > 0 Then
                            ImprimirTicketDonacion(CDec(DT_ComentariosImpresora.Rows(0)("MontoDonativo")))
                        End If
                        ' On a successful save, AplicaIGTFNC and BaseIGTFNC are reset and the form
                        ' closes and disposes itself before returning True. A failed save returns
                        ' False even though the fiscal invoice is already printed, and
                        ' FacturaImpresa stays True.
                        If GuardarFactura() = True Then
                            AplicaIGTFNC = False
                            BaseIGTFNC = 0
                            Me.Close()
                            Me.Dispose()
                            Return True
                        Else
                            ' This is the failed-save exit. CobrarIGTF is upper-cased before the
                            ' test, so 'n' counts the same as 'N' and triggers EliminarIGTFasumido
                            ' before the splash is closed.
                            If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                                EliminarIGTFasumido()
                            End If
                            ' CerrarSplashRobusto is wrapped in an empty Catch throughout the
                            ' function, so any exception from closing the splash is discarded and
                            ' the exit path still reaches its Return.
                            Try
                                CerrarSplashRobusto()
                            Catch ex As Exception
                            End Try
                            Me.Btn_guardar.Enabled = True
                            Me.KeyPreview = True
                            Return False
                        End If
                    Else
                        ' The print call returned False. The splash is closed, and the operator
                        ' rather than the driver result decides what happens next, since the
                        ' question below asks whether the invoice printed correctly anyway.
                        Try
                            CerrarSplashRobusto()
                        Catch ex As Exception
                        End Try
' Reimprimir is the top of a loop. Each Cancelar on either confirmation below clears Autorizado
' and jumps back here to ask the first question again, so the flow leaves only through an accepted
' confirmation.
Reimprimir:
                        ' A result of 1 means Aceptar, which is the operator saying the invoice
                        ' did print. Any other result takes the Else branch, which leads to a
                        ' reprint.
                        If FrmMensaje_AceptarCancelar.Show("¿SE IMPRIMIÒ LA FACTURA CORRECTAMENTE?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                            ImpresionPNP.CerrarpuertoPNP()

                            ' This opens the authorisation dialog for case REIMPRIMEFA with
                            ' Btn_Cancelar disabled and no ControlBox. A form not yet created is
                            ' shown modally, so the code waits for it. An already created one is
                            ' only brought to the front and reconfigured, so execution continues
                            ' without waiting. Autorizado is read after this point, not set here.
                            If Not Frm_Autorizacion.Created Then
                                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                Frm_Autorizacion.Caso = "REIMPRIMEFA"
                                Frm_Autorizacion.lbl_Permiso.Text = "REINTENTAR IMPRESION FACTURA"
                                Frm_Autorizacion.Btn_Cancelar.Enabled = False
                                Frm_Autorizacion.ControlBox = False
                                Frm_Autorizacion.ShowDialog()
                                Frm_Autorizacion.TopMost = True
                            Else
                                Frm_Autorizacion.BringToFront()
                                Frm_Autorizacion.Caso = "REIMPRIMEFA"
                                Frm_Autorizacion.lbl_Permiso.Text = "REINTENTAR IMPRESION FACTURA"
                                Frm_Autorizacion.Btn_Cancelar.Enabled = False
                                Frm_Autorizacion.ControlBox = False
                                Frm_Autorizacion.TopMost = True
                            End If
                            ' This is the second confirmation for the 'printed' answer. Aceptar
                            ' with Autorizado True resumes at Siguiente. Aceptar with Autorizado
                            ' False falls past this block to the exit after it, which returns
                            ' False. Cancelar clears Autorizado and restarts at Reimprimir.
                            If FrmMensaje_AceptarCancelar.Show("¿Ha seleccionado (SI), se guardara la factura sin reimprimir la misma, esta acción es irreversible,
                                                   desea continuar?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                                If Autorizado = True Then
                                    Autorizado = False
                                    ImpresionPNP.CerrarpuertoPNP()
                                    ' Autorizado is cleared before the jump so the next
                                    ' authorisation check starts from False. The jump skips the
                                    ' print call entirely and resumes at FacturaImpresa = True.
                                    GoTo Siguiente
                                End If
                            Else
                                Autorizado = False
                                GoTo Reimprimir
                            End If
                        Else
                            ' For the 'not printed' answer, the same authorisation dialog is set
                            ' up as in the 'printed' branch.
                            If Not Frm_Autorizacion.Created Then
                                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                Frm_Autorizacion.Caso = "REIMPRIMEFA"
                                Frm_Autorizacion.lbl_Permiso.Text = "REINTENTAR IMPRESION FACTURA"
                                Frm_Autorizacion.Btn_Cancelar.Enabled = False
                                Frm_Autorizacion.ControlBox = False
                                Frm_Autorizacion.ShowDialog()
                                Frm_Autorizacion.TopMost = True
                            Else
                                Frm_Autorizacion.BringToFront()
                                Frm_Autorizacion.Caso = "REIMPRIMEFA"
                                Frm_Autorizacion.lbl_Permiso.Text = "REINTENTAR IMPRESION FACTURA"
                                Frm_Autorizacion.Btn_Cancelar.Enabled = False
                                Frm_Autorizacion.ControlBox = False
                                Frm_Autorizacion.TopMost = True
                            End If
                            ' This confirms a reprint. When authorised, the function does not
                            ' print again itself. It calls EliminarIGTFasumido if CobrarIGTF is N,
                            ' clears Autorizado, closes the port, and returns False with
                            ' RetornoEtiqueta set to True. Aceptar without authorisation falls to
                            ' the exit below; Cancelar loops back to Reimprimir.
                            If FrmMensaje_AceptarCancelar.Show("¿Ha seleccionado (NO), se reimprimira la factura, esta acción es irreversible, 
                                                   desea continuar?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                                If Autorizado = True Then
                                    If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                                        EliminarIGTFasumido()
                                    End If
                                    Autorizado = False
                                    ImpresionPNP.CerrarpuertoPNP()
                                    RetornoEtiqueta = True
                                    Return False
                                End If
                            Else
                                Autorizado = False
                                GoTo Reimprimir
                            End If
                        End If
                        ' Reached only when a confirmation was accepted but Autorizado was False.
                        ' This exit closes the port and re-enables the form, but it neither calls
                        ' EliminarIGTFasumido nor shows a message.
                        ImpresionPNP.CerrarpuertoPNP()
                        Me.Btn_guardar.Enabled = True
                        Me.KeyPreview = True
                        Return False
                    End If
                Else
                    ' The port could not be opened, so the print call is never reached. The
                    ' message names the configured port so the operator can check it.
                    If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                        EliminarIGTFasumido()
                    End If
                    Try
                        CerrarSplashRobusto()
                    Catch ex As Exception
                    End Try
                    Me.Btn_guardar.Enabled = True
                    FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                    Me.KeyPreview = True
                    Return False
                End If

            ' Factory HKA has two drivers, chosen by whether ModelosHKAComandoOld contains the
            ' upper-cased SudModeloImpresora. A listed sub-model uses ImpresionHKA_ComandosOLD
            ' below; any other uses ImpresionHKA.
            Case UCase("Factory HKA")
                If ModelosHKAComandoOld.Contains(UCase(ConfigCaja.SudModeloImpresora)) = False Then
                    Try
                        ' A port left open by an earlier attempt is closed first. The Try discards
                        ' any error from that close, so the open below starts from a closed port.
                        ImpresionHKA.CerrarPuertoFHKA() 'Try Cierre de puerto por si esta abierto
                    Catch ex As Exception
                    End Try
                    If ImpresionHKA.AbrirPuertoFHKA(ConfigCaja.PuertoImpresora) Then 'Abre puerto de Impresora
                        ' Status and Retorno start at 0. They are passed to ValidarStatus and then
                        ' to ErrorPrinter, which builds RetornoMsg from them. The same variables
                        ' are reused for the status check before the copy.
                        Dim Status As Integer = 0
                        Dim Retorno As Integer = 0
                        Dim RetornoMsg As String = ""
                        Frm_Main.DatosFactura.AcceptChanges()
                        ' The printer status is checked before anything is printed. A bad status
                        ' shows the driver's message and closes the port, and no invoice is
                        ' printed or saved.
                        If ImpresionHKA.ValidarStatus(Status, Retorno) = False Then
                            RetornoMsg = ImpresionHKA.ErrorPrinter(Status, Retorno)
                            If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                                EliminarIGTFasumido()
                            End If
                            Try
                                CerrarSplashRobusto()
                            Catch ex As Exception
                            End Try
                            FrmMensaje_SoloAceptar.Show("Error en Impresora Fiscal:" & vbNewLine & RetornoMsg, "Información del sistema")
                            Me.Btn_guardar.Enabled = True
                            ImpresionHKA.CerrarPuertoFHKA()
                            Me.KeyPreview = True
                            Return False
                        Else
                            ' DatosFactura is committed a second time here, and Cobros for the
                            ' first time in this branch, just before ImprimirFacturaFHKA reads
                            ' them.
                            Frm_Main.DatosFactura.AcceptChanges()
                            Cobros.AcceptChanges()
                            If ImpresionHKA.ImprimirFacturaFHKA(Frm_Main.DatosFactura) Then
                                ImpresionHKA.CerrarPuertoFHKA()
' Siguiente1 plays the same role as Siguiente in the PNP branch. It is entered after a successful
' print or from the authorised 'printed' confirmation.
Siguiente1:
                                FacturaImpresa = True
                                If ConfigPOS.AutoImprimirCopiaDocFiscal = True Then
                                    If ImpresionHKA.AbrirPuertoFHKA(ConfigCaja.PuertoImpresora) = True Then
                                        ' The copy is attempted only if the reopened printer
                                        ' reports a good status. Otherwise RetornoMsg is filled
                                        ' but not shown, the port is closed, and the flow carries
                                        ' on to the donation ticket and the save.
                                        If ImpresionHKA.ValidarStatus(Status, Retorno) = False Then
                                            RetornoMsg = ImpresionHKA.ErrorPrinter(Status, Retorno)
                                            ImpresionHKA.CerrarPuertoFHKA()
                                        Else
                                            If ImpresionHKA.ReImprimirFacturaFHKA(Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("NumTicketFiscal")) = True Then
                                                ImpresionHKA.CerrarPuertoFHKA()
                                            Else
                                                ImpresionHKA.CerrarPuertoFHKA()
                                            End If
                                        End If
                                    End If
                                End If
                                If DT_ComentariosImpresora.Rows(0)("MontoDonativo") > 0 Then
                                    ImprimirTicketDonacion(CDec(DT_ComentariosImpresora.Rows(0)("MontoDonativo")))
                                End If
                                If GuardarFactura() Then
                                    AplicaIGTFNC = False
                                    BaseIGTFNC = 0
                                    Me.Close()
                                    Me.Dispose()
                                    Return True
                                Else
                                    If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                                        EliminarIGTFasumido()
                                    End If
                                    Try
                                        CerrarSplashRobusto()
                                    Catch ex As Exception
                                    End Try
                                    Me.Btn_guardar.Enabled = True
                                    Me.KeyPreview = True
                                    Return False
                                End If
                            Else
                                Try
                                    CerrarSplashRobusto()
                                Catch ex As Exception
                                End Try
' This is the same operator loop as Reimprimir in the PNP branch, with the HKA port calls in place
' of the PNP ones.
Reimprimir1:
                                If FrmMensaje_AceptarCancelar.Show("¿SE IMPRIMIÒ LA FACTURA CORRECTAMENTE?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                                    ImpresionHKA.CerrarPuertoFHKA()

                                    If Not Frm_Autorizacion.Created Then
                                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                        Frm_Autorizacion.Caso = "REIMPRIMEFA"
                                        Frm_Autorizacion.lbl_Permiso.Text = "REINTENTAR IMPRESION FACTURA"
                                        Frm_Autorizacion.Btn_Cancelar.Enabled = False
                                        Frm_Autorizacion.ControlBox = False
                                        Frm_Autorizacion.ShowDialog()
                                        Frm_Autorizacion.TopMost = True
                                    Else
                                        Frm_Autorizacion.BringToFront()
                                        Frm_Autorizacion.Caso = "REIMPRIMEFA"
                                        Frm_Autorizacion.lbl_Permiso.Text = "REINTENTAR IMPRESION FACTURA"
                                        Frm_Autorizacion.Btn_Cancelar.Enabled = False
                                        Frm_Autorizacion.ControlBox = False
                                        Frm_Autorizacion.TopMost = True
                                    End If
                                    If FrmMensaje_AceptarCancelar.Show("¿Ha seleccionado (SI), se guardara la factura sin reimprimir la misma, esta acción es irreversible,
                                                   desea continuar?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                                        If Autorizado = True Then
                                            Autorizado = False
                                            ImpresionHKA.CerrarPuertoFHKA()
                                            ' Autorizado is cleared before jumping. The jump skips
                                            ' printing and resumes at FacturaImpresa = True, so
                                            ' the copy, donation ticket and save run as after a
                                            ' normal print.
                                            GoTo Siguiente1
                                        End If
                                    Else
                                        Autorizado = False
                                        GoTo Reimprimir1
                                    End If

                                Else
                                    If Not Frm_Autorizacion.Created Then
                                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                        Frm_Autorizacion.Caso = "REIMPRIMEFA"
                                        Frm_Autorizacion.lbl_Permiso.Text = "REINTENTAR IMPRESION FACTURA"
                                        Frm_Autorizacion.Btn_Cancelar.Enabled = False
                                        Frm_Autorizacion.ControlBox = False
                                        Frm_Autorizacion.ShowDialog()
                                        Frm_Autorizacion.TopMost = True
                                    Else
                                        Frm_Autorizacion.BringToFront()
                                        Frm_Autorizacion.Caso = "REIMPRIMEFA"
                                        Frm_Autorizacion.lbl_Permiso.Text = "REINTENTAR IMPRESION FACTURA"
                                        Frm_Autorizacion.Btn_Cancelar.Enabled = False
                                        Frm_Autorizacion.ControlBox = False
                                        Frm_Autorizacion.TopMost = True
                                    End If
                                    If FrmMensaje_AceptarCancelar.Show("¿Ha seleccionado (NO), se reimprimira la factura, esta acción es irreversible, 
                                                   desea continuar?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                                        If Autorizado = True Then
                                            If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                                                EliminarIGTFasumido()
                                            End If
                                            ' Unlike the PNP and AEG branches, this authorised
                                            ' reprint path calls AnularDocFiscalActualHKA while
                                            ' the port opened before printing is still open. It
                                            ' then closes the port and returns False with
                                            ' RetornoEtiqueta set.
                                            ImpresionHKA.AnularDocFiscalActualHKA()
                                            Autorizado = False
                                            ImpresionHKA.CerrarPuertoFHKA()
                                            RetornoEtiqueta = True
                                            Return False
                                        End If
                                    Else
                                        Autorizado = False
                                        GoTo Reimprimir1

                                    End If
                                End If
                                ' This is the exit for an accepted confirmation without
                                ' authorisation. The port is closed and False returned, without
                                ' calling EliminarIGTFasumido.
                                ImpresionHKA.CerrarPuertoFHKA()
                                Me.Btn_guardar.Enabled = True
                                Me.KeyPreview = True
                                Return False
                            End If
                        End If
                    Else
                        ' Opening the port failed on the newer HKA driver. The exit is the same as
                        ' for the other port-open failures.
                        If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                            EliminarIGTFasumido()
                        End If
                        Try
                            CerrarSplashRobusto()
                        Catch ex As Exception
                        End Try
                        FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                        Me.Btn_guardar.Enabled = True
                        Me.KeyPreview = True
                        Return False
                    End If
                Else

                    ' The older HKA command set follows the same close, open, status check and
                    ' print sequence. A print failure, however, ends in an error message rather
                    ' than the operator question loop, and no copy is printed afterwards.
                    Try
                        ImpresionHKA_ComandosOLD.CerrarPuertoFHKA() 'Try Cierre de puerto por si esta abierto
                    Catch ex As Exception
                    End Try
                    If ImpresionHKA_ComandosOLD.AbrirPuertoFHKA(ConfigCaja.PuertoImpresora) Then 'Abre puerto de Impresora
                        Dim Status As Integer = 0
                        Dim Retorno As Integer = 0
                        Dim RetornoMsg As String = ""
                        Frm_Main.DatosFactura.AcceptChanges()
                        If ImpresionHKA_ComandosOLD.ValidarStatus(Status, Retorno) = False Then
                            RetornoMsg = ImpresionHKA_ComandosOLD.ErrorPrinter(Status, Retorno)
                            If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                                EliminarIGTFasumido()
                            End If
                            Try
                                CerrarSplashRobusto()
                            Catch ex As Exception
                            End Try
                            FrmMensaje_SoloAceptar.Show("Error en Impresora Fiscal:" & vbNewLine & RetornoMsg, "Información del sistema")
                            Me.Btn_guardar.Enabled = True
                            ImpresionHKA_ComandosOLD.CerrarPuertoFHKA()
                            Me.KeyPreview = True
                            Return False
                        Else
                            Frm_Main.DatosFactura.AcceptChanges()
                            Cobros.AcceptChanges()
                            If ImpresionHKA_ComandosOLD.ImprimirFacturaFHKA(Frm_Main.DatosFactura) Then
                                ImpresionHKA_ComandosOLD.CerrarPuertoFHKA()
                                ' FacturaImpresa is set right after printing. This branch has no
                                ' copy step and goes straight to the donation ticket and the save.
                                FacturaImpresa = True
                                If DT_ComentariosImpresora.Rows(0)("MontoDonativo") > 0 Then
                                    ImprimirTicketDonacion(CDec(DT_ComentariosImpresora.Rows(0)("MontoDonativo")))
                                End If
                                If GuardarFactura() Then
                                    AplicaIGTFNC = False
                                    BaseIGTFNC = 0
                                    Me.Close()
                                    Me.Dispose()
                                    Return True
                                Else
                                    If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                                        EliminarIGTFasumido()
                                    End If
                                    Try
                                        CerrarSplashRobusto()
                                    Catch ex As Exception
                                    End Try
                                    Me.Btn_guardar.Enabled = True
                                    Me.KeyPreview = True
                                    Return False
                                End If
                            Else
                                ' Print failure on the older command set: no driver message is
                                ' read here, so a fixed text is shown and the port is closed after
                                ' it.
                                If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                                    EliminarIGTFasumido()
                                End If
                                Try
                                    CerrarSplashRobusto()
                                Catch ex As Exception
                                End Try
                                FrmMensaje_SoloAceptar.Show("Error imprimiendo factura fiscal, por favor verifique", "Información del Sistema")
                                Me.Btn_guardar.Enabled = True
                                ImpresionHKA_ComandosOLD.CerrarPuertoFHKA()
                                Me.KeyPreview = True
                                Return False
                            End If
                        End If
                    Else
                        If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                            EliminarIGTFasumido()
                        End If
                        Try
                            CerrarSplashRobusto()
                        Catch ex As Exception
                        End Try
                        FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                        Me.Btn_guardar.Enabled = True
                        Me.KeyPreview = True
                        Return False
                    End If

                End If

            ' VMAX calls return integer codes, where 0 means success for opening the port, for the
            ' status and for printing. The port is closed first inside a Try so the open starts
            ' from a closed port.
            Case UCase("VMAX")
                Try
                    ImpresionVMAX.CerrarpuertoVMAX() 'Try Cierre de puerto por si esta abierto
                Catch ex As Exception
                End Try
                If ImpresionVMAX.AbrirpuertoVMAX(ConfigCaja.PuertoImpresora) = 0 Then 'Abre puerto de Impresora
                    Dim Retorno As String = ""
                    Dim Status As Integer = 0
                    ' Only DatosFactura is committed in this branch. Cobros.AcceptChanges is not
                    ' called before ImprimirFacturaVMAX.
                    Frm_Main.DatosFactura.AcceptChanges()
                    Status = ImpresionVMAX.ValidarStatus
                    ' Any non-zero status is turned into text by ValoresEstados and shown, and the
                    ' port is closed without printing.
                    If Not Status = 0 Then
                        Retorno = ImpresionVMAX.ValoresEstados(Status)
                        If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                            EliminarIGTFasumido()
                        End If
                        Try
                            CerrarSplashRobusto()
                        Catch ex As Exception
                        End Try
                        FrmMensaje_SoloAceptar.Show("Error en Impresora Fiscal:" & vbNewLine & Retorno, "Información del sistema")
                        Me.Btn_guardar.Enabled = True
                        ImpresionVMAX.CerrarpuertoVMAX()
                        Me.KeyPreview = True
                        Return False
                    Else
                        If ImpresionVMAX.ImprimirFacturaVMAX(Frm_Main.DatosFactura) = 0 Then

                            ' The cash drawer is opened after a successful print. Both outcomes of
                            ' AbrirGavetaVMAX are empty and any exception is discarded, so a
                            ' drawer problem does not block the save.
                            Try
                                If ImpresionVMAX.AbrirGavetaVMAX(ConfigCaja.PuertoImpresora) = 0 Then

                                Else

                                End If
                            Catch ex As Exception
                            End Try
                            ' The port is closed after the drawer call and before FacturaImpresa
                            ' is set, so the copy below opens a fresh connection.
                            ImpresionVMAX.CerrarpuertoVMAX()
                            FacturaImpresa = True

                            If ConfigPOS.AutoImprimirCopiaDocFiscal Then
                                If ImpresionVMAX.AbrirpuertoVMAX(ConfigCaja.PuertoImpresora) = 0 Then
                                    ' status1 is a separate status read for the copy, and a
                                    ' non-zero value skips the copy without a message. The -1 test
                                    ' on ReImprimirFacturaVMAX only chooses between two branches
                                    ' that both close the port.
                                    Dim status1 As Integer = 0
                                    status1 = ImpresionVMAX.ValidarStatus
                                    If Not status1 = 0 Then
                                        Retorno = ImpresionVMAX.ValoresEstados(status1)
                                        ImpresionVMAX.CerrarpuertoVMAX()
                                    Else
                                        If ImpresionVMAX.ReImprimirFacturaVMAX(Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("NumTicketFiscal")) = -1 Then
                                            ImpresionVMAX.CerrarpuertoVMAX()
                                        Else
                                            ImpresionVMAX.CerrarpuertoVMAX()
                                        End If
                                    End If
                                End If
                            End If
                            If DT_ComentariosImpresora.Rows(0)("MontoDonativo") > 0 Then
                                ImprimirTicketDonacion(CDec(DT_ComentariosImpresora.Rows(0)("MontoDonativo")))
                            End If
                            If GuardarFactura() Then
                                AplicaIGTFNC = False
                                BaseIGTFNC = 0
                                Me.Close()
                                Me.Dispose()
                                Return True
                            Else
                                If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                                    EliminarIGTFasumido()
                                End If
                                Try
                                    CerrarSplashRobusto()
                                Catch ex As Exception
                                End Try
                                Me.Btn_guardar.Enabled = True
                                Me.KeyPreview = True
                                Return False
                            End If
                        Else
                            ' Print failure: ImprimirFacturaVMAX returned something other than 0.
                            ' A fixed message is shown, then the port is closed.
                            If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                                EliminarIGTFasumido()
                            End If
                            Try
                                CerrarSplashRobusto()
                            Catch ex As Exception
                            End Try
                            FrmMensaje_SoloAceptar.Show("Error imprimiendo factura fiscal, por favor verifique", "Información del Sistema")
                            Me.Btn_guardar.Enabled = True
                            ImpresionVMAX.CerrarpuertoVMAX()
                            Me.KeyPreview = True
                            Return False
                        End If
                    End If
                Else
                    If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                        EliminarIGTFasumido()
                    End If
                    Try
                        CerrarSplashRobusto()
                    Catch ex As Exception
                    End Try
                    FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                    Me.Btn_guardar.Enabled = True
                    Me.KeyPreview = True
                    Return False
                End If
            ' TORBEVO is not supported here. This exit shows a message and re-enables the form,
            ' but it neither closes the splash nor calls EliminarIGTFasumido.
            Case UCase("TORBEVO")
                FrmMensaje_SoloAceptar.Show("Esta opción no se encuentra disponible para esta impresora", "Informacion del sistema")
                Me.Btn_guardar.Enabled = True
                Me.KeyPreview = True
                Return False
            ' BemaTech calls return Boolean results, and the print call receives Cobros as well as
            ' DatosFactura. As with the other drivers, the port is closed first inside a Try.
            Case UCase("BemaTech")
                Try
                    ImpresionBemaTech.CerrarPuertoBemaTech() 'Try Cierre de puerto por si esta abierto
                Catch ex As Exception
                End Try
                If ImpresionBemaTech.AbrirPuertoBemaTech(ConfigCaja.PuertoImpresora) = True Then 'Abre puerto de Impresora
                    Dim Retorno = ImpresionBemaTech.Analisa_RetornoImpresora
                    Dim RetornoMsg As String = ""
                    Dim rangoMontoEfetivoRestante As Integer = 0
                    Frm_Main.DatosFactura.AcceptChanges()
                    ' Only DatosFactura is committed before ImprimirFacturaBemaTech; Cobros is
                    ' passed as it stands.
                    If ImpresionBemaTech.ImprimirFacturaBemaTech(Frm_Main.DatosFactura, Cobros) = True Then

                        ' The drawer is opened after printing. Both outcomes are empty and
                        ' exceptions are discarded, so the flow continues either way.
                        Try
                            If ImpresionBemaTech.AbrirGavetaBemaTech = True Then

                            Else

                            End If
                        Catch ex As Exception
                        End Try
                        ImpresionBemaTech.CerrarPuertoBemaTech()
                        FacturaImpresa = True
                        ' After printing, NumTicketFiscal from HDR row 0 is copied to the main
                        ' form label, to Cobros HDR row 0 when that table has a row, and to every
                        ' ReciboCobros LINE row. All of this happens before GuardarFactura runs.
                        ' For example, a fiscal number of 1234 ends up in the label and in each of
                        ' those rows.
                        Frm_Main.Lbl_NumFactFiscal.Text = Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("NumTicketFiscal")
                        If Cobros.Tables("HDR").Rows.Count > 0 Then
                            Cobros.Tables("HDR").Rows(0).Item("NumFactFiscal") = Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("NumTicketFiscal")
                        End If
                        ' The LINE rows take their value from the label's Text rather than from
                        ' HDR, so they receive the string form of the fiscal number. An empty LINE
                        ' table is skipped.
                        If ReciboCobros.Tables("LINE").Rows.Count > 0 Then
                            For Each Fila_empr As DataRow In ReciboCobros.Tables("LINE").Rows
                                Fila_empr("NumFactFiscal") = Frm_Main.Lbl_NumFactFiscal.Text
                            Next
                        End If

                        ' The copy here is an audit reprint keyed by NumDocConsPOS, not by the
                        ' fiscal number. DatosFactura is committed again first. A failed reprint
                        ' shows the driver's message but does not stop the donation ticket and the
                        ' save.
                        If ConfigPOS.AutoImprimirCopiaDocFiscal Then
                            If ImpresionBemaTech.AbrirPuertoBemaTech(ConfigCaja.PuertoImpresora) = True Then
                                Retorno = ImpresionBemaTech.Analisa_RetornoImpresora
                                Frm_Main.DatosFactura.AcceptChanges()
                                If ImpresionBemaTech.ReImprimirAuditoriaDocumento(Frm_Main.DatosFactura.Tables("HDR").Rows(0)("NumDocConsPOS")) = True Then
                                    ImpresionBemaTech.CerrarPuertoBemaTech()
                                Else
                                    RetornoMsg = ImpresionBemaTech.Analisa_RetornoImpresora
                                    FrmMensaje_SoloAceptar.Show(String.Format("Error Reimprimiendo factura fiscal. Error: {0}, por favor verifique", RetornoMsg), "Información del Sistema")
                                    ImpresionBemaTech.CerrarPuertoBemaTech()
                                End If
                            End If
                        End If

                        If DT_ComentariosImpresora.Rows(0)("MontoDonativo") > 0 Then
                            ImprimirTicketDonacion(CDec(DT_ComentariosImpresora.Rows(0)("MontoDonativo")))
                        End If
                        If GuardarFactura() Then
                            AplicaIGTFNC = False
                            BaseIGTFNC = 0
                            Me.Close()
                            Me.Dispose()
                            Return True
                        Else
                            If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                                EliminarIGTFasumido()
                            End If
                            Try
                                CerrarSplashRobusto()
                            Catch ex As Exception
                            End Try
                            ' This failed-save exit re-enables the save button and KeyPreview.
                            Me.Btn_guardar.Enabled = True
                            Me.KeyPreview = True
                            Return False
                        End If
                    Else
                        If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                            EliminarIGTFasumido()
                        End If
                        Try
                            CerrarSplashRobusto()
                        Catch ex As Exception
                        End Try
                        ' The driver's return is read after the failed print so the message
                        ' reflects that failure. The port is closed after the message call.
                        RetornoMsg = ImpresionBemaTech.Analisa_RetornoImpresora
                        FrmMensaje_SoloAceptar.Show(String.Format("Error imprimiendo factura fiscal. Error: {0}, por favor verifique", RetornoMsg), "Información del Sistema")
                        ImpresionBemaTech.CerrarPuertoBemaTech()
                        Me.Btn_guardar.Enabled = True
                        Me.KeyPreview = True
                        Return False
                    End If
                Else
                    If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                        EliminarIGTFasumido()
                    End If
                    Try
                        CerrarSplashRobusto()
                    Catch ex As Exception
                    End Try
                    FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                    Me.Btn_guardar.Enabled = True
                    Me.KeyPreview = True
                    Return False
                End If

            ' AEG has no port handling in this code. A failed ValidarStatus exits without a
            ' message and without EliminarIGTFasumido; it only closes the splash and re-enables
            ' the form.
            Case UCase("AEG")
                If ImpresionAEG.ValidarStatus() = False Then
                    Try
                        CerrarSplashRobusto()
                    Catch ex As Exception
                    End Try
                    Me.Btn_guardar.Enabled = True
                    Me.KeyPreview = True
                    Return False
                Else
                    ' ImprimirFacturaAEG reads DatosFactura and Cobros without a preceding
                    ' AcceptChanges in this branch.
                    If ImpresionAEG.ImprimirFacturaAEG(Frm_Main.DatosFactura, Cobros) Then
' Siguiente2 is entered after a successful print or from the authorised 'printed' confirmation, as
' in the PNP branch.
Siguiente2:
                        FacturaImpresa = True
                        If ConfigPOS.AutoImprimirCopiaDocFiscal Then
                            ' The copy is tried only when the status is good again. -1 is passed
                            ' to ReImprimirFacturaAEG instead of a document number, and its result
                            ' is ignored.
                            If ImpresionAEG.ValidarStatus() = True Then
                                ImpresionAEG.ReImprimirFacturaAEG(-1)
                            End If

                        End If
                        If DT_ComentariosImpresora.Rows(0)("MontoDonativo") > 0 Then
                            ImprimirTicketDonacion(CDec(DT_ComentariosImpresora.Rows(0)("MontoDonativo")))
                        End If
                        If GuardarFactura() Then
                            AplicaIGTFNC = False
                            BaseIGTFNC = 0
                            Me.Close()
                            Me.Dispose()
                            Return True
                        Else
                            If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                                EliminarIGTFasumido()
                            End If
                            Try
                                CerrarSplashRobusto()
                            Catch ex As Exception
                            End Try
                            Me.Btn_guardar.Enabled = True
                            Me.KeyPreview = True
                            Return False
                        End If
                    Else
                        Try
                            CerrarSplashRobusto()
                        Catch ex As Exception
                        End Try
' This is the same operator loop as in the PNP branch, without port calls.
Reimprimir2:
                        If FrmMensaje_AceptarCancelar.Show("¿SE IMPRIMIÒ LA FACTURA CORRECTAMENTE?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                            If Not Frm_Autorizacion.Created Then
                                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                Frm_Autorizacion.Caso = "REIMPRIMEFA"
                                Frm_Autorizacion.lbl_Permiso.Text = "REINTENTAR IMPRESION FACTURA"
                                Frm_Autorizacion.Btn_Cancelar.Enabled = False
                                Frm_Autorizacion.ControlBox = False
                                Frm_Autorizacion.ShowDialog()
                                Frm_Autorizacion.TopMost = True
                            Else
                                Frm_Autorizacion.BringToFront()
                                Frm_Autorizacion.Caso = "REIMPRIMEFA"
                                Frm_Autorizacion.lbl_Permiso.Text = "REINTENTAR IMPRESION FACTURA"
                                Frm_Autorizacion.Btn_Cancelar.Enabled = False
                                Frm_Autorizacion.ControlBox = False
                                Frm_Autorizacion.TopMost = True
                            End If
                            If FrmMensaje_AceptarCancelar.Show("¿Ha seleccionado (SI), se guardara la factura sin reimprimir la misma, esta acción es irreversible,
                                                   desea continuar?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                                If Autorizado = True Then
                                    Autorizado = False
                                    GoTo Siguiente2
                                End If
                            Else
                                Autorizado = False
                                GoTo Reimprimir2
                            End If
                        Else
                            If Not Frm_Autorizacion.Created Then
                                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                Frm_Autorizacion.Caso = "REIMPRIMEFA"
                                Frm_Autorizacion.lbl_Permiso.Text = "REINTENTAR IMPRESION FACTURA"
                                Frm_Autorizacion.Btn_Cancelar.Enabled = False
                                Frm_Autorizacion.ControlBox = False
                                Frm_Autorizacion.ShowDialog()
                                Frm_Autorizacion.TopMost = True
                            Else
                                Frm_Autorizacion.BringToFront()
                                Frm_Autorizacion.Caso = "REIMPRIMEFA"
                                Frm_Autorizacion.lbl_Permiso.Text = "REINTENTAR IMPRESION FACTURA"
                                Frm_Autorizacion.Btn_Cancelar.Enabled = False
                                Frm_Autorizacion.ControlBox = False
                                Frm_Autorizacion.TopMost = True
                            End If
                            If FrmMensaje_AceptarCancelar.Show("¿Ha seleccionado (NO), se reimprimira la factura, esta acción es irreversible, 
                                                   desea continuar?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                                ' Authorised reprint: EliminarIGTFasumido runs when CobrarIGTF is
                                ' N, then False is returned with RetornoEtiqueta set. The invoice
                                ' is not printed again here.
                                If Autorizado = True Then
                                    If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                                        EliminarIGTFasumido()
                                    End If
                                    Autorizado = False
                                    RetornoEtiqueta = True
                                    Return False
                                End If
                            Else
                                Autorizado = False
                                GoTo Reimprimir2

                            End If
                        End If
                        ' An accepted confirmation without authorisation ends here, returning
                        ' False without EliminarIGTFasumido.
                        Me.Btn_guardar.Enabled = True
                        Me.KeyPreview = True
                        Return False
                    End If
                End If
            ' For a non-fiscal ticket printer, ImprimirDoc prints with the document type
            ' configured for that printer, after both datasets are committed. This branch does not
            ' set FacturaImpresa.
            Case UCase("Ticket")
                Frm_Main.DatosFactura.AcceptChanges()
                Cobros.AcceptChanges()
                If ImprimirDoc(Frm_Main.DatosFactura, Cobros, ConfigTickera.PrinterTipoDocumento) = True Then
                    ' The automatic copy goes through ReImprimirFacturaNF, and any exception from
                    ' it is discarded so the donation ticket and save still run.
                    If ConfigPOS.AutoImprimirCopiaDocFiscal Then
                        Try
                            ReImprimirFacturaNF(Frm_Main.DatosFactura, Cobros, ConfigTickera.PrinterTipoDocumento)
                        Catch ex As Exception
                        End Try

                    End If
                    If DT_ComentariosImpresora.Rows(0)("MontoDonativo") > 0 Then
                        ImprimirTicketDonacion(CDec(DT_ComentariosImpresora.Rows(0)("MontoDonativo")))
                    End If
                    ' On a successful save only AplicaIGTFNC is cleared. BaseIGTFNC is not reset
                    ' in this branch, unlike the fiscal printer branches.
                    If GuardarFactura() Then

                        AplicaIGTFNC = False
                        Me.Close()
                        Me.Dispose()

                        Return True
                    Else
                        If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                            EliminarIGTFasumido()
                        End If
                        Try
                            CerrarSplashRobusto()
                        Catch ex As Exception
                        End Try
                        Me.Btn_guardar.Enabled = True
                        Me.KeyPreview = True
                        Return False
                    End If
                Else
                    If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                        EliminarIGTFasumido()
                    End If
                    Try
                        CerrarSplashRobusto()
                    Catch ex As Exception
                    End Try
                    FrmMensaje_SoloAceptar.Show("Error imprimiendo factura, por favor verifique", "Información del Sistema")
                    Me.Btn_guardar.Enabled = True
                    Me.KeyPreview = True
                    Return False
                End If

            ' PrinterX prints through ReportsLaunch. The whole branch sits inside one Try, so an
            ' exception from the report, the donation ticket or GuardarFactura itself ends in the
            ' Catch below with a generic message. No operator confirmation is asked, and
            ' FacturaImpresa is not set.
            Case UCase("PrinterX")
                Try
                    ' Data_Reporte and Data_Reporte1 are cleared and then filled with two separate
                    ' DataSet.Copy results. Copy duplicates schema and data, so later edits to
                    ' DatosFactura do not reach the report data. Together with Reporte, these are
                    ' the only inputs prepared for ReportsLaunch here.
                    Data_Reporte = Nothing
                    Data_Reporte1 = Nothing
                    Reporte = "Factura"
                    Data_Reporte = Frm_Main.DatosFactura.Copy
                    Data_Reporte1 = Frm_Main.DatosFactura.Copy
                    ' With ImprimirDocAuto, the report form is shown non-modally and execution
                    ' continues at once without disposing it. Otherwise ShowDialog blocks until
                    ' the form is closed, and the form is then disposed.
                    Dim Frm As New ReportsLaunch
                    If Not Frm.Created Then
                        If ConfigPOS.ImprimirDocAuto Then
                            Frm.Show()
                        Else
                            Frm.ShowDialog()
                            Frm.Dispose()
                            Frm = Nothing
                        End If
                    Else
                        Frm.Close()
                        If ConfigPOS.ImprimirDocAuto Then
                            Frm.Show()
                        Else
                            Frm.ShowDialog()
                            Frm.Dispose()
                            Frm = Nothing
                        End If
                    End If
                    ' The splash is closed only after the report has been shown or, in the modal
                    ' case, closed.
                    Try
                        CerrarSplashRobusto()
                    Catch ex As Exception
                    End Try
                    If DT_ComentariosImpresora.Rows(0)("MontoDonativo") > 0 Then
                        ImprimirTicketDonacion(CDec(DT_ComentariosImpresora.Rows(0)("MontoDonativo")))
                    End If
                    If GuardarFactura() Then
                        AplicaIGTFNC = False
                        BaseIGTFNC = 0
                        Me.Close()
                        Me.Dispose()

                        Return True
                    Else
                        If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                            EliminarIGTFasumido()
                        End If
                        Try
                            CerrarSplashRobusto()
                        Catch ex As Exception
                        End Try
                        Me.Btn_guardar.Enabled = True
                        Me.KeyPreview = True
                        Return False
                    End If
                Catch ex As Exception
                    ' Any exception inside the branch lands here. EliminarIGTFasumido runs when
                    ' CobrarIGTF is N, even if the exception came after the report was printed.
                    If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                        EliminarIGTFasumido()
                    End If
                    Try
                        CerrarSplashRobusto()
                    Catch ex1 As Exception
                    End Try
                    FrmMensaje_SoloAceptar.Show("Error imprimiendo factura, por favor verifique", "Información del Sistema")
                    Me.Btn_guardar.Enabled = True
                    Me.KeyPreview = True
                    Return False
                End Try


            ' FormaLibre prints through a report and needs a control number from Ws. The While
            ' loop repeats the whole issue sequence until one pass ends in a Return. An exception
            ' anywhere inside it goes to the Catch at the end of the branch.
            Case UCase("FormaLibre") 'IMprime por CrystalReport

                Try

                    Data_Reporte = Nothing
                    Data_Reporte1 = Nothing

                    While (True)

                        ' Each pass asks Ws for the next control number for this register's
                        ' CodCaja.
                        Ncontrol = Ws.GetNextNroControl(ConfigCaja.CodCaja) 'Obtiene siguiente numero de control
                        ' When GetVerificarNcontrolDocRegistrado returns True, the register's
                        ' correlative is updated with that number and the loop asks for the next
                        ' one; the returned string is not examined. Only a number for which it
                        ' returns False goes on to issuing. For example, if the first number
                        ' returns True and the second False, the second one is used.
                        If Ws.GetVerificarNcontrolDocRegistrado(Ncontrol) = True Then '//1 veces analizado Guarda NControl!
                            Dim RetornoNcontrol As String = Ws.UpdateCorrelativoCajaNroControl(ConfigCaja.CodCaja, Ncontrol)
                        Else
                            ' ContiuarEmisionNcontrol is cleared before the dialog, so only a
                            ' value set while the dialog is open lets the issue continue.
                            ContiuarEmisionNcontrol = False
                            ' Frm_SelcNumCorrelativo shows the candidate number in a disabled text
                            ' box, with the date picker hidden and disabled and Btn_Cancelar
                            ' hidden. A newly created dialog is shown modally.
                            Dim Frm As New Frm_SelcNumCorrelativo
                            If Not Frm.Created Then
                                Frm.StartPosition = FormStartPosition.CenterScreen
                                Frm.TopMost = True
                                Frm.Caso = "NroControl"
                                Frm.PermiteDecimal = False
                                Frm.Text = "Ingrese Numero de Control"
                                Frm.Label1.Text = "N Control"
                                Frm.txt_filtro.MaxLength = 25
                                Frm.txt_filtro.Text = Ncontrol
                                Frm.txt_filtro.Enabled = False
                                Frm.Lbl_nombre.Text = "NControl"
                                Frm.Label2.Visible = False
                                Frm.Label2.Text = "Fecha Entrega:"
                                Frm.DateTime_FactManual.Value = CDate(Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("FechaFactura"))
                                Frm.DateTime_FactManual.Visible = False
                                Frm.DateTime_FactManual.Enabled = False

                                Frm.Btn_Cancelar.Visible = False
                                Frm.txt_filtro.SelectAll()
                                Frm.txt_filtro.Focus()
                                Frm.ShowDialog()
                                Frm.Dispose()
                            Else
                                Frm.BringToFront()
                                Frm.TopMost = True
                                Frm.PermiteDecimal = False
                                Frm.Caso = "NroControl"
                                Frm.Label1.Text = "N Control"
                                Frm.Text = "Ingrese Numero de Control"
                                Frm.txt_filtro.MaxLength = 25
                                Frm.txt_filtro.Enabled = False
                                Frm.Lbl_nombre.Text = "NControl"
                                Frm.Label2.Visible = False
                                Frm.Label2.Text = "Fecha Entrega:"
                                Frm.DateTime_FactManual.Value = CDate(Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("FechaFactura"))
                                Frm.DateTime_FactManual.Visible = False
                                Frm.DateTime_FactManual.Enabled = False
                                Frm.Btn_Cancelar.Visible = False
                                Frm.txt_filtro.SelectAll()
                                Frm.txt_filtro.Focus()
                            End If

                            ' A True flag is reset and the issue continues. A False flag ends the
                            ' branch as a failure, calling EliminarIGTFasumido when CobrarIGTF is
                            ' N.
                            If ContiuarEmisionNcontrol Then
                                ContiuarEmisionNcontrol = False
                            Else
                                If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                                    EliminarIGTFasumido()
                                End If
                                Try
                                    CerrarSplashRobusto()
                                Catch ex As Exception
                                End Try
                                Me.Btn_guardar.Enabled = True
                                Me.KeyPreview = True
                                Return False
                            End If

                            'SELECCION TIPO MONEDA EMISION
                            Dim MonedaEmision As String = "USD"
                            ' MonedaEmision starts as USD. Whatever value it holds after
                            ' Frm_SelectorMonedaFormaLibre is written to HDR MonedaFE and later
                            ' given to the report as MonedaReporte.
                            Dim Frm1 As New Frm_SelectorMonedaFormaLibre
                            If Not Frm1.Created Then
                                Frm1.StartPosition = FormStartPosition.CenterScreen
                                Frm1.TopMost = True
                                Frm1.Show(MonedaEmision)
                                Frm1.Dispose()
                            End If
                            Frm_Main.DatosFactura.Tables("HDR").Rows(0)("MonedaFE") = MonedaEmision
                            Frm_Main.DatosFactura.AcceptChanges()
                            'SELECCION TIPO MONEDA EMISION

                            'Seleccion Documento a Terceros -----------------------------------------------------------------------
                            If ConfigPOS.DocATerceros = True Then
                                ' The third-party prompt appears only when all three conditions
                                ' hold. DocATerceros must be on, CodDireccion must equal FISCAL in
                                ' any letter case, and the client in lbl_idcliente must have more
                                ' than one address row. A client with a single row is never asked.
                                If Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("CodDireccion").ToString.ToUpper = "FISCAL" Then
                                    Dim DataSet1 As DataSet = Ws.GetDireccionesClienteByCodCliente(Frm_Main.lbl_idcliente.Text)
                                    If DataSet1.Tables.Count() > 0 Then
                                        If DataSet1.Tables(0).Rows.Count > 1 Then 'Si hay direccion Fiscal
                                            If FrmMensaje_AceptarCancelar.Show("¿DESEA AGREAR INFORMACION DE TERCEROS AL DOCUMENTO?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                                                Dim Frm2 As New Frm_Busqueda
                                                Frm2.StartPosition = FormStartPosition.CenterScreen
                                                Frm2.Caso = "LISTA_DIRECCIONES_CLIENTE_FACTURA"
                                                Frm2.Text = "Buscar Direccines y Contactos"
                                                Frm2.Lbl_Buscar.Text = "Codigo/Dir./Nombre"
                                                Frm2.TopMost = True
                                                Frm2.txt_filtro.Focus()
                                                Frm2.ShowDialog()
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                            'Seleccion Documento a Terceros -----------------------------------------------------------------------

                            Reporte = "FormaLibre_Factura"
                            ' The report copies are taken after MonedaFE has been written and
                            ' committed, so both copies carry the chosen currency.
                            Data_Reporte = Frm_Main.DatosFactura.Copy
                            Data_Reporte1 = Frm_Main.DatosFactura.Copy

                            Dim Frm0 As New ReportsLaunch
                            Frm0.MonedaReporte = MonedaEmision
                            If Not Frm0.Created Then
                                If ConfigPOS.ImprimirDocAuto Then
                                    Frm0.Show()
                                Else
                                    Frm0.ShowDialog()
                                    Frm0.Dispose()
                                    Frm0 = Nothing
                                End If
                            Else
                                Frm0.Close()
                                If ConfigPOS.ImprimirDocAuto Then
                                    Frm0.Show()
                                Else
                                    Frm0.ShowDialog()
                                    Frm0.Dispose()
                                    Frm0 = Nothing
                                End If
                            End If
                            ' The extra serial and lot reports run only when
                            ' ReporteSerialLoteFactura is on, and only for tables that have rows.
                            ' Each one sets Reporte before showing, with Data_Reporte left as
                            ' prepared above.
                            If ConfigPOS.ReporteSerialLoteFactura = True Then
                                If Data_Reporte.Tables("SERIAL").Rows.Count > 0 Then
                                    Dim FrmS As New ReportsLaunch
                                    Reporte = "Seriales_Factura"
                                    If Not FrmS.Created Then
                                        If ConfigPOS.ImprimirDocAuto Then
                                            FrmS.Show()
                                        Else
                                            FrmS.ShowDialog()
                                            FrmS.Dispose()
                                            FrmS = Nothing
                                        End If
                                    Else
                                        FrmS.Close()
                                        If ConfigPOS.ImprimirDocAuto Then
                                            FrmS.Show()
                                        Else
                                            FrmS.ShowDialog()
                                            FrmS.Dispose()
                                            FrmS = Nothing
                                        End If
                                    End If
                                End If
                                If Data_Reporte.Tables("LOTES").Rows.Count > 0 Then
                                    Dim FrmS As New ReportsLaunch
                                    Reporte = "Lotes_Factura"
                                    If Not FrmS.Created Then
                                        If ConfigPOS.ImprimirDocAuto Then
                                            FrmS.Show()
                                        Else
                                            FrmS.ShowDialog()
                                            FrmS.Dispose()
                                            FrmS = Nothing
                                        End If
                                    Else
                                        FrmS.Close()
                                        If ConfigPOS.ImprimirDocAuto Then
                                            FrmS.Show()
                                        Else
                                            FrmS.ShowDialog()
                                            FrmS.Dispose()
                                            FrmS = Nothing
                                        End If
                                    End If
                                End If
                            End If

                            Try
                                CerrarSplashRobusto()
                            Catch ex As Exception
                            End Try
                            ' Aceptar records the invoice as printed, prints any donation ticket
                            ' and saves. Any other answer falls out of this If and reaches End
                            ' While. The loop then fetches a control number again and repeats the
                            ' number dialog, currency choice and report printing.
                            If FrmMensaje_AceptarCancelar.Show("¿Se ha impreso el Documento correctamente?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                                FacturaImpresa = True
                                If DT_ComentariosImpresora.Rows(0)("MontoDonativo") > 0 Then
                                    ImprimirTicketDonacion(CDec(DT_ComentariosImpresora.Rows(0)("MontoDonativo")))
                                End If
                                If GuardarFactura() Then
                                    AplicaIGTFNC = False
                                    BaseIGTFNC = 0
                                    Me.Close()
                                    Me.Dispose()

                                    Return True
                                Else
                                    If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                                        EliminarIGTFasumido()
                                    End If
                                    Try
                                        CerrarSplashRobusto()
                                    Catch ex As Exception
                                    End Try
                                    Me.Btn_guardar.Enabled = True
                                    Me.KeyPreview = True
                                    Return False
                                End If
                            End If
                        End If
                    End While
                Catch ex As Exception
                    ' Besides the usual exit steps, this catch also shows the exception text in a
                    ' MsgBox.
                    If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                        EliminarIGTFasumido()
                    End If
                    Try
                        CerrarSplashRobusto()
                    Catch ex1 As Exception
                    End Try
                    FrmMensaje_SoloAceptar.Show("Error imprimiendo factura, por favor verifique", "Información del Sistema")
                    MsgBox(ex.Message)
                    Me.Btn_guardar.Enabled = True
                    Me.KeyPreview = True
                    Return False

                End Try

            ' Electronic invoicing is chosen by SudModeloImpresora. An unlisted sub-model hits the
            ' empty Case Else and falls off the end of the function. It then returns False, the
            ' default for a Boolean Function, without a message.
            Case UCase("Factura Elect")

                Select Case UCase(ConfigCaja.SudModeloImpresora)
                    Case UCase("NOVUS")

                        ' The currency choice works as in FormaLibre; here both datasets are
                        ' committed before sending.
                        Dim MonedaEmision As String = "USD"
                        Dim Frm3 As New Frm_SelectorMonedaFormaLibre
                        If Not Frm3.Created Then
                            Frm3.StartPosition = FormStartPosition.CenterScreen
                            Frm3.TopMost = True
                            Frm3.Show(MonedaEmision)
                            Frm3.Dispose()
                        End If
                        Frm_Main.DatosFactura.Tables("HDR").Rows(0)("MonedaFE") = MonedaEmision
                        Frm_Main.DatosFactura.AcceptChanges()
                        Cobros.AcceptChanges()

                        ' Frm_SelectorFormatoDigital is shown with '1' before the document is
                        ' created.
                        Dim Frm2 As New Frm_SelectorFormatoDigital
                        If Not Frm2.Created Then
                            Frm2.StartPosition = FormStartPosition.CenterScreen
                            Frm2.TopMost = True
                            Frm2.Show("1")
                            Frm2.Dispose()
                        End If
                        'Envio: 1 Factura, 2 Delivery Sale, 3 Presupuesto Sale

                        Dim Ret_DT As DataTable = FacturaElectronicaNOVUS.CrearDocumentoElectNovus(Frm_Main.DatosFactura, 1, Nothing, Nothing)

                        ' A success value of True in row 0 of the returned table means the
                        ' document was accepted. numerodocumento then becomes NroControl and
                        ' EnviadoFactElect is set, both on the first table of DatosFactura
                        ' addressed by position rather than by name. The row is committed before
                        ' the save.
                        If Ret_DT.Rows(0)("success") = True Then
                            If Frm_Main.DatosFactura.Tables.Count > 0 Then
                                If Frm_Main.DatosFactura.Tables(0).Rows.Count > 0 Then
                                    Frm_Main.DatosFactura.Tables(0).Rows(0)("NroControl") = Ret_DT.Rows(0)("numerodocumento")
                                    Frm_Main.DatosFactura.Tables(0).Rows(0)("EnviadoFactElect") = True
                                    Frm_Main.DatosFactura.AcceptChanges()
                                End If
                            End If
                            FacturaImpresa = True
                            ' BaseIGTFNC is not reset on this success path; only AplicaIGTFNC is
                            ' cleared.
                            If GuardarFactura() Then
                                AplicaIGTFNC = False
                                Me.Close()
                                Me.Dispose()

                                Return True
                            Else
                                If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                                    EliminarIGTFasumido()
                                End If
                                Try
                                    CerrarSplashRobusto()
                                Catch ex As Exception
                                End Try
                                Me.Btn_guardar.Enabled = True
                                Me.KeyPreview = True
                                Return False
                            End If
                        Else
                            ' Each returned row's ERROR text is tested with Like '*' & text & '*',
                            ' which is a substring match. An ERROR reading 'x No se puede resolver
                            ' el nombre remoto: y' sets BanError; other wording does not.
                            Dim WrongTextException As String = "No se puede resolver el nombre remoto:"
                            Dim BanError As Boolean = False

                            For Each FilaConexError As DataRow In Ret_DT.Rows
                                If FilaConexError("ERROR").ToString Like "*" & WrongTextException & "*" Then
                                    BanError = True
                                End If
                            Next

                            ' After a connection error the operator may still save. NroControl is
                            ' taken from numerodocumento of row 0 and left uncommitted, and
                            ' EnviadoFactElect is not set. Cancelar falls through to the error
                            ' exit below.
                            If BanError = True Then
                                If FrmMensaje_AceptarCancelar.Show("Error en Conexión ¿Desea continuar?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                                    Frm_Main.DatosFactura.Tables(0).Rows(0)("NroControl") = Ret_DT.Rows(0)("numerodocumento")
                                    FacturaImpresa = True
                                    If GuardarFactura() Then
                                        AplicaIGTFNC = False
                                        Me.Close()
                                        Me.Dispose()
                                        Return True
                                    Else
                                        If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                                            EliminarIGTFasumido()
                                        End If
                                        Try
                                            CerrarSplashRobusto()
                                        Catch ex As Exception
                                        End Try
                                        Me.Btn_guardar.Enabled = True
                                        Me.KeyPreview = True
                                        Return False
                                    End If
                                End If
                            Else

                            End If

                            ' Reached for a non-connection error, and also after Cancelar on a
                            ' connection error. The message shows the ERROR value of row 0.
                            If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                                EliminarIGTFasumido()
                            End If
                            Try
                                CerrarSplashRobusto()
                            Catch ex As Exception
                            End Try
                            FrmMensaje_SoloAceptar.Show(String.Format("Error enviando factura: {0}", Ret_DT.Rows(0)("ERROR")), "Información del Sistema")
                            Me.Btn_guardar.Enabled = True
                            Me.KeyPreview = True
                            Return False
                        End If

                    ' UNIDIGITAL returns a DataSet. A non-empty 'result' table means the document
                    ' was created; otherwise messages are read from its 'Error' table.
                    Case UCase("UNIDIGITAL")
                        'CrearDocumentoElect
                        Dim MonedaEmision As String = "USD"

                        Dim Frm3 As New Frm_SelectorMonedaFormaLibre
                        If Not Frm3.Created Then
                            Frm3.StartPosition = FormStartPosition.CenterScreen
                            Frm3.TopMost = True
                            Frm3.Show(MonedaEmision)
                            Frm3.Dispose()
                        End If
                        Frm_Main.DatosFactura.Tables("HDR").Rows(0)("MonedaFE") = MonedaEmision
                        Frm_Main.DatosFactura.AcceptChanges()
                        Cobros.AcceptChanges()

                        ' The document is sent with Cobros and the type code FA, after both
                        ' datasets are committed.
                        Dim DataSetRet As DataSet = FacturaElectronicaUNIDIGITAL.CrearDocumentoElect(Frm_Main.DatosFactura, Cobros, "FA")

                        If DataSetRet.Tables.Contains("result") Then
                            If DataSetRet.Tables("result").Rows.Count > 0 Then
                                If Frm_Main.DatosFactura.Tables.Count > 0 Then
                                    If Frm_Main.DatosFactura.Tables(0).Rows.Count > 0 Then
                                        ' The value in 'result' row 0 is stored as strongId and
                                        ' EnviadoFactElect is set. AcceptChanges runs whenever
                                        ' DatosFactura has a table, even if that table has no
                                        ' rows.
                                        Frm_Main.DatosFactura.Tables(0).Rows(0)("strongId") = DataSetRet.Tables("result").Rows(0)("result")
                                        Frm_Main.DatosFactura.Tables(0).Rows(0)("EnviadoFactElect") = True
                                    End If
                                    Frm_Main.DatosFactura.AcceptChanges()
                                End If
                                FacturaImpresa = True
                                If GuardarFactura() Then
                                    AplicaIGTFNC = False
                                    Me.Close()
                                    Me.Dispose()

                                    Return True
                                Else
                                    If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                                        EliminarIGTFasumido()
                                    End If
                                    Try
                                        CerrarSplashRobusto()
                                    Catch ex As Exception
                                    End Try
                                    Me.Btn_guardar.Enabled = True
                                    Me.KeyPreview = True
                                    Return False
                                End If
                            Else
                                ' An empty 'result' table is handled like a missing one: the
                                ' 'Error' messages are scanned for the same substring used in the
                                ' NOVUS branch.
                                Dim WrongTextException As String = "No se puede resolver el nombre remoto:"
                                Dim BanError As Boolean = False

                                For Each FilaConexError As DataRow In DataSetRet.Tables("Error").Rows
                                    If FilaConexError("message").ToString Like "*" & WrongTextException & "*" Then
                                        BanError = True
                                    End If
                                Next

                                If BanError = True Then
                                    ' Accepting after a connection error saves without strongId or
                                    ' EnviadoFactElect being set.
                                    If FrmMensaje_AceptarCancelar.Show("Error en Conexión ¿Desea continuar?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                                        FacturaImpresa = True
                                        If GuardarFactura() Then
                                            AplicaIGTFNC = False
                                            Me.Close()
                                            Me.Dispose()
                                            Return True
                                        Else
                                            If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                                                EliminarIGTFasumido()
                                            End If
                                            Try
                                                CerrarSplashRobusto()
                                            Catch ex As Exception
                                            End Try
                                            Me.Btn_guardar.Enabled = True
                                            Me.KeyPreview = True
                                            Return False
                                        End If
                                    Else
                                        ' Cancelar here exits without showing the error, whereas
                                        ' the NOVUS branch shows it after Cancelar.
                                        If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                                            EliminarIGTFasumido()
                                        End If
                                        Try
                                            CerrarSplashRobusto()
                                        Catch ex As Exception
                                        End Try
                                        Me.Btn_guardar.Enabled = True
                                        Me.KeyPreview = True
                                        Return False
                                    End If
                                Else
                                    ' Any other error shows the first 'Error' message and returns
                                    ' False.
                                    If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                                        EliminarIGTFasumido()
                                    End If
                                    Try
                                        CerrarSplashRobusto()
                                    Catch ex As Exception
                                    End Try
                                    FrmMensaje_SoloAceptar.Show(DataSetRet.Tables("Error").Rows(0)("message"), "Información del Sitema")
                                    Me.Btn_guardar.Enabled = True
                                    Me.KeyPreview = True
                                    Return False
                                End If
                            End If
                        Else
                            ' With no 'result' table at all, the handling is identical to the
                            ' empty-table case above.
                            Dim WrongTextException As String = "No se puede resolver el nombre remoto:"
                            Dim BanError As Boolean = False

                            For Each FilaConexError As DataRow In DataSetRet.Tables("Error").Rows
                                If FilaConexError("message").ToString Like "*" & WrongTextException & "*" Then
                                    BanError = True
                                End If
                            Next

                            If BanError = True Then
                                If FrmMensaje_AceptarCancelar.Show("Error en Conexión ¿Desea continuar?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                                    FacturaImpresa = True
                                    If GuardarFactura() Then
                                        AplicaIGTFNC = False
                                        Me.Close()
                                        Me.Dispose()
                                        Return True
                                    Else
                                        If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                                            EliminarIGTFasumido()
                                        End If
                                        Try
                                            CerrarSplashRobusto()
                                        Catch ex As Exception
                                        End Try
                                        Me.Btn_guardar.Enabled = True
                                        Me.KeyPreview = True
                                        Return False
                                    End If
                                Else
                                    If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                                        EliminarIGTFasumido()
                                    End If
                                    Try
                                        CerrarSplashRobusto()
                                    Catch ex As Exception
                                    End Try
                                    Me.Btn_guardar.Enabled = True
                                    Me.KeyPreview = True
                                    Return False
                                End If
                            Else
                                If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                                    EliminarIGTFasumido()
                                End If
                                Try
                                    CerrarSplashRobusto()
                                Catch ex As Exception
                                End Try
                                FrmMensaje_SoloAceptar.Show(DataSetRet.Tables("Error").Rows(0)("message"), "Información del Sitema")
                                Me.Btn_guardar.Enabled = True
                                Me.KeyPreview = True
                                Return False
                            End If
                        End If
                    ' FHKA ELECT returns False at once, with no message, no splash close, and
                    ' Btn_guardar left as it was.
                    Case UCase("FHKA ELECT")
                        Return False
                    Case Else

                End Select
            ' An unknown printer model returns False with no message and leaves the form as it is.
            Case Else
                Return False
        End Select

    End Function

#End Region


End Class
