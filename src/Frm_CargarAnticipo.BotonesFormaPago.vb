' Prepares the advance-payment form for whichever payment-method button was clicked, using the
' button's Text as the single key. That text decides whether the reference and amount fields are
' reset. It is then checked against the register's assigned methods in DatosFormaPago and picks
' the Case that sets which inputs are enabled and which dialog opens. Methods tied to a FRONT
' permission ask Ws.HasAccessFRONT first and, when it is denied, rely on Frm_Autorizacion changing
' the shared Autorizado flag. Card, transfer, mobile and BioPago cases then choose a gateway
' selector and dialog or the manual Frm_FormasPago dialog, guided by ConfigCaja, the stf, InstPgo
' and ms flags and the shared ValidarPogoPorPasarelaDePago. Each dialog is reused through its
' Created state: a new one is configured and shown modally, while an existing one is only brought
' to the front.
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Newtonsoft
Imports Newtonsoft.Json
Imports QRCoder
Imports System.Net.WebRequestMethods
Imports KLK_ComponentesVisuales.Buttons

Partial Public Class Frm_CargarAnticipo
    Inherits Form


#Region "Botones de Formas de Pago"

    ''' <summary>
    ''' Single handler for every payment-method button. It dispatches on the button's Text, so each
    ''' Text must match a Case label below and the TipoFPago values in DatosFormaPago exactly,
    ''' accents and case included. Each Tag must hold an integer, since CInt on a non-numeric Tag
    ''' throws.
    ''' </summary>
    Private Sub Btn_Efectivo_Click(sender As Object, e As EventArgs) Handles Btn_Efectivo.Click, Btn_TarjAlimentacion.Click, Btn_TckAlimentacion.Click, Btn_Transferencia.Click, Btn_Cheque.Click, Btn_EfectivoOM.Click, Btn_TarjetaOM.Click, Btn_TransferenciaOM.Click, Btn_Merchant.Click, Btn_PagoMovil.Click, Btn_TarjetaCredito.Click, Btn_TarjetaDebito.Click, Btn_PagoRapidoOM.Click, Btn_MegaSoft.Click
        ' Counts rows of DatosFormaPago whose TipoFPago equals the clicked text. It starts at
        ' zero, so an empty table gives zero and the unassigned-method message.
        Dim ContFP As Integer = 0

        ' Clear the references and amounts only when switching to a different method. Clicking the
        ' same button again keeps what the cashier already typed.
        If UltLbfp_Seleccionada <> DirectCast(sender, RJButton).Text Then
            ' The lot and the transaction number belong to the previous method, so both are
            ' emptied when the method changes.
            txt_lote.Text = ""
            Txt_NroTransaccion.Text = ""
            ' FormatNumber uses the current culture, so this shows "0.00" or "0,00" depending on
            ' the regional settings.
            Txt_MontoBs.Text = FormatNumber(0, 2)
            ' Both amounts go back to zero together, so an amount typed for the previous method is
            ' never carried into the new one.
            Txt_MontoUsd.Text = FormatNumber(0, 2)
            ' The text is recorded here even when the method later turns out to be unassigned or
            ' is refused. Example: after "Efectivo", a click on an unassigned "Cheque" clears the
            ' fields and stores "Cheque", so a second "Cheque" click clears nothing. DirectCast
            ' requires sender to be an RJButton; any other control type throws
            ' InvalidCastException.
            UltLbfp_Seleccionada = DirectCast(sender, RJButton).Text
        End If

        ' Lbl_FormaPago is the value the loop below compares against, so it must be set before the
        ' loop runs.
        Lbl_FormaPago.Text = DirectCast(sender, RJButton).Text
        ' lblfp shows the same method name as Lbl_FormaPago.
        lblfp.Text = DirectCast(sender, RJButton).Text

        ' Transfer RIF and phone are cleared on every click, even for the same method, so a new
        ' dialog must supply them again.
        RifTrasnferencia = ""
        TelefonoTrasnferencia = ""

        ' Count how many rows of the register's assigned methods have this name. Only zero versus
        ' nonzero matters, so duplicate rows are harmless.
        For i = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
            ' Item returns an Object, so this is a late-bound comparison with the label text. An
            ' exact spelling match is needed, so "Tarjeta debito" without the accent would not
            ' match a "Tarjeta débito" row.
            If DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago") = Lbl_FormaPago.Text Then
                ' The loop does not stop at the first match and always scans every row. Any count
                ' above zero lets the method through.
                ContFP = ContFP + 1
            End If
        Next

        ' Leave before Posicion and the button states change, so the previous selection stays on
        ' screen.
        If ContFP = 0 Then
            ' The cashier is told that the method is not assigned to this register. Nothing else
            ' on the form changes after this point.
            FrmMensaje_SoloAceptar.Show("La forma de pago seleccionada no esta asignada a la caja, por favor verifique", "Información del Sistema")
            ' Every early exit turns KeyPreview back on so the form's keyboard shortcuts work
            ' again.
            Me.KeyPreview = True
            ' Leaving here keeps Posicion and the checked button from the last accepted method.
            Exit Sub
        End If

        ' Record the position only after the method is known to be assigned to the register.
        Posicion = CInt(DirectCast(sender, RJButton).Tag)
        ' Uncheck every method first so only the one chosen below ends up checked.
        DeseleccionarBtnsFPago()

        ' The Select uses the sender's Text, which is the same value just placed in Lbl_FormaPago.
        ' A text that matches no Case leaves every method unchecked, because
        ' DeseleccionarBtnsFPago has already run and Posicion has already been updated.
        Select Case DirectCast(sender, RJButton).Text
            Case "Efectivo"
                ' Cash needs only the two amounts. Transaction number, lot and bank are locked,
                ' and the bank label goes back to "-".
                Btn_Efectivo.Checked = True
                Txt_MontoBs.Enabled = True
                Txt_MontoUsd.Enabled = True
                Txt_NroTransaccion.Enabled = False
                txt_lote.Enabled = False
                Btn_Banco.Enabled = False
                Lbl_Banco.Text = "-"
                ' Focus and SelectAll put the cursor in the bolivar amount with its zero selected,
                ' so the first keystroke replaces it.
                Txt_MontoBs.Focus()
                Txt_MontoBs.SelectAll()

            Case "Cheque"
                ' Without the permission, a supervisor must approve through the authorization
                ' dialog before the method can be applied.
                Dim TienePermiso As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_Cheque")
                ' When HasAccessFRONT returns True, the whole authorization block is skipped and
                ' the method applies directly.
                If TienePermiso = False Then

                    ' Reset first so an approval left over from an earlier request cannot be
                    ' reused.
                    Autorizado = False
                    ' Only a dialog that is not yet created is shown modally and can change
                    ' Autorizado before the check below. An existing one is only raised, so the
                    ' check runs at once with Autorizado still False.
                    If Frm_Autorizacion.Created = False Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        ' Set Caso, the label and the requested permission before ShowDialog,
                        ' because ShowDialog blocks until the dialog closes.
                        Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                        Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO CHEQUE"
                        Frm_Autorizacion.PermisoSolicitado = "FRONT_Cheque"
                        ' Autorizado is read only after this modal call returns, so whatever the
                        ' dialog leaves in it decides the outcome.
                        Frm_Autorizacion.ShowDialog()
                        Frm_Autorizacion.TopMost = True
                    Else
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        ' BringToFront does not wait for the dialog, so execution goes on to the
                        ' Autorizado check at once.
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                        Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO CHEQUE"
                        Frm_Autorizacion.PermisoSolicitado = "FRONT_Cheque"
                        Frm_Autorizacion.TopMost = True
                    End If

                    ' Autorizado was cleared above, so this branch passes only if it became True
                    ' while the authorization dialog was open. Otherwise the button is unchecked
                    ' and the method is abandoned.
                    If Autorizado = False Then
                        ' Only the Cheque button is unchecked here. The other buttons were already
                        ' unchecked by DeseleccionarBtnsFPago.
                        Btn_Cheque.Checked = False
                        Me.KeyPreview = True
                        Exit Sub
                    Else
                        ' Clear the approval after using it, so the next method that needs a
                        ' permission asks for its own.
                        Autorizado = False
                    End If
                End If
                ' Cheque enables the transaction number but not the lot or the bank button.
                Btn_Cheque.Checked = True
                Txt_MontoBs.Enabled = True
                Txt_MontoUsd.Enabled = True
                Txt_NroTransaccion.Enabled = True
                txt_lote.Enabled = False
                Btn_Banco.Enabled = False
                Lbl_Banco.Text = "-"
                ' Focus goes to the transaction number, the one reference field this method
                ' enables.
                Txt_NroTransaccion.Focus()
                ' The shared payment dialog is opened with Caso = 4, a number, while the
                ' method-specific dialogs get the string "3".
                If Frm_FormasPago.Created = False Then
                    ' The shared payment dialog is configured as topmost and given Caso 4 before
                    ' being shown modally.
                    Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                    Frm_FormasPago.TopMost = True
                    Frm_FormasPago.Caso = 4
                    Frm_FormasPago.ShowDialog()
                Else
                    ' For an open dialog, Caso is changed and the window is raised, but the
                    ' handler does not wait for it.
                    Frm_FormasPago.TopMost = True
                    Frm_FormasPago.Caso = 4
                    Frm_FormasPago.BringToFront()
                End If

            ' Same authorization pattern as Cheque, using permission FRONT_EfectivoOM and its own
            ' label text.
            Case "Efectivo OM"
                Dim TienePermiso As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_EfectivoOM")
                If TienePermiso = False Then

                    Autorizado = False
                    If Frm_Autorizacion.Created = False Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                        Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO EFECTIVO OM"
                        Frm_Autorizacion.PermisoSolicitado = "FRONT_EfectivoOM"
                        Frm_Autorizacion.ShowDialog()
                        Frm_Autorizacion.TopMost = True
                    Else
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                        Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO EFECTIVO OM"
                        Frm_Autorizacion.PermisoSolicitado = "FRONT_EfectivoOM"
                        Frm_Autorizacion.TopMost = True
                    End If

                    If Autorizado = False Then
                        Btn_EfectivoOM.Checked = False
                        Me.KeyPreview = True
                        Exit Sub
                    Else
                        Autorizado = False
                    End If
                End If
                ' Once authorized, both amounts are enabled and the three reference inputs are
                ' locked. Lbl_Banco is left as it was.
                Btn_EfectivoOM.Checked = True
                Txt_MontoBs.Enabled = True
                Txt_MontoUsd.Enabled = True
                Txt_NroTransaccion.Enabled = False
                txt_lote.Enabled = False
                Btn_Banco.Enabled = False
                ' Setting Caso before ShowDialog is the only chance, since nothing after it runs
                ' until the dialog closes.
                If Frm_EfectivoOM_Anticipo.Created = False Then
                    ' The cash dialog for this method receives Caso "3" before it is shown.
                    Frm_EfectivoOM_Anticipo.Caso = "3"
                    Frm_EfectivoOM_Anticipo.StartPosition = FormStartPosition.CenterScreen
                    Frm_EfectivoOM_Anticipo.ShowDialog()
                    ' This focus call runs only after the modal cash dialog has closed.
                    Txt_MontoBs.Focus()
                Else
                    Frm_EfectivoOM_Anticipo.Caso = "3"
                    Frm_EfectivoOM_Anticipo.BringToFront()
                    ' With an already open dialog, focus moves to the amount right away while that
                    ' dialog stays on screen.
                    Txt_MontoBs.Focus()
                End If

            ' The permission code FRONT_EfectivoRapidoOM differs from the button text, and the
            ' label shown to the supervisor is "FORMA DE PAGO RAPIDO OM".
            Case "Pago Rapido OM"
                Dim TienePermiso As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_EfectivoRapidoOM")
                If TienePermiso = False Then
                    Autorizado = False
                    If Frm_Autorizacion.Created = False Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                        Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO RAPIDO OM"
                        Frm_Autorizacion.PermisoSolicitado = "FRONT_EfectivoRapidoOM"
                        Frm_Autorizacion.ShowDialog()
                        Frm_Autorizacion.TopMost = True
                    Else
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                        Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO RAPIDO OM"
                        Frm_Autorizacion.PermisoSolicitado = "FRONT_EfectivoRapidoOM"
                        Frm_Autorizacion.TopMost = True
                    End If

                    If Autorizado = False Then
                        Btn_PagoRapidoOM.Checked = False
                        Me.KeyPreview = True
                        Exit Sub
                    Else
                        Autorizado = False
                    End If
                End If
                ' Same field layout as Efectivo OM: both amounts enabled, references and bank
                ' locked.
                Btn_PagoRapidoOM.Checked = True
                Txt_MontoBs.Enabled = True
                Txt_MontoUsd.Enabled = True
                Txt_NroTransaccion.Enabled = False
                txt_lote.Enabled = False
                Btn_Banco.Enabled = False
                ' Opens the quick-payment dialog with Caso "3" in the same new-or-raise way as the
                ' cash dialog.
                If Frm_PagoRapidoOM.Created = False Then
                    Frm_PagoRapidoOM.Caso = "3"
                    Frm_PagoRapidoOM.StartPosition = FormStartPosition.CenterScreen
                    Frm_PagoRapidoOM.ShowDialog()
                    Txt_MontoBs.Focus()
                Else
                    Frm_PagoRapidoOM.Caso = "3"
                    Frm_PagoRapidoOM.BringToFront()
                    Txt_MontoBs.Focus()
                End If

            ' Debit card needs no permission check. Both card references, the transaction number
            ' and the lot, start enabled.
            Case "Tarjeta débito"
                Btn_TarjetaDebito.Checked = True
                Txt_MontoBs.Enabled = True
                Txt_MontoUsd.Enabled = True
                Txt_NroTransaccion.Enabled = True
                txt_lote.Enabled = True
                ' The bank button starts disabled here. No later line in this case enables it
                ' again.
                Btn_Banco.Enabled = False

                ' A gateway selector appears only when the register has a gateway enabled and at
                ' least one gateway flag is on. A result of 0 from Show("3") cancels the whole
                ' selection. The flag is cleared only on the manual path; after a nonzero selector
                ' result it keeps whatever value it already holds.
                If ConfigCaja.PasarelaPago = True AndAlso (stf.ManejaSitef = True OrElse InstPgo.ManejaInstaPagos = True) Then
                    ' Cancelling the selector deselects all methods and unchecks this one.
                    If Frm_SelectorTipoTarjetaNacional.Show("3") = 0 Then
                        ' Cancelling the selector clears every selection, so the form is left with
                        ' no method checked.
                        DeseleccionarBtnsFPago()
                        Btn_TarjetaDebito.Checked = False
                        Me.KeyPreview = True
                        Exit Sub
                    End If
                Else
                    ' Without a usable gateway the flag is forced to False, which guarantees the
                    ' manual branch below.
                    ValidarPogoPorPasarelaDePago = False
                End If

                ' True sends the payment to the gateway dialog for the configured type. False
                ' falls back to the manual dialog and the reference fields.
                If ValidarPogoPorPasarelaDePago = True Then
                    ' ToUpper lets "s" and "S" match the same case. A Nothing TipoPasarelaPago
                    ' throws here. An unknown letter matches no case and opens nothing.
                    Dim TipoPasarelaPago As String = ConfigCaja.TipoPasarelaPago.ToUpper()
                    ' Only "M", "S" and "I" are handled. Any other letter falls through with the
                    ' fields as enabled above.
                    Select Case TipoPasarelaPago
                        ' No dialog for this type; the fields stay as enabled above.
                        Case "M"

                        Case "S"
                            ' A dialog that is not yet created is set up completely before
                            ' ShowDialog, because nothing here runs again until it closes.
                            If Not Frm_TarjetaSitef.Created Then
                                Frm_TarjetaSitef.StartPosition = FormStartPosition.CenterScreen
                                Frm_TarjetaSitef.Caso = "3"
                                ' Only the digits of the client label go to the dialog as the
                                ' document number.
                                Frm_TarjetaSitef.NumDocumento = ExtraerDigitosNumericos(Lbl_AnticipoCliente.Text)
                                ' The dialog gets its own copy of the client data, so changes made
                                ' there do not alter DatosCliente.
                                Frm_TarjetaSitef.DatosCliente = DatosCliente.Copy()
                                ' The dialog runs modally, and the handler ends when it returns.
                                Frm_TarjetaSitef.ShowDialog()
                            Else
                                ' An already open dialog is only raised. Its Caso, NumDocumento
                                ' and DatosCliente keep the values from when it was first set up.
                                Frm_TarjetaSitef.BringToFront()
                            End If

                        ' InstaPago card dialog, prepared in the same way as the Sitef one: digits
                        ' of the client label as the document, plus a copy of the client data.
                        Case "I"
                            If Not Frm_TarjetaInstaPago.Created Then
                                Frm_TarjetaInstaPago.StartPosition = FormStartPosition.CenterScreen
                                Frm_TarjetaInstaPago.Caso = "3"
                                Frm_TarjetaInstaPago.NumDocumento = ExtraerDigitosNumericos(Lbl_AnticipoCliente.Text)
                                Frm_TarjetaInstaPago.DatosCliente = DatosCliente.Copy()
                                Frm_TarjetaInstaPago.ShowDialog()
                            Else
                                Frm_TarjetaInstaPago.BringToFront()
                            End If
                    End Select
                Else
                    ' Manual path: the shared payment dialog opens with Caso 4, and the two
                    ' ConfigPOS flags below may then lock the reference inputs.
                    If Frm_FormasPago.Created = False Then
                        Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 4
                        Frm_FormasPago.ShowDialog()
                    Else
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 4
                        Frm_FormasPago.BringToFront()
                    End If
                    ' With no bank required, the bank button stays disabled.
                    If ConfigPOS.NoRequerirBancoTarjeta = True Then
                        Btn_Banco.Enabled = False
                    End If
                    ' With no transaction data required, both references are set to "0000" and
                    ' locked, and focus moves straight to the amount.
                    If ConfigPOS.NoRequerirDatosTransTarjeta = True Then
                        Txt_NroTransaccion.Text = "0000"
                        txt_lote.Text = "0000"
                        Txt_NroTransaccion.Enabled = False
                        txt_lote.Enabled = False
                        ' With the placeholders filled and locked, only the amount is left for the
                        ' cashier.
                        Txt_MontoBs.Focus()
                    End If
                End If

            ' Credit card follows the debit flow line for line: same national selector, same Sitef
            ' and InstaPago dialogs. Only the checked button differs.
            Case "Tarjeta crédito"
                Btn_TarjetaCredito.Checked = True
                Txt_MontoBs.Enabled = True
                Txt_MontoUsd.Enabled = True
                Txt_NroTransaccion.Enabled = True
                txt_lote.Enabled = True
                Btn_Banco.Enabled = False

                If ConfigCaja.PasarelaPago = True AndAlso (stf.ManejaSitef = True OrElse InstPgo.ManejaInstaPagos = True) Then
                    ' The national card selector is shared with debit cards, and a result of zero
                    ' cancels in the same way.
                    If Frm_SelectorTipoTarjetaNacional.Show("3") = 0 Then
                        DeseleccionarBtnsFPago()
                        Btn_TarjetaCredito.Checked = False
                        Me.KeyPreview = True
                        Exit Sub
                    End If
                Else
                    ValidarPogoPorPasarelaDePago = False
                End If

                ' ValidarPogoPorPasarelaDePago was either forced False above or left unchanged
                ' after a nonzero selector result.
                If ValidarPogoPorPasarelaDePago = True Then
                    Dim TipoPasarelaPago As String = ConfigCaja.TipoPasarelaPago.ToUpper()
                    Select Case TipoPasarelaPago
                        Case "M"

                        ' The same Sitef card dialog as for debit is used, with the same
                        ' digit-only document number.
                        Case "S"
                            If Not Frm_TarjetaSitef.Created Then
                                Frm_TarjetaSitef.StartPosition = FormStartPosition.CenterScreen
                                Frm_TarjetaSitef.Caso = "3"
                                Frm_TarjetaSitef.NumDocumento = ExtraerDigitosNumericos(Lbl_AnticipoCliente.Text)
                                Frm_TarjetaSitef.DatosCliente = DatosCliente.Copy()
                                Frm_TarjetaSitef.ShowDialog()
                            Else
                                Frm_TarjetaSitef.BringToFront()
                            End If

                        Case "I"
                            If Not Frm_TarjetaInstaPago.Created Then
                                Frm_TarjetaInstaPago.StartPosition = FormStartPosition.CenterScreen
                                Frm_TarjetaInstaPago.Caso = "3"
                                Frm_TarjetaInstaPago.NumDocumento = ExtraerDigitosNumericos(Lbl_AnticipoCliente.Text)
                                Frm_TarjetaInstaPago.DatosCliente = DatosCliente.Copy()
                                Frm_TarjetaInstaPago.ShowDialog()
                            Else
                                Frm_TarjetaInstaPago.BringToFront()
                            End If
                    End Select
                Else
                    ' Manual credit-card path. The ConfigPOS flags after it behave exactly as in
                    ' the debit case.
                    If Frm_FormasPago.Created = False Then
                        Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 4
                        Frm_FormasPago.ShowDialog()
                    Else
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 4
                        Frm_FormasPago.BringToFront()
                    End If
                    ' Same rule as for debit cards: with no bank required, the bank button stays
                    ' disabled.
                    If ConfigPOS.NoRequerirBancoTarjeta = True Then Btn_Banco.Enabled = False
                    ' Example: with NoRequerirDatosTransTarjeta True, both reference fields read
                    ' "0000" and are locked, whatever the dialog left in them.
                    If ConfigPOS.NoRequerirDatosTransTarjeta = True Then
                        Txt_NroTransaccion.Text = "0000"
                        txt_lote.Text = "0000"
                        Txt_NroTransaccion.Enabled = False
                        txt_lote.Enabled = False
                        Txt_MontoBs.Focus()
                    End If
                End If

            Case "Tarjeta alimentación"
                ' Food cards always use the manual dialog with lot and transaction number; there
                ' is no gateway path.
                Btn_TarjAlimentacion.Checked = True
                ' Amounts, transaction number and lot are enabled, and the bank button stays off.
                Txt_MontoBs.Enabled = True
                Txt_MontoUsd.Enabled = True
                Txt_NroTransaccion.Enabled = True
                txt_lote.Enabled = True
                Btn_Banco.Enabled = False
                ' The manual dialog opens with Caso 4, the same as for the other card methods.
                If Frm_FormasPago.Created = False Then
                    Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                    Frm_FormasPago.TopMost = True
                    Frm_FormasPago.Caso = 4
                    Frm_FormasPago.ShowDialog()
                Else
                    Frm_FormasPago.TopMost = True
                    Frm_FormasPago.Caso = 4
                    Frm_FormasPago.BringToFront()
                End If

            ' Same authorization pattern, with permission FRONT_TarjetaOM.
            Case "Tarjeta OM"
                Dim TienePermiso As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_TarjetaOM")
                If TienePermiso = False Then
                    Autorizado = False
                    If Frm_Autorizacion.Created = False Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                        Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO TARJETA OM"
                        Frm_Autorizacion.PermisoSolicitado = "FRONT_TarjetaOM"
                        Frm_Autorizacion.ShowDialog()
                        Frm_Autorizacion.TopMost = True
                    Else
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                        Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO TARJETA OM"
                        Frm_Autorizacion.PermisoSolicitado = "FRONT_TarjetaOM"
                        Frm_Autorizacion.TopMost = True
                    End If

                    If Autorizado = False Then
                        Btn_TarjetaOM.Checked = False
                        Me.KeyPreview = True
                        Exit Sub
                    Else
                        Autorizado = False
                    End If
                End If
                Btn_TarjetaOM.Checked = True
                Txt_MontoBs.Enabled = True
                Txt_MontoUsd.Enabled = True
                Txt_NroTransaccion.Enabled = True
                txt_lote.Enabled = True
                Btn_Banco.Enabled = False
                ' Unlike the national cards, this case also resets the bank label to "-".
                Lbl_Banco.Text = "-"

                ' The gateway check here uses the merchant connection or Sitef; InstaPagos is not
                ' considered. Example: PasarelaPago True, MerchantConectado False, ManejaSitef
                ' False, ManejaInstaPagos True gives False, the flag is cleared, and the manual
                ' dialog opens.
                If ConfigCaja.PasarelaPago = True AndAlso (ms.MerchantConectado = True OrElse stf.ManejaSitef = True) Then
                    ' This method uses its own selector, Frm_SelectorTipoTarjetaOM, rather than
                    ' the national one.
                    If Frm_SelectorTipoTarjetaOM.Show("3") = 0 Then
                        DeseleccionarBtnsFPago()
                        Btn_TarjetaOM.Checked = False
                        Me.KeyPreview = True
                        Exit Sub
                    End If
                Else
                    ValidarPogoPorPasarelaDePago = False
                End If

                If ValidarPogoPorPasarelaDePago = True Then
                    Dim TipoPasarelaPago As String = ConfigCaja.TipoPasarelaPago.ToUpper()
                    ' There is no "I" case, so an InstaPago gateway type with the flag True opens
                    ' no dialog, and the transaction and lot fields stay enabled.
                    Select Case TipoPasarelaPago
                        ' Type M takes the references from the gateway, so both fields are locked
                        ' and the amount is entered in USD.
                        Case "M"
                            Txt_NroTransaccion.Enabled = False
                            txt_lote.Enabled = False
                            Txt_MontoUsd.Focus()

                        Case "S"
                            ' Sitef uses an international card dialog here, fed with the
                            ' digit-only document number and a copy of the client data.
                            If Not Frm_TarjetaInterNacionalSitef.Created Then
                                Frm_TarjetaInterNacionalSitef.StartPosition = FormStartPosition.CenterScreen
                                Frm_TarjetaInterNacionalSitef.Caso = "3"
                                Frm_TarjetaInterNacionalSitef.NumDocumento = ExtraerDigitosNumericos(Lbl_AnticipoCliente.Text)
                                Frm_TarjetaInterNacionalSitef.DatosCliente = DatosCliente.Copy()
                                Frm_TarjetaInterNacionalSitef.ShowDialog()
                            Else
                                Frm_TarjetaInterNacionalSitef.BringToFront()
                            End If
                    End Select
                Else
                    ' The manual path uses the shared dialog with Caso 4 and does not apply the
                    ' ConfigPOS reference rules.
                    If Frm_FormasPago.Created = False Then
                        Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 4
                        Frm_FormasPago.ShowDialog()
                    Else
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 4
                        Frm_FormasPago.BringToFront()
                    End If
                End If


            ' Food tickets need only an amount; no reference fields and no dialog.
            Case "Ticket alimentación"
                ' No permission check and no dialog. The bank label is reset and the bolivar
                ' amount gets focus with its text selected.
                Btn_TckAlimentacion.Checked = True
                Txt_MontoBs.Enabled = True
                Txt_MontoUsd.Enabled = True
                Txt_NroTransaccion.Enabled = False
                txt_lote.Enabled = False
                Btn_Banco.Enabled = False
                Lbl_Banco.Text = "-"
                Txt_MontoBs.Focus()
                Txt_MontoBs.SelectAll()

            ' Same authorization pattern, with permission FRONT_Transferencia.
            Case "Transferencia"
                Dim TienePermiso As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_Transferencia")
                If TienePermiso = False Then
                    Autorizado = False
                    If Frm_Autorizacion.Created = False Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                        Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO TRANSFERENCIA"
                        Frm_Autorizacion.PermisoSolicitado = "FRONT_Transferencia"
                        Frm_Autorizacion.ShowDialog()
                        Frm_Autorizacion.TopMost = True
                    Else
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                        Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO TRANSFERENCIA"
                        Frm_Autorizacion.PermisoSolicitado = "FRONT_Transferencia"
                        Frm_Autorizacion.TopMost = True
                    End If

                    If Autorizado = False Then
                        Btn_Transferencia.Checked = False
                        Me.KeyPreview = True
                        Exit Sub
                    Else
                        Autorizado = False
                    End If
                End If
                Btn_Transferencia.Checked = True
                ' Only transfers show and enable the transfer date.
                lbl_fechatransf.Visible = True
                ' The date picker is both enabled and made visible, so the cashier can see and
                ' change it.
                FechaTransferencia.Enabled = True
                FechaTransferencia.Visible = True
                Txt_MontoBs.Enabled = True
                Txt_MontoUsd.Enabled = True
                ' A transfer carries a transaction reference but no lot, and the bank button stays
                ' off.
                Txt_NroTransaccion.Enabled = True
                txt_lote.Enabled = False
                Btn_Banco.Enabled = False
                ' Focus is placed on the amount before the selector, so it is ready when the
                ' selector closes.
                Txt_MontoBs.Focus()
                Txt_MontoBs.SelectAll()

                ' Same gateway condition as the national cards: a gateway enabled on the register,
                ' plus Sitef or InstaPagos.
                If ConfigCaja.PasarelaPago = True AndAlso (stf.ManejaSitef = True OrElse InstPgo.ManejaInstaPagos = True) Then
                    ' The national transfer selector returns zero when cancelled, which undoes the
                    ' whole selection.
                    If Frm_SelectorTipoTranferenciaNacional.Show("3") = 0 Then
                        DeseleccionarBtnsFPago()
                        Btn_Transferencia.Checked = False
                        Me.KeyPreview = True
                        Exit Sub
                    End If
                Else
                    ValidarPogoPorPasarelaDePago = False
                End If

                If ValidarPogoPorPasarelaDePago = True Then
                    Dim TipoPasarelaPago As String = ConfigCaja.TipoPasarelaPago.ToUpper()
                    Select Case TipoPasarelaPago
                        Case "M"

                        Case "S"
                            ' The Sitef transfer dialog gets the digit-only document number and a
                            ' copy of the client data.
                            If Not Frm_TranferenciaSitef.Created Then
                                Frm_TranferenciaSitef.StartPosition = FormStartPosition.CenterScreen
                                Frm_TranferenciaSitef.Caso = "3"
                                Frm_TranferenciaSitef.NumDocumento = ExtraerDigitosNumericos(Lbl_AnticipoCliente.Text)
                                Frm_TranferenciaSitef.DatosCliente = DatosCliente.Copy()
                                Frm_TranferenciaSitef.ShowDialog()
                            Else
                                Frm_TranferenciaSitef.BringToFront()
                            End If

                        Case "I"
                            ' The InstaPago transfer dialog is prepared the same way as the Sitef
                            ' one.
                            If Not Frm_TranferenciaInstaPago.Created Then
                                Frm_TranferenciaInstaPago.StartPosition = FormStartPosition.CenterScreen
                                Frm_TranferenciaInstaPago.Caso = "3"
                                Frm_TranferenciaInstaPago.NumDocumento = ExtraerDigitosNumericos(Lbl_AnticipoCliente.Text)
                                Frm_TranferenciaInstaPago.DatosCliente = DatosCliente.Copy()
                                Frm_TranferenciaInstaPago.ShowDialog()
                            Else
                                Frm_TranferenciaInstaPago.BringToFront()
                            End If
                    End Select
                Else
                    ' Manual transfer: the shared payment dialog with Caso 4.
                    If Frm_FormasPago.Created = False Then
                        Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 4
                        Frm_FormasPago.ShowDialog()
                    Else
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 4
                        Frm_FormasPago.BringToFront()
                    End If
                End If

            ' Same authorization pattern, with permission FRONT_TransferenciaOM.
            Case "Transferencia OM"
                Dim TienePermiso As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_TransferenciaOM")
                If TienePermiso = False Then
                    Autorizado = False
                    If Frm_Autorizacion.Created = False Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                        Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO TRANSFERENCIA OM"
                        Frm_Autorizacion.PermisoSolicitado = "FRONT_TransferenciaOM"
                        Frm_Autorizacion.ShowDialog()
                        Frm_Autorizacion.TopMost = True
                    Else
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                        Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO TRANSFERENCIA OM"
                        Frm_Autorizacion.PermisoSolicitado = "FRONT_TransferenciaOM"
                        Frm_Autorizacion.TopMost = True
                    End If

                    If Autorizado = False Then
                        Btn_TransferenciaOM.Checked = False
                        Me.KeyPreview = True
                        Exit Sub
                    Else
                        Autorizado = False
                    End If
                End If
                Btn_TransferenciaOM.Checked = True
                Txt_MontoBs.Enabled = True
                Txt_MontoUsd.Enabled = True
                ' Both reference inputs and the bank button are locked, so only the amounts are
                ' enabled.
                Txt_NroTransaccion.Enabled = False
                txt_lote.Enabled = False
                Btn_Banco.Enabled = False
                Lbl_Banco.Text = "-"
                Txt_MontoBs.Focus()
                Txt_MontoBs.SelectAll()

                ' Only Sitef counts here. Example: PasarelaPago True with InstaPagos alone gives
                ' False, which clears the flag and opens Frm_TransferenciaOM.
                If ConfigCaja.PasarelaPago = True AndAlso stf.ManejaSitef = True Then
                    ' A zero from the international transfer selector deselects everything and
                    ' leaves the handler.
                    If Frm_SelectorTipoTranferenciaInternacional.Show("3") = 0 Then
                        DeseleccionarBtnsFPago()
                        Btn_TransferenciaOM.Checked = False
                        Me.KeyPreview = True
                        Exit Sub
                    End If
                Else
                    ValidarPogoPorPasarelaDePago = False
                End If

                If ValidarPogoPorPasarelaDePago = True Then
                    Dim TipoPasarelaPago As String = ConfigCaja.TipoPasarelaPago.ToUpper()
                    Select Case TipoPasarelaPago
                        ' Type "M" opens nothing, and execution goes straight to the final
                        ' deselection below.
                        Case "M"

                        Case "S"
                            If Not Frm_ZelleSitef.Created Then
                                Frm_ZelleSitef.StartPosition = FormStartPosition.CenterScreen
                                Frm_ZelleSitef.Caso = "3"
                                ' Here the whole client label is passed as the document number,
                                ' not only its digits.
                                Frm_ZelleSitef.NumDocumento = Lbl_AnticipoCliente.Text
                                ' The dialog receives its own copy of the client data, as in the
                                ' other gateway dialogs.
                                Frm_ZelleSitef.DatosCliente = DatosCliente.Copy()
                                Frm_ZelleSitef.ShowDialog()
                            Else
                                Frm_ZelleSitef.BringToFront()
                            End If

                        Case "I"
                            If Not Frm_ZelleInstaPago.Created Then
                                Frm_ZelleInstaPago.StartPosition = FormStartPosition.CenterScreen
                                Frm_ZelleInstaPago.Caso = "3"
                                ' In contrast with the Sitef case above, InstaPago receives only
                                ' the digits of the client label.
                                Frm_ZelleInstaPago.NumDocumento = ExtraerDigitosNumericos(Lbl_AnticipoCliente.Text)
                                Frm_ZelleInstaPago.DatosCliente = DatosCliente.Copy()
                                Frm_ZelleInstaPago.ShowDialog()
                            Else
                                Frm_ZelleInstaPago.BringToFront()
                            End If
                    End Select
                Else
                    ' Without a gateway, the transfer dialog for this method opens instead of the
                    ' shared payment dialog.
                    If Frm_TransferenciaOM.Created = False Then
                        ' Caso "3" is set before the modal call for a new dialog, and before
                        ' raising an existing one.
                        Frm_TransferenciaOM.Caso = "3"
                        Frm_TransferenciaOM.StartPosition = FormStartPosition.CenterScreen
                        Frm_TransferenciaOM.ShowDialog()
                        Txt_MontoBs.Focus()
                    Else
                        Frm_TransferenciaOM.Caso = "3"
                        Frm_TransferenciaOM.BringToFront()
                        Txt_MontoBs.Focus()
                    End If
                End If

                ' Deselect again after the dialog so this method's button does not stay checked
                ' once the transfer dialog has run.
                Txt_MontoBs.Focus()
                ' This runs on every path that reaches the end of this case, including "M" and the
                ' manual dialog.
                DeseleccionarBtnsFPago()

            ' Same authorization pattern, with permission FRONT_Merchant.
            Case "Merchant"
                Dim TienePermiso As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_Merchant")
                If TienePermiso = False Then
                    Autorizado = False
                    If Frm_Autorizacion.Created = False Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                        Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO MERCHANT"
                        Frm_Autorizacion.PermisoSolicitado = "FRONT_Merchant"
                        Frm_Autorizacion.ShowDialog()
                        Frm_Autorizacion.TopMost = True
                    Else
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                        Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO MERCHANT"
                        Frm_Autorizacion.PermisoSolicitado = "FRONT_Merchant"
                        Frm_Autorizacion.TopMost = True
                    End If

                    If Autorizado = False Then
                        ' On refusal only this button is unchecked before leaving.
                        Btn_Merchant.Checked = False
                        Me.KeyPreview = True
                        Exit Sub
                    Else
                        Autorizado = False
                    End If
                End If
                ' Merchant needs only amounts; no reference fields and no dialog.
                Btn_Merchant.Checked = True
                Txt_MontoBs.Enabled = True
                Txt_MontoUsd.Enabled = True
                Txt_NroTransaccion.Enabled = False
                txt_lote.Enabled = False
                Btn_Banco.Enabled = False
                Lbl_Banco.Text = "-"
                Txt_MontoBs.Focus()
                Txt_MontoBs.SelectAll()

            ' The permission code is FRONT_Transferencia_Merchant, and the supervisor label is
            ' shortened to "TRANSF. MERCHANT".
            Case "Transferencia Merchant"
                Dim TienePermiso As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_Transferencia_Merchant")
                If TienePermiso = False Then
                    Autorizado = False
                    If Frm_Autorizacion.Created = False Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                        Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO TRANSF. MERCHANT"
                        Frm_Autorizacion.PermisoSolicitado = "FRONT_Transferencia_Merchant"
                        Frm_Autorizacion.ShowDialog()
                        Frm_Autorizacion.TopMost = True
                    Else
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                        Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO TRANSF. MERCHANT"
                        Frm_Autorizacion.PermisoSolicitado = "FRONT_Transferencia_Merchant"
                        Frm_Autorizacion.TopMost = True
                    End If

                    If Autorizado = False Then
                        ' When approval is refused, the button unchecked is the MegaSoft one, the
                        ' same button this case checks on success.
                        Btn_MegaSoft.Checked = False
                        Me.KeyPreview = True
                        Exit Sub
                    Else
                        Autorizado = False
                    End If
                End If
                ' Approval and checking for this method use the MegaSoft button.
                Btn_MegaSoft.Checked = True
                Txt_MontoBs.Enabled = True
                Txt_MontoUsd.Enabled = True
                ' The USD amount ends up disabled for this method; the line above is overridden.
                Txt_MontoUsd.Enabled = False
                ' Transaction number, lot and bank are all locked, so the bolivar amount is the
                ' only input left enabled.
                Txt_NroTransaccion.Enabled = False
                txt_lote.Enabled = False
                Btn_Banco.Enabled = False
                ' The USD transfer dialog opens only when the merchant reports USD transfers.
                ' Otherwise only the amount field stays enabled.
                If ms.TrasfMerchantUsd = True Then
                    ' Set Caso before the Created check so both the new and the existing dialog
                    ' receive it.
                    Frm_TransfInternacionalMegasoft.CASO = "3"
                    ' A new dialog is centered and shown modally. An existing one is only raised,
                    ' keeping its current state apart from CASO.
                    If Frm_TransfInternacionalMegasoft.Created = False Then
                        Frm_TransfInternacionalMegasoft.StartPosition = FormStartPosition.CenterScreen
                        Frm_TransfInternacionalMegasoft.ShowDialog()
                    Else
                        Frm_TransfInternacionalMegasoft.BringToFront()
                    End If
                End If

            ' Same authorization pattern. The permission code FRONT_Pago_móvil contains an
            ' accented letter and is passed exactly as written.
            Case "Pago móvil"
                Dim TienePermiso As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_Pago_móvil")
                If TienePermiso = False Then
                    Autorizado = False
                    If Frm_Autorizacion.Created = False Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                        Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO, PAGO MOVIL"
                        Frm_Autorizacion.PermisoSolicitado = "FRONT_Pago_móvil"
                        Frm_Autorizacion.ShowDialog()
                        Frm_Autorizacion.TopMost = True
                    Else
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                        Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO, PAGO MOVIL"
                        Frm_Autorizacion.PermisoSolicitado = "FRONT_Pago_móvil"
                        Frm_Autorizacion.TopMost = True
                    End If

                    If Autorizado = False Then
                        Btn_PagoMovil.Checked = False
                        Me.KeyPreview = True
                        Exit Sub
                    Else
                        Autorizado = False
                    End If
                End If
                ' Once authorized, both amounts are enabled. The transaction number and the bank
                ' are set later, depending on the path.
                Btn_PagoMovil.Checked = True
                Txt_MontoBs.Enabled = True
                Txt_MontoUsd.Enabled = True

                ' Mobile payment never uses a lot, so it is locked before the gateway decision.
                txt_lote.Enabled = False
                ' Not (A = False AndAlso B = False) is the same as A OrElse B. Example:
                ' MerchantConectado False and ManejaSitef True give inner False, then Not gives
                ' True, so the selector shows. There is no Else here, so when this test fails
                ' ValidarPogoPorPasarelaDePago keeps its earlier value, and that value picks the
                ' branch below.
                If ConfigCaja.PasarelaPago = True AndAlso (Not (ms.MerchantConectado = False AndAlso stf.ManejaSitef = False) OrElse InstPgo.ManejaInstaPagos = True) Then
                    If Frm_SelectorTipoPagoMovil.Show("3") = 0 Then
                        DeseleccionarBtnsFPago()
                        Btn_PagoMovil.Checked = False
                        Me.KeyPreview = True
                        Exit Sub
                    End If
                End If

                ' The manual branch below enables the transaction number and bank. The gateway
                ' branches leave those fields as they already were.
                If ValidarPogoPorPasarelaDePago = True Then
                    Dim TipoPasarelaPago As String = ConfigCaja.TipoPasarelaPago.ToUpper()
                    Select Case TipoPasarelaPago
                        ' Type "M" locks the transaction number and the bank, resets the bank
                        ' label and puts focus on the bolivar amount.
                        Case "M"
                            Txt_NroTransaccion.Enabled = False
                            Btn_Banco.Enabled = False
                            Lbl_Banco.Text = "-"
                            Txt_MontoBs.Focus()
                            Txt_MontoBs.SelectAll()
                        Case "S"
                            ' The Sitef mobile-payment dialog gets the digit-only document number
                            ' and a copy of the client data.
                            If Not Frm_PagoMovilSitef.Created Then
                                Frm_PagoMovilSitef.StartPosition = FormStartPosition.CenterScreen
                                Frm_PagoMovilSitef.Caso = "3"
                                Frm_PagoMovilSitef.NumDocumento = ExtraerDigitosNumericos(Lbl_AnticipoCliente.Text)
                                Frm_PagoMovilSitef.DatosCliente = DatosCliente.Copy()
                                Frm_PagoMovilSitef.ShowDialog()
                            Else
                                Frm_PagoMovilSitef.BringToFront()
                            End If

                        Case "I"
                            ' The InstaPago mobile-payment dialog is prepared the same way.
                            If Not Frm_PagoMovilInstaPago.Created Then
                                Frm_PagoMovilInstaPago.StartPosition = FormStartPosition.CenterScreen
                                Frm_PagoMovilInstaPago.Caso = "3"
                                Frm_PagoMovilInstaPago.NumDocumento = ExtraerDigitosNumericos(Lbl_AnticipoCliente.Text)
                                Frm_PagoMovilInstaPago.DatosCliente = DatosCliente.Copy()
                                Frm_PagoMovilInstaPago.ShowDialog()
                            Else
                                Frm_PagoMovilInstaPago.BringToFront()
                            End If
                    End Select
                Else
                    ' Manual mobile payment needs the transaction number and the bank but no lot.
                    Txt_NroTransaccion.Enabled = True
                    ' Mobile payment and manual BioPago are the two cases in this handler that
                    ' enable the bank button. Here no ConfigPOS flag disables it again.
                    Btn_Banco.Enabled = True
                    Lbl_Banco.Text = "-"

                    ' The shared manual dialog opens with Caso 4 after the bank and reference
                    ' fields are set.
                    If Frm_FormasPago.Created = False Then
                        Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 4
                        Frm_FormasPago.ShowDialog()
                    Else
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 4
                        Frm_FormasPago.BringToFront()
                    End If
                End If


            ' Same authorization pattern, with permission FRONT_BioPago and label "FORMA DE PAGO
            ' BIO PAGO".
            Case "BioPago"
                Dim TienePermiso As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_BioPago")
                If TienePermiso = False Then
                    Autorizado = False
                    If Frm_Autorizacion.Created = False Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                        Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO BIO PAGO"
                        Frm_Autorizacion.PermisoSolicitado = "FRONT_BioPago"
                        Frm_Autorizacion.ShowDialog()
                        Frm_Autorizacion.TopMost = True
                    Else
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                        Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO BIO PAGO"
                        Frm_Autorizacion.PermisoSolicitado = "FRONT_BioPago"
                        Frm_Autorizacion.TopMost = True
                    End If

                    If Autorizado = False Then
                        Btn_PagoMovil.Checked = False
                        Me.KeyPreview = True
                        Exit Sub
                    Else
                        Autorizado = False
                    End If
                End If
                ' Approval failure unchecks the mobile-payment button, while success checks the
                ' BioPago button.
                Btn_BioPago.Checked = True
                Txt_MontoBs.Enabled = True
                Txt_MontoUsd.Enabled = True

                ' Or evaluates both flags; either one being True shows the selector.
                If ConfigCaja.PasarelaPago = True AndAlso (ms.MerchantConectado = True Or stf.ManejaSitef = True) Then
                    ' The BioPago selector follows the same rule: zero cancels and clears the
                    ' selection.
                    If Frm_SelectorTipoBioPago.Show("3") = 0 Then
                        DeseleccionarBtnsFPago()
                        Btn_BioPago.Checked = False
                        Me.KeyPreview = True
                        Exit Sub
                    End If
                Else
                    ' No usable gateway, so the flag is forced False and the manual branch runs.
                    ValidarPogoPorPasarelaDePago = False
                End If

                If ValidarPogoPorPasarelaDePago = True Then
                    Dim TipoPasarelaPago As String = ConfigCaja.TipoPasarelaPago.ToUpper()
                    ' Only "M" and "S" are handled. Type "I" opens nothing, and the lot,
                    ' transaction and bank keep their earlier state.
                    Select Case TipoPasarelaPago
                        Case "M"
                            Txt_NroTransaccion.Enabled = False
                            Btn_Banco.Enabled = False
                            Lbl_Banco.Text = "-"
                            Txt_MontoBs.Focus()
                            ' The "M" path ends with the bolivar amount focused and selected,
                            ' ready for entry.
                            Txt_MontoBs.SelectAll()
                        Case "S"
                            If Not Frm_BioPagoSitef.Created Then
                                Frm_BioPagoSitef.StartPosition = FormStartPosition.CenterScreen
                                Frm_BioPagoSitef.Caso = "3"
                                ' The whole client label is passed here without extracting digits.
                                Frm_BioPagoSitef.NumDocumento = Lbl_AnticipoCliente.Text
                                Frm_BioPagoSitef.DatosCliente = DatosCliente.Copy()
                                Frm_BioPagoSitef.ShowDialog()
                            Else
                                ' An existing Sitef BioPago dialog is only raised, without its
                                ' document number or client data being refreshed.
                                Frm_BioPagoSitef.BringToFront()
                            End If
                    End Select
                Else
                    ' Without a gateway, BioPago needs lot, transaction and bank like a card. The
                    ' two config flags below can then lock them again.
                    txt_lote.Enabled = True
                    Txt_NroTransaccion.Enabled = True
                    Btn_Banco.Enabled = True
                    Lbl_Banco.Text = "-"

                    ' The shared payment dialog with Caso 4, the same as the manual card paths.
                    If Frm_FormasPago.Created = False Then
                        Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 4
                        Frm_FormasPago.ShowDialog()
                    Else
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 4
                        Frm_FormasPago.BringToFront()
                    End If

                    ' Same config rule as for cards: with no bank required, the bank button is
                    ' disabled again.
                    If ConfigPOS.NoRequerirBancoTarjeta = True Then
                        ' Example: with NoRequerirBancoTarjeta True, the bank button enabled above
                        ' ends up disabled.
                        Btn_Banco.Enabled = False
                    End If

                    If ConfigPOS.NoRequerirDatosTransTarjeta = True Then
                        ' The "0000" placeholders work the same way as for cards: the references
                        ' are filled and locked, and focus goes to the amount.
                        Txt_NroTransaccion.Text = "0000"
                        txt_lote.Text = "0000"
                        Txt_NroTransaccion.Enabled = False
                        txt_lote.Enabled = False
                        Txt_MontoBs.Focus()
                    End If
                End If
        End Select

    End Sub


#End Region

End Class
