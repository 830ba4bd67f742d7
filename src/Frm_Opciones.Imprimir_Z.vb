' Runs the end-of-day Z report on whichever fiscal printer model the till is configured with, maps
' the options form's function keys and Alt/Ctrl shortcuts onto its buttons, and gates the
' discount, credit note and retention screens behind a permission check. Imprimir_Z picks a branch
' by printer model, opens the port, prints the Z close, calls Ws.UpdateCierreCajaRequerido with
' CodApertura and then ends the whole process with End. On a print failure it asks the cashier
' whether the report came out anyway, and otherwise retries only after a supervisor approves
' through Frm_Autorizacion. The button handlers share that flow through the Autorizado flag and
' NombreAutorizado: Ws.HasAccessFRONT is tried first, then the authorization dialog.
Imports System.Runtime.InteropServices.ComTypes
Imports BarcodeStandard
Imports GReaderApi
Imports Newtonsoft.Json
Imports DevComponents.DotNetBar.Controls

Partial Public Class Frm_Opciones
    Inherits Form

    '************************************************************************************************************
    '********************************************** EVENTOS *****************************************************
    '************************************************************************************************************


#Region "Impresora"

    ''' <summary>
    ''' Each model branch ends in one of three ways: success followed by End, a retry after
    ''' authorization, or a return to the caller without recording the close.
    ''' </summary>
    Public Sub Imprimir_Z()
        ' Both sides are upper-cased, so the model match ignores case, e.g. "bematech" selects the
        ' BemaTech branch. A model that matches no case falls through and the method does nothing.
        Select Case UCase(ConfigCaja.ModeloImpresora)
            Case UCase("Desarrollos PNP")
                ' The loop repeats only after an approved reprint. A denied reprint or a port that
                ' fails to open leaves the loop, and the successful paths never come back because
                ' End stops the process.
                Do
                    ' Unlike the HKA, VMAX and BemaTech branches, this branch does not close the
                    ' port before opening it. On a retry, the port was closed at the end of the
                    ' previous pass.
                    If ImpresionPNP.AbrirpuertoPNP(ConfigCaja.PuertoImpresora) Then
                        If ImpresionPNP.ImprimirCierre("Z") Then
                            ' The close is reported before the confirmation message. The End that
                            ' follows the message terminates the application, so no code after
                            ' this point in the branch runs on success.
                            Ws.UpdateCierreCajaRequerido(CodApertura)
                            FrmMensaje_SoloAceptar.Show("Reporte Z impreso correctamente", "Información del Sistema")
                            End
                        Else
                            ' Splash closing is wrapped in an empty Try, so a failure there cannot
                            ' stop the cashier from seeing the prompt that follows.
                            Try
                                CerrarSplashRobusto()
                            Catch
                            End Try
                            ' The driver reported failure, but the paper may still have printed.
                            ' Answering OK treats the Z as done and records the close exactly as
                            ' on success.
                            Dim resp = FrmMensaje_AceptarCancelar.Show("¿Se imprimió él documento?", "Información del Sistema", "Aceptar", "Cancelar")
                            If resp = DialogResult.OK Then
                                ImpresionPNP.CerrarpuertoPNP()
                                Ws.UpdateCierreCajaRequerido(CodApertura)
                                FrmMensaje_SoloAceptar.Show("Reporte Z impreso correctamente", "Información del Sistema")
                                End
                            Else
                                ' A supervisor must approve the reprint. When the form does not
                                ' exist yet, it is shown modally. When it already exists, it is
                                ' only brought to the front with Caso set, with no ShowDialog, so
                                ' Autorizado is read right away.
                                If Not Frm_Autorizacion.Created Then
                                    Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                    Frm_Autorizacion.Caso = "REIMPRIMEZ"
                                    Frm_Autorizacion.lbl_Permiso.Text = "REIMPRIMIR CORTE Z"
                                    Frm_Autorizacion.ShowDialog()
                                    Frm_Autorizacion.TopMost = True
                                Else
                                    Frm_Autorizacion.BringToFront()
                                    Frm_Autorizacion.Caso = "REIMPRIMEZ"
                                    Frm_Autorizacion.TopMost = True
                                End If

                                ' Autorizado is a shared flag. It is set back to False here so
                                ' that a later check in this or another handler does not see an
                                ' old approval. The port is closed so the next pass can open it
                                ' again.
                                If Autorizado Then
                                    Autorizado = False
                                    ImpresionPNP.CerrarpuertoPNP()
                                Else
                                    ' Without approval, the port is released and the loop exits.
                                    ' The method then returns without calling
                                    ' UpdateCierreCajaRequerido.
                                    ImpresionPNP.CerrarpuertoPNP()
                                    Exit Do
                                End If
                            End If
                        End If
                    Else
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                        ' When the port cannot be opened, the message names the configured port
                        ' and the method returns with no retry.
                        FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                        Exit Do
                    End If
                Loop

            ' The HKA flow adds a status check before printing. A bad status leaves the whole
            ' method through Return, not just the loop.
            Case UCase("Factory HKA")
                Do
                    Try
                        ' Any port left open by an earlier pass or an earlier operation is closed
                        ' first, and errors are ignored, so the open that follows starts clean.
                        ImpresionHKA.CerrarPuertoFHKA()
                    Catch ex As Exception
                    End Try
                    If ImpresionHKA.AbrirPuertoFHKA(ConfigCaja.PuertoImpresora) Then
                        ' SerialP and Modelo start at zero. They are given to ValidarStatus and
                        ' then to ErrorPrinter to build the error text.
                        Dim SerialP As Integer = 0, Modelo As Integer = 0
                        Dim status_imp As String = ""
                        Dim funcion As Boolean = ImpresionHKA.ValidarStatus(SerialP, Modelo)
                        ' A failed status check closes the port and returns at once. No Z is
                        ' attempted and no reprint authorization is offered.
                        If funcion = False Then
                            status_imp = ImpresionHKA.ErrorPrinter(SerialP, Modelo)
                            Try
                                CerrarSplashRobusto()
                            Catch
                            End Try
                            FrmMensaje_SoloAceptar.Show("Error en Impresora Fiscal:" & vbNewLine & status_imp, "Información del sistema")
                            ImpresionHKA.CerrarPuertoFHKA()
                            Return
                        End If


                        ' The port name is passed again to the Z call even though the port was
                        ' opened above.
                        If ImpresionHKA.CorteZFHKA(ConfigCaja.PuertoImpresora) Then
                            Ws.UpdateCierreCajaRequerido(CodApertura)
                            FrmMensaje_SoloAceptar.Show("Reporte Z impreso correctamente", "Información del Sistema")
                            End
                        Else
                            Try
                                CerrarSplashRobusto()
                            Catch
                            End Try
                            Dim resp = FrmMensaje_AceptarCancelar.Show("¿Se imprimió él documento?", "Información del Sistema", "Aceptar", "Cancelar")
                            If resp = DialogResult.OK Then
                                ' On a confirmed print, the port is closed before the close is
                                ' recorded, because End follows.
                                ImpresionHKA.CerrarPuertoFHKA()

                                Ws.UpdateCierreCajaRequerido(CodApertura)
                                FrmMensaje_SoloAceptar.Show("Reporte Z impreso correctamente", "Información del Sistema")
                                End
                            Else
                                If Not Frm_Autorizacion.Created Then
                                    Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                    Frm_Autorizacion.Caso = "REIMPRIMEZ"
                                    Frm_Autorizacion.lbl_Permiso.Text = "REIMPRIMIR CORTE Z"
                                    Frm_Autorizacion.ShowDialog()
                                    Frm_Autorizacion.TopMost = True
                                Else
                                    Frm_Autorizacion.BringToFront()
                                    Frm_Autorizacion.Caso = "REIMPRIMEZ"
                                    Frm_Autorizacion.TopMost = True
                                End If

                                If Autorizado Then
                                    Autorizado = False
                                    ImpresionHKA.CerrarPuertoFHKA()
                                Else
                                    ImpresionHKA.CerrarPuertoFHKA()
                                    Exit Do
                                End If
                            End If
                        End If
                    Else
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                        FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                        Exit Do
                    End If
                Loop

            ' VMAX calls return integer codes, and this branch treats 0 as success for opening,
            ' status and the Z report.
            Case UCase("VMAX")
                Do
                    Try
                        ' An earlier session may still hold the port, so it is closed first and
                        ' any exception is swallowed.
                        ImpresionVMAX.CerrarpuertoVMAX()
                    Catch ex As Exception
                    End Try
                    If ImpresionVMAX.AbrirpuertoVMAX(ConfigCaja.PuertoImpresora) = 0 Then

                        Dim status_imp As String = ""
                        Dim validarstatus As Integer = 0
                        ' Any non-zero status code is turned into text by ValoresEstados. For
                        ' example, 0 continues to the Z report, while any other value shows the
                        ' message, closes the port and returns.
                        validarstatus = ImpresionVMAX.ValidarStatus
                        If validarstatus <> 0 Then
                            status_imp = ImpresionVMAX.ValoresEstados(validarstatus)
                            Try
                                CerrarSplashRobusto()
                            Catch
                            End Try
                            FrmMensaje_SoloAceptar.Show("Error en Impresora Fiscal:" & vbNewLine & status_imp, "Información del sistema")
                            ImpresionVMAX.CerrarpuertoVMAX()
                            Return
                        End If

                        ' A non-zero result from CorteZVMAX leads to the "was it printed" prompt
                        ' instead of being treated as success.
                        If ImpresionVMAX.CorteZVMAX(ConfigCaja.PuertoImpresora) = 0 Then
                            Ws.UpdateCierreCajaRequerido(CodApertura)
                            FrmMensaje_SoloAceptar.Show("Reporte Z impreso correctamente", "Información del Sistema")
                            End
                        Else
                            Try
                                CerrarSplashRobusto()
                            Catch
                            End Try
                            Dim resp = FrmMensaje_AceptarCancelar.Show("¿Se imprimió él documento?", "Información del Sistema", "Aceptar", "Cancelar")
                            If resp = DialogResult.OK Then
                                ImpresionVMAX.CerrarpuertoVMAX()
                                Ws.UpdateCierreCajaRequerido(CodApertura)
                                FrmMensaje_SoloAceptar.Show("Reporte Z impreso correctamente", "Información del Sistema")
                                End
                            Else
                                If Not Frm_Autorizacion.Created Then
                                    Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                    Frm_Autorizacion.Caso = "REIMPRIMEZ"
                                    Frm_Autorizacion.lbl_Permiso.Text = "REIMPRIMIR CORTE Z"
                                    Frm_Autorizacion.ShowDialog()
                                    Frm_Autorizacion.TopMost = True
                                Else
                                    Frm_Autorizacion.BringToFront()
                                    Frm_Autorizacion.Caso = "REIMPRIMEZ"
                                    Frm_Autorizacion.TopMost = True
                                End If

                                If Autorizado Then
                                    Autorizado = False
                                    ' Approval closes the port and the loop reopens it on the next
                                    ' pass.
                                    ImpresionVMAX.CerrarpuertoVMAX()
                                Else
                                    ImpresionVMAX.CerrarpuertoVMAX()
                                    Exit Do
                                End If

                            End If
                        End If
                    Else
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                        FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                        Exit Do
                    End If
                Loop

            ' For this model nothing is printed. The close is recorded and the application ends.
            Case UCase("TORBEVO")
                Ws.UpdateCierreCajaRequerido(CodApertura)
                End

            ' Same shape as the HKA branch but without a status check: the Z report is attempted
            ' straight after the port opens.
            Case UCase("BemaTech")
                Do
                    Try
                        ImpresionBemaTech.CerrarPuertoBemaTech()
                    Catch ex As Exception
                    End Try
                    If ImpresionBemaTech.AbrirPuertoBemaTech(ConfigCaja.PuertoImpresora) Then
                        Dim status_imp As String = ""
                        Dim validarstatus As Integer = 0

                        ' Unlike the PNP, HKA and VMAX success paths, the port is closed here
                        ' before the close is recorded.
                        If ImpresionBemaTech.CorteZ_BemeTech() Then
                            ImpresionBemaTech.CerrarPuertoBemaTech()
                            Ws.UpdateCierreCajaRequerido(CodApertura)
                            FrmMensaje_SoloAceptar.Show("Reporte Z impreso correctamente", "Información del Sistema")
                            End
                        Else
                            Try
                                CerrarSplashRobusto()
                            Catch
                            End Try
                            ' The printer reported failure, so the cashier decides whether the
                            ' document actually printed.
                            Dim resp = FrmMensaje_AceptarCancelar.Show("¿Se imprimió él documento?", "Información del Sistema", "Aceptar", "Cancelar")
                            If resp = DialogResult.OK Then
                                ImpresionBemaTech.CerrarPuertoBemaTech()
                                Ws.UpdateCierreCajaRequerido(CodApertura)
                                FrmMensaje_SoloAceptar.Show("Reporte Z impreso correctamente", "Información del Sistema")
                                End
                            Else
                                If Not Frm_Autorizacion.Created Then
                                    Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                    Frm_Autorizacion.Caso = "REIMPRIMEZ"
                                    Frm_Autorizacion.lbl_Permiso.Text = "REIMPRIMIR CORTE Z"
                                    Frm_Autorizacion.ShowDialog()
                                    Frm_Autorizacion.TopMost = True
                                Else
                                    Frm_Autorizacion.BringToFront()
                                    Frm_Autorizacion.Caso = "REIMPRIMEZ"
                                    Frm_Autorizacion.TopMost = True
                                End If

                                If Autorizado Then
                                    Autorizado = False
                                    ImpresionBemaTech.CerrarPuertoBemaTech()
                                Else
                                    ImpresionBemaTech.CerrarPuertoBemaTech()
                                    Exit Do
                                End If
                            End If
                        End If
                    Else
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                        FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                        Exit Do
                    End If
                Loop

            ' The AEG branch has no port open or close of its own. It relies on ValidarStatus and
            ' CorteZ_AEG alone.
            Case UCase("AEG")
                Do
                    ' A False status ends the method with no message shown here and without
                    ' recording the close.
                    If ImpresionAEG.ValidarStatus() = False Then
                        Exit Sub
                    End If

                    If ImpresionAEG.CorteZ_AEG() Then
                        Ws.UpdateCierreCajaRequerido(CodApertura)
                        FrmMensaje_SoloAceptar.Show("Reporte Z impreso correctamente", "Información del Sistema")
                        End
                    Else
                        ' Unlike the other printer branches, the splash is not closed before this
                        ' prompt.
                        Dim resp = FrmMensaje_AceptarCancelar.Show("¿Se imprimió él documento?", "Información del Sistema", "Aceptar", "Cancelar")
                        If resp = DialogResult.OK Then
                            Ws.UpdateCierreCajaRequerido(CodApertura)
                            FrmMensaje_SoloAceptar.Show("Reporte Z impreso correctamente", "Información del Sistema")
                            End
                        Else
                            If Not Frm_Autorizacion.Created Then
                                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                Frm_Autorizacion.Caso = "REIMPRIMEZ"
                                Frm_Autorizacion.lbl_Permiso.Text = "REIMPRIMIR CORTE Z"
                                Frm_Autorizacion.ShowDialog()
                                Frm_Autorizacion.TopMost = True
                            Else
                                Frm_Autorizacion.BringToFront()
                                Frm_Autorizacion.Caso = "REIMPRIMEZ"
                                Frm_Autorizacion.TopMost = True
                            End If

                            ' With approval, the loop runs again, and because ValidarStatus is
                            ' checked again at the top, a printer that went bad in the meantime
                            ' still stops the retry.
                            If Autorizado Then
                                Autorizado = False
                            Else
                                Exit Do
                            End If
                        End If
                    End If
                Loop
            ' Non-fiscal formats only record the close and end the application, the same as
            ' TORBEVO.
            Case UCase("Ticket")
                Ws.UpdateCierreCajaRequerido(CodApertura)
                End
            ' Same behaviour as Ticket: record the close, then End.
            Case UCase("PrinterX")
                Ws.UpdateCierreCajaRequerido(CodApertura)
                End
            ' Same behaviour as Ticket: record the close, then End.
            Case UCase("FormaLibre")
                Ws.UpdateCierreCajaRequerido(CodApertura)
                End
        End Select

    End Sub

#End Region

    ''' <summary>
    ''' Each shortcut calls PerformClick on its button, so the button's Click handler runs exactly
    ''' as it would for a mouse click.
    ''' </summary>
    Private Sub Frm_Opciones_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                btn_abrir.PerformClick()
            Case Keys.F2
                ' F2 opens the discount only when the main form's article grid has at least one
                ' row. Otherwise the key does nothing.
                If Frm_Main.grd_articulos.Rows.Count > 0 Then btn_descuento.PerformClick()
            Case Keys.F3
                btn_ncredito.PerformClick()
            Case Keys.F4
                btn_retencion.PerformClick()
            Case Keys.F5
                Btn_cobro.PerformClick()
            Case Keys.F6
                btn_contingencia.PerformClick()
            Case Keys.F7
                Btn_reimprimir.PerformClick()
            Case Keys.F8
                Btn_CargaAnticipo.PerformClick()
            Case Keys.F9
                Btn_cotizacion.PerformClick()
            Case Keys.F10
                Btn_CargarCotizacion.PerformClick()
            Case Keys.F11
                btn_ArqueoX.PerformClick()
            Case Keys.F12
                btn_cortez.PerformClick()
            Case Keys.Escape
                btn_cancelar.PerformClick()
        End Select
        ' The modifier checks run after the Select and independently of each other. Comparison
        ' binds tighter than And, so each test reads as (modifier) And (key match). Holding Alt
        ' and Ctrl with C clicks both Btn_ReimpresionDespacho and Btn_Calculadora.
        If e.Alt And e.KeyCode = Keys.A Then btn_paseaboveda.PerformClick()
        If e.Alt And e.KeyCode = Keys.B Then btn_merchant.PerformClick()
        If e.Alt And e.KeyCode = Keys.C Then Btn_ReimpresionDespacho.PerformClick()
        If e.Alt And e.KeyCode = Keys.D Then Btn_Fidelizacion.PerformClick()
        If e.Alt And e.KeyCode = Keys.E Then Btn_ReimprimirReciboCobro.PerformClick()
        If e.Alt And e.KeyCode = Keys.F Then Btn_FondoCaja.PerformClick()
        If e.Alt And e.KeyCode = Keys.G Then Btn_Egreso.PerformClick()
        If e.Alt And e.KeyCode = Keys.H Then Btn_NotaDebito.PerformClick()
        If e.Alt And e.KeyCode = Keys.I Then Btn_ConsultaGiftCard.PerformClick()
        If e.Alt And e.KeyCode = Keys.J Then Btn_ConsultaWallet.PerformClick()
        If e.Alt And e.KeyCode = Keys.K Then Btn_NotaEntrega.PerformClick()
        If e.Alt And e.KeyCode = Keys.L Then Btn_CargarNotaEntrega.PerformClick()
        ' Ctrl+C and Ctrl+D share their letters with Alt+C and Alt+D, so the modifier held decides
        ' which button is clicked.
        If e.Control And e.KeyCode = Keys.C Then Btn_Calculadora.PerformClick()
        If e.Control And e.KeyCode = Keys.D Then Btn_Visor.PerformClick()
        If e.Control And e.KeyCode = Keys.E Then Btn_ConsultarExistencias.PerformClick()
    End Sub

    ''' <summary>
    ''' The work is delegated to EjecutarAbrirGaveta, so F1 and a mouse click take the same path.
    ''' </summary>
    Private Sub Btn_Abrir_Click(sender As Object, e As EventArgs) Handles btn_abrir.Click
        EjecutarAbrirGaveta()
    End Sub

    ''' <summary>
    ''' A cashier who has FRONT_AplicarDescuento goes straight on and is recorded as their own
    ''' authorizer. Otherwise Autorizado is cleared first, so only an approval given during this
    ''' dialog counts.
    ''' </summary>
    Private Sub Btn_Descuento_Click(sender As Object, e As EventArgs) Handles btn_descuento.Click
        Dim TieneAcceso As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_AplicarDescuento")
        If Not TieneAcceso Then
            Autorizado = False
            If Not Frm_Autorizacion.Created Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "APLICAR DESCUENTO"
                Frm_Autorizacion.lbl_Permiso.Text = "APLICAR DESCUENTO"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "APLICAR DESCUENTO"
                Frm_Autorizacion.lbl_Permiso.Text = "APLICAR DESCUENTO"
                Frm_Autorizacion.TopMost = True
            End If
            ' Without approval the handler exits before the discount form is shown.
            If Autorizado Then
                Autorizado = False
            Else
                Exit Sub
            End If
        Else
            NombreAutorizado = Usuario
        End If
        ' Autorizado is reset on both paths, so the flag is never left True for the next handler.
        Autorizado = False
        Frm_Opciones_descuento.StartPosition = FormStartPosition.CenterScreen
        ' Caso "1" is handed to the discount form before it is shown modally.
        Frm_Opciones_descuento.Caso = "1"
        Frm_Opciones_descuento.ShowDialog()
    End Sub

    Private Sub Btn_NCredito_Click(sender As Object, e As EventArgs) Handles btn_ncredito.Click
        ' Follows the same permission-or-authorization flow as the discount, keyed on
        ' FRONT_NotadeCredito.
        Dim TieneAcceso As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_NotadeCredito")
        If Not TieneAcceso Then
            Autorizado = False
            If Not Frm_Autorizacion.Created Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "NOTA DE CREDITO"
                Frm_Autorizacion.lbl_Permiso.Text = "MODULO DE NOTA DE CREDITO"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "NOTA DE CREDITO"
                Frm_Autorizacion.lbl_Permiso.Text = "MODULO DE NOTA DE CREDITO"
                Frm_Autorizacion.TopMost = True
            End If
            If Autorizado Then
                Autorizado = False
            Else
                Exit Sub
            End If
        Else
            NombreAutorizado = Usuario
        End If
        Autorizado = False
        ' Only an authorized or permitted opening is audited. The audit records the till name, the
        ' acting cashier and NombreAutorizado, who is the cashier when they held the permission.
        Dim Descripcion As String = String.Format("Autorizo de Emision de Nota de credito en Caja: {0}", ConfigCaja.NomCaja)
        CreateAuditoria(Usuario, "Opciones de Caja", Descripcion, DateTime.Now, "Nota Credito", NombreAutorizado)
        Frm_NotaCredito.StartPosition = FormStartPosition.CenterScreen
        ' The credit note form runs modally, and the options form stays open after it returns.
        Frm_NotaCredito.ShowDialog()
    End Sub

    Private Sub Btn_Retencion_Click(sender As Object, e As EventArgs) Handles btn_retencion.Click
        ' Follows the same flow keyed on FRONT_CargarRetencion. Without permission, a supervisor
        ' approval is needed.
        Dim TieneAcceso As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_CargarRetencion")
        If Not TieneAcceso Then
            Autorizado = False
            If Not Frm_Autorizacion.Created Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "CARGAR RETENCION"
                Frm_Autorizacion.lbl_Permiso.Text = "CARGAR COMPROBANTES DE RETENCION"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "CARGAR RETENCION"
                Frm_Autorizacion.lbl_Permiso.Text = "CARGAR COMPROBANTES DE RETENCION"
                Frm_Autorizacion.TopMost = True
            End If
            If Autorizado Then
                Autorizado = False
            Else
                Exit Sub
            End If
        Else
            NombreAutorizado = Usuario
        End If
        Autorizado = False
        ' The audit entry is written before the retention form opens, so it exists even if the
        ' cashier cancels inside that form.
        Dim Descripcion As String = String.Format("Autorizo registro de comprobente de retención en Caja: {0}", ConfigCaja.NomCaja)
        CreateAuditoria(Usuario, "Opciones de Caja", Descripcion, DateTime.Now, "Reg. Comprobente de Eetención", NombreAutorizado)
        Frm_OpcionesCompRetencion.StartPosition = FormStartPosition.CenterScreen
        Frm_OpcionesCompRetencion.ShowDialog()
        ' Unlike the discount and credit note handlers, the options form closes once the retention
        ' dialog returns.
        Close()
    End Sub
End Class
