' Saves the Z cash-register close for the current opening and drives keyboard and link navigation
' on the cash count (arqueo) screen. CerrarZ sends the close to the web service Ws. Only a "0"
' reply leads on to the audit record, the close report, locking the main form's controls and
' opening the drawer of the configured printer. The KeyDown handlers pass each amount box through
' SoloNum and move focus along a fixed Enter order. The link handlers open Frm_ListaMov modally
' with a Caso string naming the payment type to list, and state is shared through members such as
' CodApertura, Data_Reporte, Reporte, G_SysClose and Frm_Main.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Text
Partial Public Class Frm_ArqueoCaja
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True once the service has accepted the close, whether or not the report or drawer
    ''' steps then succeed. It returns False when the reply is not "0" or when an exception reaches
    ''' the outer handler. False does not always mean nothing was saved: an exception from
    ''' CreateAuditoria, a message box or DesactivarZ after a "0" reply also ends in False, with
    ''' CierreEjecutado already set to True.
    ''' </summary>
    Private Function CerrarZ() As Boolean
        Try

            Dim Res As String = ""
            Dim ret As String = ""
            Dim Stat As String = ""
            ' With no opening code yet, AbrirCaja is tried first, and only its "0" result makes
            ' LlenarData refill the screen data. Any other result still lets execution go on to
            ' send the close with whatever CodApertura then holds.
            If CodApertura = "" Then
                If AbrirCaja() = "0" Then
                    Call LlenarData()

                Else

                End If

            End If
            ' Lbl_NumCierre.Text is passed in both the first and seventh positions. Only the exact
            ' string "0" counts as success; any other reply text, including an empty one, is
            ' logged and shown to the user as the error.
            Res = Ws.CreateCierreDeCajaZ_Trans(Lbl_NumCierre.Text, CodApertura, ConfigCaja.CodCaja, CodigoVendedorPOS, NombreVendedorPOS, Orden, Lbl_NumCierre.Text, DataArqueo)
            If Res <> "0" Then
                ' Closing the splash and logging each sit in their own Try, so a failure in either
                ' cannot stop the button from being re-enabled or the error message from showing.
                Try
                    CerrarSplashRobusto()
                Catch ex As Exception

                End Try
                ' Re-enabling Btn_Guardar lets the user retry the close after the service rejects
                ' it.
                Btn_Guardar.Enabled = True
                Try
                    ErrorLog(Res.ToString)
                Catch ex As Exception

                End Try
                FrmMensaje_SoloAceptar.Show("Error guardando cierre de caja, por favor verifique " + Res.ToString, msg_app_error)

                Return False

            Else
                ' CierreEjecutado is set as soon as the service confirms, so Frm_Main sees the
                ' close as done even if the report or drawer steps below fail.
                Frm_Main.CierreEjecutado = True
                CreateAuditoria(Usuario, "Cierre de Caja", "Guardo Cierre de Caja: " & CodApertura, Date.Now, "Cierre de caja", Usuario)
            End If
            ' CerrarSplashRobusto is called at several points, each guarded separately, so the
            ' splash is gone before any message box appears.
            Try
                CerrarSplashRobusto()
            Catch ex As Exception

            End Try
            Btn_Guardar.Enabled = True
            FrmMensaje_SoloAceptar.Show("Cierre de caja ejecutado satisfactoriamente", "Información del Sistema")
            ' The main form disables its Z option only after the user has acknowledged the success
            ' message.
            Frm_Main.DesactivarZ()
            ' The report step has its own Try. A failure here only tells the user to print the
            ' close from the BackOffice and does not change the method's return value.
            Try
                ' Data_Reporte is cleared first, so a failed fetch leaves it as Nothing rather
                ' than holding data from an earlier report.
                Data_Reporte = Nothing

                ' Reporte and Data_Reporte are shared members set here before the report form is
                ' shown. The dataset is fetched by opening code and register code, with
                ' CodApertura passed twice, and a copy of it is stored.
                Reporte = "CIERRE"
                Dim _Data As New DataSet
                _Data = Ws.GetCierreCajaSelect(CodApertura, ConfigCaja.CodCaja, CodApertura)
                Data_Reporte = _Data.Copy



                ' Both branches show the report form and then disable the same set of Frm_Main
                ' controls, leaving the main screen without its sale, search and lock actions
                ' after a close.
                Dim _Reporte As New ReportsLaunch
                If _Reporte.Created = False Then
                    _Reporte.Show()
                    Frm_Main.btn_consultar.Enabled = False
                    Frm_Main.btn_borrar.Enabled = False
                    Frm_Main.btn_cancelar.Enabled = False
                    Frm_Main.btn_VentaenEspera.Enabled = False
                    Frm_Main.btn_recuperar.Enabled = False
                    Frm_Main.btn_procesar.Enabled = False
                    Frm_Main.btn_opciones.Enabled = False
                    Frm_Main.btn_bloquear.Enabled = False
                    Frm_Main.txt_cedula.Enabled = False
                Else
                    _Reporte.Close()
                    _Reporte.Show()
                    Frm_Main.btn_consultar.Enabled = False
                    Frm_Main.btn_borrar.Enabled = False
                    Frm_Main.btn_cancelar.Enabled = False
                    Frm_Main.btn_VentaenEspera.Enabled = False
                    Frm_Main.btn_recuperar.Enabled = False
                    Frm_Main.btn_procesar.Enabled = False
                    Frm_Main.btn_opciones.Enabled = False
                    Frm_Main.btn_bloquear.Enabled = False
                    Frm_Main.txt_cedula.Enabled = False
                End If
            Catch ex As Exception
                FrmMensaje_SoloAceptar.Show("En estos momentos no es posible el reporte de cierre de caja, por favor intente generar el mismo a traves del BackOffice", "Información del Sistema")

                ' The raw exception text is shown only when this confirmation dialog returns 1.
                If FrmMensaje_AceptarCancelar.Show("¿DESEA VISUALIZAR EL MENSAJE DEL SISTEMA?", "Información del Sistema", "SI", "NO") = 1 Then

                    FrmMensaje_SoloAceptar.Show(ex.ToString, "Información del Sistema")
                End If
            End Try
            Try
                CerrarSplashRobusto()
            Catch ex As Exception

            End Try
            ' After a confirmed close, saving and options stay disabled on this form, and
            ' G_SysClose is raised for the rest of the application.
            Btn_Guardar.Enabled = False
            Btn_Opciones.Enabled = False
            G_SysClose = True
            Try

                ' The model is compared case-insensitively by upper-casing both sides, so a
                ' configured "vmax" matches the VMAX case. A model not listed matches no case and
                ' opens no drawer. Driver errors are swallowed in every branch, so the method
                ' still returns True.
                Select Case UCase(ConfigCaja.ModeloImpresora)
                    Case UCase("Desarrollos PNP")
                        Try
                            ' The PNP port is closed on both outcomes. A False result from
                            ' AbrirGavetaPNP is reported as no drawer detected.
                            If ImpresionPNP.AbrirGavetaPNP() Then
                                ImpresionPNP.CerrarpuertoPNP()
                            Else
                                FrmMensaje_SoloAceptar.Show("No se detecto ninguna gaveta conectada, por favor verifique", "Información del Sistema")
                                ImpresionPNP.CerrarpuertoPNP()
                            End If
                        Catch ex As Exception

                        End Try
                    Case UCase("Factory HKA")
                        Try
                            If AbrirGavetaFHKA(ConfigCaja.PuertoImpresora) = True Then
                                CerrarPuertoFHKA()
                            Else

                                ' This branch and the later ones close the splash before the
                                ' warning, so the message does not stay hidden behind it.
                                Try
                                    CerrarSplashRobusto()
                                Catch ex As Exception

                                End Try
                                FrmMensaje_SoloAceptar.Show("No se detecto ninguna gaveta conectada, por favor verifique", "Información del Sistema")
                                CerrarPuertoFHKA()
                            End If

                        Catch ex As Exception

                        End Try
                    Case UCase("VMAX")
                        Try
                            ' The VMAX driver signals success with 0 rather than True. Any other
                            ' return code is reported as no drawer and the port is still closed.
                            If AbrirGavetaVMAX(ConfigCaja.PuertoImpresora) = 0 Then
                                CerrarpuertoVMAX()
                            Else

                                Try
                                    CerrarSplashRobusto()
                                Catch ex As Exception

                                End Try
                                FrmMensaje_SoloAceptar.Show("No se detecto ninguna gaveta conectada, por favor verifique", "Información del Sistema")
                                CerrarpuertoVMAX()
                            End If
                        Catch ex As Exception

                        End Try

                    ' VB Select Case does not fall through, so TORBEVO, Ticket and PrinterX open
                    ' no drawer at all.
                    Case UCase("TORBEVO")
                    Case UCase("BemaTech")
                        Try
                            ' As with the other drivers, the BemaTech port is closed whether or
                            ' not the drawer answered.
                            If ImpresionBemaTech.AbrirGavetaBemaTech = True Then

                                CerrarPuertoBemaTech()
                            Else

                                Try
                                    CerrarSplashRobusto()
                                Catch ex As Exception

                                End Try
                                FrmMensaje_SoloAceptar.Show("No se detecto ninguna gaveta conectada, por favor verifique", "Información del Sistema")
                                CerrarPuertoBemaTech()
                            End If
                        Catch ex As Exception

                        End Try
                    Case UCase("AEG")
                        ' AEG is the only driver branch with no port close and no Try of its own,
                        ' so its exceptions are caught by the surrounding Try.
                        If ImpresionAEG.AbrirGavetaAEG() Then

                        Else

                            FrmMensaje_SoloAceptar.Show("No se detecto ninguna gaveta conectada, por favor verifique", "Información del Sistema")

                        End If

                    Case UCase("Ticket")
                    Case UCase("PrinterX")

                End Select
            Catch ex As Exception
            End Try

            ' Reached after a confirmed close regardless of the report or drawer outcome.
            Return True
        Catch ex As Exception
            ' Outer handler: it shows the full exception text, re-enables Btn_Guardar for a retry,
            ' and then logs and closes the splash, each step guarded so neither can throw out of
            ' the method.
            FrmMensaje_SoloAceptar.Show(ex.ToString, msg_app_error)
            Btn_Guardar.Enabled = True
            Try
                ErrorLog(ex.ToString)
            Catch aa As Exception

            End Try
            Try
                CerrarSplashRobusto()
            Catch ex2 As Exception

            End Try
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Each amount box runs SoloNum on every key first. On Enter it marks the key handled and moves
    ''' focus to the next box. Main order: cash, dollars, euros, pesos, debit, credit, USD card,
    ''' transfer, USD transfer, Merchant, Megasoft, Pago Móvil, BioPago, Cashea, gift card,
    ''' credit-note payment, nc1, optionally Anticipo1, fc1, ret1, outflows (Egresos), comments.
    ''' </summary>
    Private Sub txt_efectivo1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Efectivo1.KeyDown
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            Txt_Dolares1.Focus()
        End If
    End Sub
    Private Sub txt_Dolares1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Dolares1.KeyDown
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            Txt_Euros1.Focus()
        End If
    End Sub
    Private Sub txt_euro1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Euros1.KeyDown
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            Txt_Pesos1.Focus()
        End If
    End Sub
    Private Sub Txt_Pesos1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Pesos1.KeyDown
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            Txt_TarjDebito1.Focus()
        End If
    End Sub
    Private Sub txt_tdeb1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_TarjDebito1.KeyDown
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            Txt_TarjCredito1.Focus()
        End If
    End Sub
    Private Sub txt_tcred1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_TarjCredito1.KeyDown
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            Txt_TarjetaUSD1.Focus()
        End If
    End Sub
    Private Sub Txt_TarjetaUSD1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_TarjetaUSD1.KeyDown
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            Txt_Transferencia1.Focus()
        End If
    End Sub
    Private Sub txt_transf1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Transferencia1.KeyDown
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            Txt_TransferenciaUSD1.Focus()
        End If
    End Sub
    Private Sub txt_transUSD1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_TransferenciaUSD1.KeyDown
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            Txt_Merchant1.Focus()
        End If
    End Sub
    Private Sub Txt_Merchant1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Merchant1.KeyDown
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            Txt_Megasoft1.Focus()
        End If
    End Sub
    Private Sub Txt_Megasoft1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Megasoft1.KeyDown
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            Txt_PagoMovil1.Focus()
        End If
    End Sub
    Private Sub Txt_PagoMovil1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_PagoMovil1.KeyDown
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            Txt_BioPago1.Focus()
        End If
    End Sub
    Private Sub Txt_BioPago1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_BioPago1.KeyDown
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            Txt_Cashea1.Focus()
        End If
    End Sub
    Private Sub Txt_Cashea1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Cashea1.KeyDown
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            Txt_GiftCard1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The gift card box jumps straight to the credit-note payment box, so Enter never reaches the
    ''' wallet-to-other-payments boxes from the main sequence.
    ''' </summary>
    Private Sub Txt_GiftCard1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_GiftCard1.KeyDown
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            Txt_PagoNotaCred1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Wallet, coupon, loyalty points, corporate benefit, e-commerce and other payments form a side
    ''' sequence that rejoins the main one at Txt_PagoNotaCred1.
    ''' </summary>
    Private Sub Txt_Wallet1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Wallet1.KeyDown
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            Txt_Cupon1.Focus()
        End If
    End Sub

    Private Sub Txt_Cupon1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Cupon1.KeyDown
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            Txt_PagoPtosFidelidad1.Focus()
        End If
    End Sub
    Private Sub Txt_PagoPtosFidelidad1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_PagoPtosFidelidad1.KeyDown
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            Txt_BeneficioCorporativo1.Focus()
        End If
    End Sub
    Private Sub Txt_BeneficioCorporativo1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_BeneficioCorporativo1.KeyDown
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            Txt_PagosEcommerce1.Focus()
        End If
    End Sub
    Private Sub Txt_PagosEcommerce1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_PagosEcommerce1.KeyDown
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            Txt_OtrasFormasPago1.Focus()
        End If
    End Sub
    Private Sub Txt_OtrasFormasPago1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_OtrasFormasPago1.KeyDown
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            Txt_PagoNotaCred1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Euro and peso transfer boxes form a second side sequence that also ends at
    ''' Txt_PagoNotaCred1.
    ''' </summary>
    Private Sub Txt_transEUROS1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_transEUROS1.KeyDown
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            Txt_transPESOS1.Focus()
        End If
    End Sub
    Private Sub Txt_transPESOS1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_transPESOS1.KeyDown
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            Txt_PagoNotaCred1.Focus()
        End If
    End Sub
    Private Sub txt_Pagocnc1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_PagoNotaCred1.KeyDown
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            txt_nc1.Focus()
        End If
    End Sub
    Private Sub txt_nc1_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_nc1.KeyDown
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            ' The advance box (Txt_Anticipo1) is part of the Enter sequence only when the POS
            ' module handles credit balances. Otherwise focus skips from nc1 directly to fc1.
            If ConfigPOS.Modulos.ManejaSaldoAfavor Then
                Txt_Anticipo1.Focus()
            Else
                txt_fc1.Focus()
            End If

        End If
    End Sub
    Private Sub Txt_Anticipo1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Anticipo1.KeyDown
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            txt_fc1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Egresos is the last amount box; Enter leaves the amounts and moves to the free-text
    ''' comments.
    ''' </summary>
    Private Sub txt_egresos1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Egresos1.KeyDown
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            Txt_Comentarios.Focus()

        End If
    End Sub

    Private Sub txt_fc1_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_fc1.KeyDown
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            txt_ret1.Focus()
        End If
    End Sub
    Private Sub txt_ret1_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_ret1.KeyDown
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
            Txt_Egresos1.Focus()
        End If
    End Sub

#Region "FUNCIONES PARA ABRIR EN ARQUEO DE CAJA"

    ''' <summary>
    ''' Each link opens the shared default instance of Frm_ListaMov, centered and modal, with Caso
    ''' naming the movement type to list. The Created check skips the call when that form already
    ''' exists as a window, so a second instance is never opened.
    ''' </summary>
    Private Sub lnk_efectivo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnk_efectivo.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Efectivo"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Foreign-currency cash uses the common "Efectivo OM" case, and the currency is told apart
    ''' through TipoMoneda. For example, the dollar link sends Caso "Efectivo OM" with TipoMoneda
    ''' "DOLARES".
    ''' </summary>
    Private Sub lnk_Dolares_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnk_Dolares.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Efectivo OM"
            Frm_ListaMov.TipoMoneda = "DOLARES"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    Private Sub lnk_Euro_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnk_Euro.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Efectivo OM"
            Frm_ListaMov.TipoMoneda = "EUROS"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    Private Sub lnk_Pesos_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnk_Pesos.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Efectivo OM"
            Frm_ListaMov.TipoMoneda = "PESOS"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Links that do not set TipoMoneda leave it at whatever value the instance last received.
    ''' </summary>
    Private Sub lnk_tdeb_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnk_tdeb.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Tarjeta débito"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    Private Sub lnk_tcred_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnk_tcred.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Tarjeta crédito"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' The USD card link uses "Tarjeta OM" without setting TipoMoneda, unlike the cash and transfer
    ''' foreign-currency links.
    ''' </summary>
    Private Sub lnk_tarjUSD_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnk_tarjUSD.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Tarjeta OM"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    Private Sub lnl_transf_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnl_transf.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Transferencia"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Dollar transfers follow the same pattern as foreign cash: the shared "Transferencia OM" case
    ''' plus TipoMoneda "DOLARES".
    ''' </summary>
    Private Sub lnk_transUSD_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnk_transUSD.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Transferencia OM"
            Frm_ListaMov.TipoMoneda = "DOLARES"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub


    Private Sub lnk_Merchant_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnk_merchant.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Merchant"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' The Megasoft link lists the "Transferencia Merchant" case, so the Caso string does not
    ''' follow the link's name.
    ''' </summary>
    Private Sub lnk_MegaSoft_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnk_megaSoft.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Transferencia Merchant"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    Private Sub lnk_PagoMovil_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Lnk_pagoMovil.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Pago móvil"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    Private Sub Lnk_BioPago_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Lnk_BioPago.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "BioPago"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    Private Sub Lnk_Cashea_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Lnk_Cashea.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Cashea"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

#End Region

End Class
