' Handles every payment-method button on Frm_PagoCred through one Click handler, which routes on
' the pressed button's caption. While a balance remains, it first resets the transfer data and
' refills the amounts on a change of method. It then requires the caption to appear in the
' register's DatosFormaPago table, stores the button Tag as the payment and IGTF position, and
' calls DeseleccionarBtnsFPago, which also recomputes ValidarPogoPorPasarelaDePago. Each case asks
' Ws.HasAccessFRONT for a permission key and falls back to a supervisor through Frm_Autorizacion
' and the shared Autorizado flag. Gateway-capable cases may show a chooser, then open a window
' picked by ConfigCaja.TipoPasarelaPago or the manual Frm_FormasPago window.
Imports KLK_ComponentesVisuales
Imports MODELO
Imports MODELO.TO.[Interface]

Partial Public Class Frm_PagoCred
    Inherits System.Windows.Forms.Form

#Region "DECLARACIONES"

#Region "EVENTOS"
    ''' <summary>
    ''' One Click handler serves every payment-method button. The order is: reset the transfer data,
    ''' refill amounts on a change of method, check the method is assigned to the register, take the
    ''' button's Tag as the position, clear all buttons, then run the per-method permission check
    ''' and field setup. Many methods finish by opening that method's window and clearing the
    ''' selection once it returns.
    ''' </summary>
    Private Sub Btn_Efectivo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Efectivo.Click, Btn_EfectivoOM.Click, Btn_TckAlimentacion.Click, Btn_TarjAlimentacion.Click, Btn_TarjetaCredito.Click, Btn_TarjetaDebito.Click, Btn_GiftCard.Click, Btn_TarjetaOM.Click, Btn_PagoRapidoOM.Click, Btn_Cheque.Click, Btn_Transferencia.Click, Btn_TransferenciaOM.Click, Btn_PagoMovil.Click, Btn_BioPago.Click, Btn_Merchant.Click, Btn_Cashea.Click, Btn_Wallet.Click, Btn_BeneficioCorp.Click, Btn_PagosEcommerce.Click, Btn_Cupon.Click, Btn_OtrasFormasPago.Click, Btn_PuntosFidelidad.Click, Btn_OtrasRetenciones.Click, Btn_PagoNotaCredito.Click, Btn_MegaSoft.Click, Btn_AnticipoDifCambiario.Click

        ' The handler works only while the amount paid is below the amount due plus IGTF. For
        ' example, with 100 due and 3 IGTF, a paid amount of 102.99 proceeds, while 103 makes the
        ' click do nothing. All three boxes must hold text that CDec can convert, otherwise the
        ' conversion throws before anything changes.
        If CDec(Txt_Pagado.Text) < CDec(Txt_aPagar.Text) + CDec(Txt_IGTF.Text) Then
            ' The transfer RIF and phone are cleared on every click while a balance is due, even
            ' when the same method is chosen again, and even if the register check below then
            ' refuses the method.
            RifTrasnferencia = ""
            ' DeseleccionarBtnsFPago clears these two fields again further down, so for an
            ' accepted method this clear is repeated. This early clear is the one that takes
            ' effect when the register check exits, because that exit returns before
            ' DeseleccionarBtnsFPago is reached.
            TelefonoTrasnferencia = ""
            ' The comparison is by caption. A repeated click on the method already in use keeps
            ' the lote, the transaction number and the typed amounts. Only a change of method
            ' resets them. UltLbfp_Seleccionada is updated even if the register check or the
            ' permission below then refuses the method, so clicking that same refused method again
            ' will not reset the fields.
            If UltLbfp_Seleccionada <> CType(sender, KLK_ComponentesVisuales.Buttons.RJButton).Text Then
                ' This reset runs before the register check. A lote or transaction number typed
                ' for the previous method is therefore wiped even when the newly clicked method is
                ' refused and the previous button stays checked.
                Txt_Lote.Text = ""
                Txt_NroTransaccion.Text = ""
                ' On a change of method the amount fields start again from the full remaining
                ' balance in BS and USD, not from what was last typed.
                Txt_Monto.Text = MontoApagarBS
                ' Both amounts are stored as text without the FormatNumber step that the Wallet
                ' and Puntos Fidelidad cases use. The Gift Card case later copies Txt_Usd into its
                ' own window, so on a change of method that window starts from this value.
                Txt_Usd.Text = MontoApagarUSD
                ' The next click compares against this stored caption.
                ' ValidarPagoMovilSinPasarelaPago sets it back to an empty string. After that, a
                ' click on any captioned method counts as a change, including the same method
                ' again, and the fields are refilled.
                UltLbfp_Seleccionada = CType(sender, KLK_ComponentesVisuales.Buttons.RJButton).Text
            End If
            ' Lbl_FormaPago must be set before the register check, because the loop below compares
            ' against this label rather than against the button. Both labels keep the new caption
            ' even when the register check or the authorization then refuses the method.
            Me.Lbl_FormaPago.Text = CType(sender, KLK_ComponentesVisuales.Buttons.RJButton).Text
            ' lblfp receives the same caption. ValidarPagoMovilSinPasarelaPago resets
            ' Lbl_FormaPago to "-" but does not touch lblfp, so after that call the two labels can
            ' differ.
            Me.lblfp.Text = CType(sender, KLK_ComponentesVisuales.Buttons.RJButton).Text
            ' The counter is local and starts at zero on every click. The loop only adds to it, so
            ' the test after the loop only needs to compare it with zero.
            Dim existeEnCaja As Integer = 0

            ' A method counts as assigned to the register when at least one row's column 2 equals
            ' the label. The comparison goes through VB "=" on an Object, so it follows the
            ' project's Option Compare setting. Duplicate rows are harmless, because only a count
            ' of zero is acted on. With no rows at all, every method is refused.
            For i = 0 To DatosFormaPago.Tables(0).Rows.Count - 1 Step 1
                ' Column 2 is read by position, so this test depends on the table's column order.
                ' For example, if the rows hold "Efectivo" and "Cheque" in that column, a click on
                ' Transferencia leaves the count at 0 and the method is refused. A click on Cheque
                ' counts 1 and continues.
                If DatosFormaPago.Tables(0).Rows(i)(2) = Lbl_FormaPago.Text Then existeEnCaja += 1
            Next
            If existeEnCaja = 0 Then
                ' The message does not name the method. Lbl_FormaPago, set just before, already
                ' shows the refused caption while the message is on screen.
                FrmMensaje_SoloAceptar.Show("La forma de pago seleccionada no esta asignada a la caja, por favor verifique", "Información del Sistema")
                ' This exit comes before Posicion is updated and before the buttons are cleared,
                ' so the previous position and the previously checked button stay in effect.
                ' KeyPreview is set back to True on this exit and on every other early exit in the
                ' handler, and any new exit path has to do the same.
                KeyPreview = True : Exit Sub
            End If

            ' The payment position and the IGTF position both take the button's Tag, so the two
            ' stay equal after every accepted selection.
            Posicion = CType(sender, KLK_ComponentesVisuales.Buttons.RJButton).Tag
            ' Tag is an Object, so each field receives whatever value the designer stored there,
            ' converted as that field's type requires. A button left without a Tag gives Nothing
            ' to both fields.
            PosicionIGTF = CType(sender, KLK_ComponentesVisuales.Buttons.RJButton).Tag

            ' Each case sets its own button as checked only after this call, so at most one method
            ' button is checked at a time. Cases that finish through a window clear the selection
            ' again at their end.
            DeseleccionarBtnsFPago()

            ' Routing is by caption text, not by which button raised the event. A caption renamed
            ' in the designer reaches no case, and only the deselect above runs. A caption that
            ' matches no case leaves the entry fields as the previous method left them. Each
            ' caption must also appear exactly in column 2 of the register table checked above.
            Select Case CType(sender, KLK_ComponentesVisuales.Buttons.RJButton).Text
                ' Select Case on strings follows the project's Option Compare setting, as the
                ' register loop does. Under binary comparison, a caption typed as "efectivo" would
                ' match neither this case nor the table row.
                Case "Efectivo"
                    ' Efectivo needs no permission and opens no window. Only the BS amount is open
                    ' for entry.
                    Btn_Efectivo.Checked = True
                    Txt_Monto.Enabled = True
                    ' DeseleccionarBtnsFPago has already disabled these boxes. Setting them here
                    ' spells out this case's full field layout without relying on that call.
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = False
                    Txt_Lote.Enabled = False
                    ' DeseleccionarBtnsFPago does not touch Btn_Banco or Lbl_Banco, so every case
                    ' that wants them off must set them itself. A case that skips these lines
                    ' keeps whatever state the previous method left.
                    Btn_Banco.Enabled = False
                    Lbl_Banco.Text = "-"
                    ' SelectAll after Focus highlights the prefilled balance, so the first
                    ' keystroke replaces it instead of being added to it.
                    Txt_Monto.Focus() : Txt_Monto.SelectAll()
                ' Cheque is the first case with the supervisor fallback. Most cases after it
                ' repeat the same block and change only the permission key and the label text.
                Case "Cheque"
                    ' HasAccessFRONT decides from the current user and a permission key. A
                    ' supervisor is asked only when it returns False. The same key goes to the
                    ' approval window as PermisoSolicitado, so the key and the label text shown
                    ' there must change together.
                    Dim NivelAutorizado As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_Cheque")
                    ' HasAccessFRONT is called again on every click of this method. Its answer is
                    ' never kept from an earlier click.
                    If NivelAutorizado = False Then
                        ' Autorizado is cleared before asking, so an approval left over from an
                        ' earlier method cannot let this one through.
                        Autorizado = False
                        If Not Frm_Autorizacion.Created Then
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                            Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO CHEQUE"
                            Frm_Autorizacion.PermisoSolicitado = "FRONT_Cheque"
                            ' ShowDialog blocks until the approval window closes, and Autorizado
                            ' is read only after that.
                            Frm_Autorizacion.ShowDialog()
                            ' TopMost is set after ShowDialog has returned, so it applies only to
                            ' later showings of the window, not to the dialog just closed.
                            Frm_Autorizacion.TopMost = True
                        Else
                            ' When the approval window already exists it is only brought to the
                            ' front. Nothing on this path waits for a decision before the
                            ' Autorizado check below.
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.BringToFront()
                            Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                            Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO CHEQUE"
                            Frm_Autorizacion.PermisoSolicitado = "FRONT_Cheque"
                            ' This path does not wait for a decision, and Autorizado was cleared
                            ' just before. The check that follows therefore sees False, unless one
                            ' of these property assignments sets it, and the method is refused.
                            Frm_Autorizacion.TopMost = True
                        End If
                        ' A refused method is unchecked and the handler stops. None of the entry
                        ' fields set further down are touched.
                        If Not Autorizado Then
                            ' On the modal path this uncheck repeats work, because
                            ' DeseleccionarBtnsFPago already unchecked every RJButton placed
                            ' directly in Panel_FormaPago. It matters only for a button that sits
                            ' somewhere else.
                            Me.Btn_Cheque.Checked = False
                            KeyPreview = True
                            Exit Sub
                        Else
                            ' The flag is reset after a granted approval, so the next method that
                            ' needs one asks again.
                            Autorizado = False
                        End If
                    End If


                    ' The button is checked only once permission is settled, so a refused cheque
                    ' never shows as selected.
                    Me.Btn_Cheque.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    ' Cheque opens the transaction number for the cheque reference and keeps lote
                    ' closed. This handler opens lote only for the card cases and for manual
                    ' BioPago.
                    Txt_NroTransaccion.Enabled = True
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False
                    Lbl_Banco.Text = "-"
                    ' Focus is placed on the reference field before Frm_FormasPago is shown, so
                    ' the cheque number is the field made ready for entry.
                    Txt_NroTransaccion.Focus()

                    ' Frm_FormasPago receives Caso as the number 2, while the OM and gateway
                    ' windows receive the string "2". If the window is already open, only TopMost
                    ' and Caso are refreshed, and the handler continues without waiting.
                    If Not Frm_FormasPago.Created Then
                        Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 2
                        ' Unlike the OM windows, Frm_FormasPago is not followed by
                        ' DeseleccionarBtnsFPago. After it returns, the cheque button stays
                        ' checked and its fields stay enabled.
                        Frm_FormasPago.ShowDialog()
                    Else
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 2
                        Frm_FormasPago.BringToFront()
                    End If

                Case "Efectivo OM"
                    ' Efectivo OM repeats the cheque supervisor block with its own key and label.
                    ' A change to how approval works has to be made in each of these copies.
                    Dim NivelAutorizado As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_EfectivoOM")
                    If NivelAutorizado = False Then
                        Autorizado = False
                        If Not Frm_Autorizacion.Created Then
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
                        If Not Autorizado Then
                            Me.Btn_EfectivoOM.Checked = False
                            KeyPreview = True
                            Exit Sub
                        Else
                            Autorizado = False
                        End If
                    End If

                    Me.Btn_EfectivoOM.Checked = True
                    ' This case never enables Txt_Monto, so it keeps the disabled state that
                    ' DeseleccionarBtnsFPago gave it.
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = False
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False

                    ' Caso is assigned on both branches, so an already open window also gets "2".
                    ' Focus returns to Txt_Monto only after ShowDialog returns.
                    If Not Frm_EfectivoOM.Created Then
                        ' Caso is assigned before StartPosition and before ShowDialog, so the
                        ' value is already in place when the window starts.
                        Frm_EfectivoOM.Caso = "2"
                        Frm_EfectivoOM.StartPosition = FormStartPosition.CenterScreen
                        Frm_EfectivoOM.ShowDialog()
                        Txt_Monto.Focus()
                    Else
                        Frm_EfectivoOM.Caso = "2"
                        Frm_EfectivoOM.BringToFront()
                        Txt_Monto.Focus()
                    End If

                    ' The selection is cleared once the window returns, because the amount is
                    ' taken there. When the window was only raised, this runs at once.
                    DeseleccionarBtnsFPago()
                Case "Pago Rapido OM"
                    ' The permission key for Pago Rapido OM is FRONT_EfectivoRapidoOM. It is not
                    ' built from the caption, so it cannot be derived by renaming.
                    Dim NivelAutorizado As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_EfectivoRapidoOM")
                    If NivelAutorizado = False Then
                        Autorizado = False
                        If Not Frm_Autorizacion.Created Then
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
                        If Not Autorizado Then
                            Me.Btn_PagoRapidoOM.Checked = False
                            KeyPreview = True
                            Exit Sub
                        Else
                            Autorizado = False
                        End If
                    End If

                    Me.Btn_PagoRapidoOM.Checked = True
                    ' Unlike Efectivo OM, this case enables Txt_Monto before its window appears.
                    ' The focus call after Frm_PagoRapidoOM returns therefore lands on an enabled
                    ' box, until DeseleccionarBtnsFPago disables it again right afterwards.
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = False
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False

                    If Not Frm_PagoRapidoOM.Created Then
                        Frm_PagoRapidoOM.Caso = "2"
                        Frm_PagoRapidoOM.StartPosition = FormStartPosition.CenterScreen
                        Frm_PagoRapidoOM.ShowDialog()
                        Txt_Monto.Focus()
                    Else
                        Frm_PagoRapidoOM.Caso = "2"
                        Frm_PagoRapidoOM.BringToFront()
                        Txt_Monto.Focus()
                    End If
                    ' This is the same clear-after-window step as in Efectivo OM. It also empties
                    ' CodCondicionDePagoCashea and both transfer fields once more.
                    DeseleccionarBtnsFPago()
                ' Nota de crédito has no supervisor check and opens a new search window. It never
                ' calls DeseleccionarBtnsFPago, so after the search closes its button stays
                ' checked and Txt_Monto stays enabled.
                Case "Nota de crédito"
                    Me.Btn_PagoNotaCredito.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = False
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False
                    ' "-" is the placeholder that the cases use in Lbl_Banco when no bank applies.
                    Lbl_Banco.Text = "-"

                    ' A new Frm_Busqueda is created on every click, so no Created test applies.
                    ' The TopMost and focus calls after ShowDialog run only once that dialog has
                    ' closed.
                    Dim Buscar_Doc As New Frm_Busqueda
                    Buscar_Doc.StartPosition = FormStartPosition.CenterScreen
                    Buscar_Doc.Caso = "BUSCARNCCREDITO"
                    ' The title and the search label are set on the new instance before it is
                    ' shown. Nothing carries over between clicks, because each click builds a new
                    ' window.
                    Buscar_Doc.Text = "Buscar nota de crédito" : Buscar_Doc.Lbl_Buscar.Text = "Número/Cliente"
                    Buscar_Doc.ShowDialog() : Buscar_Doc.TopMost = True
                    Buscar_Doc.txt_filtro.Focus()
                    ' A form shown with ShowDialog is hidden, not disposed, when it closes. This
                    ' Dispose releases the instance created for this click, so repeated
                    ' credit-note searches do not leave instances behind.
                    Buscar_Doc.Dispose()
                Case "Anticipo Cliente"
                    Dim NivelAutorizado As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_AnticipoCliente")
                    If NivelAutorizado = False Then
                        Autorizado = False
                        If Not Frm_Autorizacion.Created Then
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                            Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO ANTICIPO"
                            Frm_Autorizacion.PermisoSolicitado = "FRONT_AnticipoCliente"
                            Frm_Autorizacion.ShowDialog()
                            Frm_Autorizacion.TopMost = True
                        Else
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.BringToFront()
                            Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                            Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO ANTICIPO"
                            Frm_Autorizacion.PermisoSolicitado = "FRONT_AnticipoCliente"
                            Frm_Autorizacion.TopMost = True
                        End If
                        If Not Autorizado Then
                            Me.Btn_PagoNotaCredito.Checked = False
                            KeyPreview = True
                            Exit Sub
                        Else
                            Autorizado = False
                        End If
                    End If

                    Me.Btn_PagoNotaCredito.Checked = True

                    ' This window takes its mode through CasoAnticipo, not Caso, on both branches.
                    If Not Frm_PagoAnticipoCliente.Created Then
                        Frm_PagoAnticipoCliente.CasoAnticipo = "2"
                        Frm_PagoAnticipoCliente.StartPosition = FormStartPosition.CenterScreen
                        Frm_PagoAnticipoCliente.ShowDialog()
                        Txt_Monto.Focus()
                    Else
                        Frm_PagoAnticipoCliente.CasoAnticipo = "2"
                        Frm_PagoAnticipoCliente.BringToFront()
                        Txt_Monto.Focus()
                    End If
                    ' DeseleccionarBtnsFPago does not change Posicion, PosicionIGTF, Lbl_FormaPago
                    ' or UltLbfp_Seleccionada. After the window closes, these still describe this
                    ' method even though no button is checked.
                    DeseleccionarBtnsFPago()
                ' The debit card case is the model for the gateway cases that follow. It sets the
                ' fields, shows a chooser when the flags allow, and then opens a window picked by
                ' gateway code or falls back to the manual Frm_FormasPago path.
                Case "Tarjeta débito"
                    Me.Btn_TarjetaDebito.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = True
                    ' Both the lote and the transaction number are opened here. The manual branch
                    ' may lock them again after Frm_FormasPago returns, when
                    ' NoRequerirDatosTransTarjeta is set.
                    Txt_Lote.Enabled = True
                    Btn_Banco.Enabled = False

                    ' In VB each Case is its own block scope, so NivelAutorizado and
                    ' PasarelaSeleccionada can be declared again in every case without clashing.
                    ' PasarelaSeleccionada stays empty unless the gateway branch assigns it.
                    Dim PasarelaSeleccionada As String = ""
                    ' The chooser appears only when the register has a gateway enabled and stf or
                    ' InstPgo reports itself active. Otherwise the manual entry path below is
                    ' forced.
                    If ConfigCaja.PasarelaPago Then
                        If stf.ManejaSitef = True OrElse InstPgo.ManejaInstaPagos = True Then
                            ' Only a result of 0 is handled here: the chooser was closed without a
                            ' choice, so the card is unselected and the handler stops. Any other
                            ' result falls through. On that path ValidarPogoPorPasarelaDePago is
                            ' not assigned in this case, so whatever value it holds then decides
                            ' the branch below.
                            Select Case Frm_SelectorTipoTarjetaNacional.Show("2")
                                Case 0 ' Cerro sin seleccionar nada
                                    ' This second call undoes the field layout set at the start of
                                    ' the case, unchecks every button in the panel and recomputes
                                    ' ValidarPogoPorPasarelaDePago. The form is left as it was
                                    ' right after the first call.
                                    DeseleccionarBtnsFPago()
                                    ' DeseleccionarBtnsFPago reaches only buttons placed directly
                                    ' in Panel_FormaPago. This line is what unchecks the debit
                                    ' button if it sits inside a nested container.
                                    Me.Btn_TarjetaDebito.Checked = False
                                    KeyPreview = True
                                    Exit Sub

                            End Select
                        Else
                            ' Example: PasarelaPago is on, the merchant is connected, and Sitef
                            ' and InstaPagos are off. DeseleccionarBtnsFPago computed True from
                            ' the merchant alone, and the test before this Else is False. This
                            ' line turns the flag off, so the debit card goes to Frm_FormasPago
                            ' instead of a gateway window.
                            ValidarPogoPorPasarelaDePago = False
                        End If
                    Else
                        ' With PasarelaPago off, DeseleccionarBtnsFPago has already computed
                        ' False, so this assignment keeps the value the flag already had.
                        ValidarPogoPorPasarelaDePago = False
                    End If


                    ' The gateway code is read from ConfigCaja, not from the chooser's result. It
                    ' must not be Nothing, since ToUpper is called on it. Upper-casing makes the
                    ' match case-insensitive: "s" and "S" both open Frm_TarjetaSitef.
                    If ValidarPogoPorPasarelaDePago Then
                        PasarelaSeleccionada = ConfigCaja.TipoPasarelaPago.ToUpper
                        Select Case PasarelaSeleccionada
                            Case "M"

                            Case "S"
                                ' An already open Sitef window is only raised. It receives no new
                                ' Caso, document number or customer copy, so it keeps the values
                                ' it was given when first shown.
                                If Not Frm_TarjetaSitef.Created Then
                                    Frm_TarjetaSitef.StartPosition = FormStartPosition.CenterScreen
                                    Frm_TarjetaSitef.Caso = "2"
                                    ' DatosCliente.Copy gives the window its own DataSet with the
                                    ' same schema and rows, so edits made there do not reach the
                                    ' customer data held by Frm_CobroFactura. The document number
                                    ' passed is NFacturaCreditoFiscal.
                                    Frm_TarjetaSitef.NumDocumento = NFacturaCreditoFiscal
                                    Frm_TarjetaSitef.DatosCliente = Frm_CobroFactura.DatosCliente.Copy
                                    ' When this window returns, the case ends without clearing the
                                    ' selection. The debit button stays checked and the fields set
                                    ' at the start of the case keep their state.
                                    Frm_TarjetaSitef.ShowDialog()
                                Else
                                    Frm_TarjetaSitef.BringToFront()
                                End If
                            ' The InstaPago window receives the same inputs as the Sitef one: mode
                            ' "2", NFacturaCreditoFiscal and a copy of the customer data.
                            Case "I"
                                If Not Frm_TarjetaInstaPago.Created Then
                                    Frm_TarjetaInstaPago.StartPosition = FormStartPosition.CenterScreen
                                    Frm_TarjetaInstaPago.Caso = "2"
                                    Frm_TarjetaInstaPago.NumDocumento = NFacturaCreditoFiscal
                                    Frm_TarjetaInstaPago.DatosCliente = Frm_CobroFactura.DatosCliente.Copy
                                    Frm_TarjetaInstaPago.ShowDialog()
                                Else
                                    Frm_TarjetaInstaPago.BringToFront()
                                End If
                        End Select

                    Else
                        ' This manual path runs whenever the flag ended up False, including on a
                        ' register with no gateway at all.
                        If Not Frm_FormasPago.Created Then
                            Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                            Frm_FormasPago.TopMost = True
                            Frm_FormasPago.Caso = 2
                            Frm_FormasPago.ShowDialog()
                        Else
                            Frm_FormasPago.TopMost = True
                            Frm_FormasPago.Caso = 2
                            Frm_FormasPago.BringToFront()
                        End If
                        ' Verificando:
                        If ConfigPOS.NoRequerirBancoTarjeta Then Btn_Banco.Enabled = False
                        ' These settings are applied after Frm_FormasPago returns, so they
                        ' override the enable states set at the top of the case. With
                        ' NoRequerirDatosTransTarjeta on, both references get the filler "0000"
                        ' and are locked, and focus moves to the amount.
                        If ConfigPOS.NoRequerirDatosTransTarjeta Then
                            Txt_NroTransaccion.Text = "0000" : Txt_Lote.Text = "0000"
                            Txt_NroTransaccion.Enabled = False : Txt_Lote.Enabled = False
                            Txt_Monto.Focus()
                        End If
                    End If


                ' This case follows the debit card case step for step, with the same chooser, the
                ' same gateway windows and the same ConfigPOS overrides.
                Case "Tarjeta crédito"
                    Me.Btn_TarjetaCredito.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = True
                    Txt_Lote.Enabled = True
                    Btn_Banco.Enabled = False

                    Dim PasarelaSeleccionada As String = ""
                    If ConfigCaja.PasarelaPago Then
                        If stf.ManejaSitef = True OrElse InstPgo.ManejaInstaPagos = True Then
                            ' Credit and debit open the same Frm_SelectorTipoTarjetaNacional with
                            ' the same argument "2". Nothing passed here tells the chooser which
                            ' card button was pressed.
                            Select Case Frm_SelectorTipoTarjetaNacional.Show("2")
                                Case 0 ' Cerro sin seleccionar nada
                                    DeseleccionarBtnsFPago()
                                    Me.Btn_TarjetaCredito.Checked = False
                                    KeyPreview = True
                                    Exit Sub

                            End Select
                        Else
                            ' This is the same override as in the debit case: on a register where
                            ' only the merchant is connected, credit cards go to manual entry.
                            ValidarPogoPorPasarelaDePago = False
                        End If
                    Else
                        ValidarPogoPorPasarelaDePago = False
                    End If


                    ' The flag tested here is either the value DeseleccionarBtnsFPago computed or
                    ' the False set just before, unless the chooser changed it.
                    If ValidarPogoPorPasarelaDePago Then
                        PasarelaSeleccionada = ConfigCaja.TipoPasarelaPago.ToUpper
                        Select Case PasarelaSeleccionada
                            Case "M"

                            Case "S"
                                If Not Frm_TarjetaSitef.Created Then
                                    Frm_TarjetaSitef.StartPosition = FormStartPosition.CenterScreen
                                    Frm_TarjetaSitef.Caso = "2"
                                    Frm_TarjetaSitef.NumDocumento = NFacturaCreditoFiscal
                                    Frm_TarjetaSitef.DatosCliente = Frm_CobroFactura.DatosCliente.Copy
                                    Frm_TarjetaSitef.ShowDialog()
                                Else
                                    Frm_TarjetaSitef.BringToFront()
                                End If
                            Case "I"
                                If Not Frm_TarjetaInstaPago.Created Then
                                    Frm_TarjetaInstaPago.StartPosition = FormStartPosition.CenterScreen
                                    Frm_TarjetaInstaPago.Caso = "2"
                                    Frm_TarjetaInstaPago.NumDocumento = NFacturaCreditoFiscal
                                    Frm_TarjetaInstaPago.DatosCliente = Frm_CobroFactura.DatosCliente.Copy
                                    Frm_TarjetaInstaPago.ShowDialog()
                                Else
                                    Frm_TarjetaInstaPago.BringToFront()
                                End If
                        End Select
                    Else
                        If Not Frm_FormasPago.Created Then
                            Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                            Frm_FormasPago.TopMost = True
                            Frm_FormasPago.Caso = 2
                            Frm_FormasPago.ShowDialog()
                        Else
                            Frm_FormasPago.TopMost = True
                            Frm_FormasPago.Caso = 2
                            Frm_FormasPago.BringToFront()
                        End If
                        ' Verificando:
                        If ConfigPOS.NoRequerirBancoTarjeta Then Btn_Banco.Enabled = False
                        If ConfigPOS.NoRequerirDatosTransTarjeta Then
                            Txt_NroTransaccion.Text = "0000" : Txt_Lote.Text = "0000"
                            Txt_NroTransaccion.Enabled = False : Txt_Lote.Enabled = False
                            Txt_Monto.Focus()
                        End If
                    End If


                ' Tarjeta alimentación has no permission check and no gateway. It always goes
                ' through manual entry in Frm_FormasPago.
                Case "Tarjeta alimentación"
                    Me.Btn_TarjAlimentacion.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = True
                    Txt_Lote.Enabled = True
                    Btn_Banco.Enabled = False

                    ' No ConfigPOS override follows this window. Lote and transaction number stay
                    ' open and empty even when NoRequerirDatosTransTarjeta is set, unlike in the
                    ' debit and credit manual paths.
                    If Not Frm_FormasPago.Created Then
                        Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 2
                        Frm_FormasPago.ShowDialog()
                    Else
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 2
                        ' On the raised path, Caso is refreshed and the handler ends without
                        ' waiting. The alimentación fields stay enabled.
                        Frm_FormasPago.BringToFront()
                    End If
                Case "Tarjeta OM"
                    Dim NivelAutorizado As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_TarjetaOM")
                    If NivelAutorizado = False Then
                        Autorizado = False
                        If Not Frm_Autorizacion.Created Then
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
                        If Not Autorizado Then
                            Me.Btn_TarjetaOM.Checked = False
                            KeyPreview = True
                            Exit Sub
                        Else
                            Autorizado = False
                        End If
                    End If

                    Me.Btn_TarjetaOM.Checked = True
                    Txt_Monto.Enabled = True
                    ' Tarjeta OM is the only case in this handler that enables both Txt_Monto and
                    ' Txt_Usd. Its "M" gateway branch then moves focus to the USD box.
                    Txt_Usd.Enabled = True
                    Txt_NroTransaccion.Enabled = True
                    Txt_Lote.Enabled = True
                    Btn_Banco.Enabled = False
                    Lbl_Banco.Text = "-"

                    Dim PasarelaSeleccionada As String = ""
                    If ConfigCaja.PasarelaPago Then
                        ' The Tarjeta OM chooser depends on ms.MerchantConectado or stf, not on
                        ' InstPgo, and it is a different chooser from the national cards.
                        If ms.MerchantConectado = True OrElse stf.ManejaSitef = True Then
                            ' Tarjeta OM uses its own chooser, called with "2" like the others. A
                            ' result of 0 undoes the selection, as in the national card cases.
                            Select Case Frm_SelectorTipoTarjetaOM.Show("2")
                                Case 0 ' Cerro sin seleccionar nada
                                    DeseleccionarBtnsFPago()
                                    Me.Btn_TarjetaOM.Checked = False
                                    KeyPreview = True
                                    Exit Sub
                            End Select
                        Else
                            ' Example: PasarelaPago is on and only InstaPagos is active.
                            ' DeseleccionarBtnsFPago computed True, but the chooser test here
                            ' needs the merchant or Sitef. This line turns the flag off, so
                            ' Tarjeta OM goes to Frm_FormasPago.
                            ValidarPogoPorPasarelaDePago = False
                        End If
                    Else
                        ValidarPogoPorPasarelaDePago = False
                    End If
                    ' Given the overrides just before, a True flag here means PasarelaPago is on
                    ' and the merchant or Sitef is active, unless the chooser changed the flag.
                    If ValidarPogoPorPasarelaDePago Then
                        PasarelaSeleccionada = ConfigCaja.TipoPasarelaPago.ToUpper
                        Select Case PasarelaSeleccionada
                            ' With code "M" the card references are locked and entry starts in the
                            ' USD field enabled above. This case has no "I" branch, so that code
                            ' opens nothing here.
                            Case "M"
                                Txt_NroTransaccion.Enabled = False
                                Txt_Lote.Enabled = False
                                Txt_Usd.Focus()
                            Case "S"
                                ' The Sitef branch opens Frm_TarjetaInterNacionalSitef, a
                                ' different window from the one the national card cases use, with
                                ' the same mode, document number and customer copy.
                                If Not Frm_TarjetaInterNacionalSitef.Created Then
                                    Frm_TarjetaInterNacionalSitef.StartPosition = FormStartPosition.CenterScreen
                                    Frm_TarjetaInterNacionalSitef.Caso = "2"
                                    Frm_TarjetaInterNacionalSitef.NumDocumento = NFacturaCreditoFiscal
                                    Frm_TarjetaInterNacionalSitef.DatosCliente = Frm_CobroFactura.DatosCliente.Copy
                                    Frm_TarjetaInterNacionalSitef.ShowDialog()
                                Else
                                    Frm_TarjetaInterNacionalSitef.BringToFront()
                                End If
                        End Select

                    Else
                        ' The manual Tarjeta OM path applies none of the ConfigPOS overrides used
                        ' in the debit and credit cases, so lote and transaction number stay open
                        ' after Frm_FormasPago returns.
                        If Not Frm_FormasPago.Created Then
                            Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                            Frm_FormasPago.TopMost = True
                            Frm_FormasPago.Caso = 2
                            Frm_FormasPago.ShowDialog()
                        Else
                            Frm_FormasPago.TopMost = True
                            Frm_FormasPago.Caso = 2
                            Frm_FormasPago.BringToFront()
                        End If
                    End If

                ' Ticket alimentación needs no permission and opens no window. Only the BS amount
                ' is open.
                Case "Ticket alimentación"
                    Me.Btn_TckAlimentacion.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = False
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False
                    Lbl_Banco.Text = "-"
                    Txt_Monto.Focus() : Txt_Monto.SelectAll()
                Case "Transferencia"
                    Dim NivelAutorizado As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_Transferencia")
                    If NivelAutorizado = False Then
                        Autorizado = False
                        If Not Frm_Autorizacion.Created Then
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
                        If Not Autorizado Then
                            Me.Btn_Transferencia.Checked = False
                            KeyPreview = True
                            Exit Sub
                        Else
                            Autorizado = False
                        End If
                    End If

                    ' The transfer button is checked before the chooser appears, and a chooser
                    ' result of 0 unchecks it again.
                    Me.Btn_Transferencia.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = True
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False
                    ' Here the amount gets focus before the gateway decision. In Pago móvil and
                    ' BioPago, the focus call sits inside the "M" branch instead.
                    Txt_Monto.Focus() : Txt_Monto.SelectAll()
                    Dim PasarelaSeleccionada As String = ""
                    If ConfigCaja.PasarelaPago Then
                        If stf.ManejaSitef = True OrElse InstPgo.ManejaInstaPagos = True Then
                            ' Transfers use their own chooser under the same stf or InstPgo
                            ' condition as the national cards.
                            Select Case Frm_SelectorTipoTranferenciaNacional.Show("2")
                                Case 0 ' Cerro sin seleccionar nada
                                    DeseleccionarBtnsFPago()
                                    Me.Btn_Transferencia.Checked = False
                                    KeyPreview = True
                                    Exit Sub

                            End Select
                        Else
                            ' As in the national card cases, a register with only the merchant
                            ' connected ends up here and sends the transfer to Frm_FormasPago.
                            ValidarPogoPorPasarelaDePago = False
                        End If
                    Else
                        ValidarPogoPorPasarelaDePago = False
                    End If
                    If ValidarPogoPorPasarelaDePago Then
                        PasarelaSeleccionada = ConfigCaja.TipoPasarelaPago.ToUpper
                        Select Case PasarelaSeleccionada
                            Case "M"

                            Case "S"
                                ' Sitef transfers use Frm_TranferenciaSitef and InstaPago
                                ' transfers use Frm_TranferenciaInstaPago. Both get the usual
                                ' mode, document number and customer copy, and an open instance is
                                ' only raised.
                                If Not Frm_TranferenciaSitef.Created Then
                                    Frm_TranferenciaSitef.StartPosition = FormStartPosition.CenterScreen
                                    Frm_TranferenciaSitef.Caso = "2"
                                    Frm_TranferenciaSitef.NumDocumento = NFacturaCreditoFiscal
                                    Frm_TranferenciaSitef.DatosCliente = Frm_CobroFactura.DatosCliente.Copy
                                    Frm_TranferenciaSitef.ShowDialog()
                                Else
                                    Frm_TranferenciaSitef.BringToFront()
                                End If
                            Case "I"
                                If Not Frm_TranferenciaInstaPago.Created Then
                                    Frm_TranferenciaInstaPago.StartPosition = FormStartPosition.CenterScreen
                                    Frm_TranferenciaInstaPago.Caso = "2"
                                    Frm_TranferenciaInstaPago.NumDocumento = NFacturaCreditoFiscal
                                    Frm_TranferenciaInstaPago.DatosCliente = Frm_CobroFactura.DatosCliente.Copy
                                    Frm_TranferenciaInstaPago.ShowDialog()
                                Else
                                    Frm_TranferenciaInstaPago.BringToFront()
                                End If
                        End Select

                    Else

                        ' Manual transfers keep Btn_Banco disabled. The manual Pago móvil and
                        ' BioPago paths enable it before opening this same window.
                        If Not Frm_FormasPago.Created Then
                            Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                            Frm_FormasPago.TopMost = True
                            Frm_FormasPago.Caso = 2
                            Frm_FormasPago.ShowDialog()
                        Else
                            Frm_FormasPago.TopMost = True
                            Frm_FormasPago.Caso = 2
                            Frm_FormasPago.BringToFront()
                        End If
                    End If

                Case "Transferencia OM"
                    Dim NivelAutorizado As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_TransferenciaOM")
                    If NivelAutorizado = False Then
                        Autorizado = False
                        If Not Frm_Autorizacion.Created Then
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
                        If Not Autorizado Then
                            Me.Btn_TransferenciaOM.Checked = False
                            KeyPreview = True
                            Exit Sub
                        Else
                            Autorizado = False
                        End If
                    End If

                    ' Transferencia OM leaves both amount boxes closed, so they keep the disabled
                    ' state from DeseleccionarBtnsFPago.
                    Me.Btn_TransferenciaOM.Checked = True
                    Txt_NroTransaccion.Enabled = False
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False
                    Lbl_Banco.Text = "-"
                    Txt_Monto.Focus() : Txt_Monto.SelectAll()
                    Dim PasarelaSeleccionada As String = ""
                    If ConfigCaja.PasarelaPago Then
                        If stf.ManejaSitef = True OrElse InstPgo.ManejaInstaPagos = True Then
                            ' The international transfer chooser depends on stf or InstPgo only. A
                            ' register with just the merchant connected skips it, and the Else
                            ' branch turns the flag off.
                            Select Case Frm_SelectorTipoTranferenciaInternacional.Show("2")
                                Case 0 ' Cerro sin seleccionar nada
                                    DeseleccionarBtnsFPago()
                                    Me.Btn_TransferenciaOM.Checked = False
                                    KeyPreview = True
                                    Exit Sub
                            End Select
                        Else
                            ValidarPogoPorPasarelaDePago = False
                        End If
                    Else
                        ValidarPogoPorPasarelaDePago = False
                    End If
                    If ValidarPogoPorPasarelaDePago Then
                        PasarelaSeleccionada = ConfigCaja.TipoPasarelaPago.ToUpper
                        Select Case PasarelaSeleccionada
                            Case "M"

                            Case "S"
                                ' For Sitef and InstaPago, this case opens the Zelle windows with
                                ' the usual mode, document number and customer copy.
                                If Not Frm_ZelleSitef.Created Then
                                    Frm_ZelleSitef.StartPosition = FormStartPosition.CenterScreen
                                    Frm_ZelleSitef.Caso = "2"
                                    Frm_ZelleSitef.NumDocumento = NFacturaCreditoFiscal
                                    Frm_ZelleSitef.DatosCliente = Frm_CobroFactura.DatosCliente.Copy
                                    Frm_ZelleSitef.ShowDialog()
                                Else
                                    Frm_ZelleSitef.BringToFront()
                                End If
                            Case "I"
                                If Not Frm_ZelleInstaPago.Created Then
                                    Frm_ZelleInstaPago.StartPosition = FormStartPosition.CenterScreen
                                    Frm_ZelleInstaPago.Caso = "2"
                                    Frm_ZelleInstaPago.NumDocumento = NFacturaCreditoFiscal
                                    Frm_ZelleInstaPago.DatosCliente = Frm_CobroFactura.DatosCliente.Copy
                                    Frm_ZelleInstaPago.ShowDialog()
                                Else
                                    Frm_ZelleInstaPago.BringToFront()
                                End If
                        End Select
                    Else
                        ' Without a gateway this case opens Frm_TransferenciaOM instead of
                        ' Frm_FormasPago.
                        If Not Frm_TransferenciaOM.Created Then
                            Frm_TransferenciaOM.Caso = "2"
                            Frm_TransferenciaOM.StartPosition = FormStartPosition.CenterScreen
                            Frm_TransferenciaOM.ShowDialog()
                        Else
                            Frm_TransferenciaOM.Caso = "2"
                            ' When Frm_TransferenciaOM is already open, it receives mode "2" again
                            ' and is raised. The DeseleccionarBtnsFPago after this If then runs at
                            ' once.
                            Frm_TransferenciaOM.BringToFront()
                        End If


                    End If
                    ' These two run on every branch of this case, after whichever window was
                    ' opened has returned or been raised. The Transferencia OM button therefore
                    ' never stays checked.
                    Txt_Monto.Focus()
                    DeseleccionarBtnsFPago()
                Case "Merchant"
                    Dim NivelAutorizado As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_Merchant")
                    If NivelAutorizado = False Then
                        Autorizado = False
                        If Not Frm_Autorizacion.Created Then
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
                        If Not Autorizado Then
                            Me.Btn_Merchant.Checked = False
                            KeyPreview = True
                            Exit Sub
                        Else
                            Autorizado = False
                        End If
                    End If

                    ' Merchant opens no chooser and no window in this handler. It only sets the
                    ' fields, so the button stays checked and the amount is typed into Txt_Monto.
                    Me.Btn_Merchant.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = False
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False
                    Lbl_Banco.Text = "-"
                    Txt_Monto.Focus() : Txt_Monto.SelectAll()
                Case "Transferencia Merchant"
                    ' This key has an underscore between Transferencia and Merchant, and it must
                    ' match the stored permission exactly. The label shown to the supervisor uses
                    ' an abbreviated form.
                    Dim NivelAutorizado As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_Transferencia_Merchant")
                    If NivelAutorizado = False Then
                        Autorizado = False
                        If Not Frm_Autorizacion.Created Then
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
                        If Not Autorizado Then
                            Me.Btn_MegaSoft.Checked = False
                            KeyPreview = True
                            Exit Sub
                        Else
                            Autorizado = False
                        End If
                    End If

                    Me.Btn_MegaSoft.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = False
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False

                    ' The window opens only when ms.TrasfMerchantUsd is set; otherwise only the
                    ' fields above change. CASO is assigned before the Created test, so an already
                    ' open window receives it too.
                    If ms.TrasfMerchantUsd Then
                        Frm_TransfInternacionalMegasoft.CASO = "2"
                        If Not Frm_TransfInternacionalMegasoft.Created Then
                            Frm_TransfInternacionalMegasoft.StartPosition = FormStartPosition.CenterScreen
                            ' No DeseleccionarBtnsFPago follows, so the selection stays in place
                            ' after this window returns.
                            Frm_TransfInternacionalMegasoft.ShowDialog()
                        Else
                            Frm_TransfInternacionalMegasoft.BringToFront()
                        End If
                    End If
                Case "Pago móvil"
                    ' The permission key contains an accented letter and must match the stored key
                    ' character for character.
                    Dim NivelAutorizado As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_Pago_móvil")
                    If NivelAutorizado = False Then
                        Autorizado = False
                        If Not Frm_Autorizacion.Created Then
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
                        If Not Autorizado Then
                            Me.Btn_PagoMovil.Checked = False
                            KeyPreview = True
                            Exit Sub
                        Else
                            Autorizado = False
                        End If
                    End If

                    Me.Btn_PagoMovil.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    ' Txt_NroTransaccion and Btn_Banco are left to the branches that follow. Until
                    ' one of them acts, the transaction number keeps the disabled state from
                    ' DeseleccionarBtnsFPago.
                    Txt_Lote.Enabled = False
                    Dim PasarelaSeleccionada As String = ""
                    If ConfigCaja.PasarelaPago Then
                        ' The Pago móvil chooser appears when any one of the three gateway flags
                        ' is set.
                        If ms.MerchantConectado = True OrElse stf.ManejaSitef = True OrElse InstPgo.ManejaInstaPagos = True Then
                            ' This three-flag test is the same one DeseleccionarBtnsFPago uses. A
                            ' non-zero choice therefore reaches the gateway branch with the flag
                            ' value that call computed, unless the chooser changed it.
                            Select Case Frm_SelectorTipoPagoMovil.Show("2")
                                Case 0 ' Cerro sin seleccionar nada
                                    DeseleccionarBtnsFPago()
                                    Me.Btn_PagoMovil.Checked = False
                                    KeyPreview = True
                                    Exit Sub

                            End Select
                        Else
                            ' This Else is reached only when all three flags are off, and
                            ' DeseleccionarBtnsFPago has already computed False in that case.
                            ValidarPogoPorPasarelaDePago = False
                        End If
                    Else
                        ValidarPogoPorPasarelaDePago = False
                    End If
                    If ValidarPogoPorPasarelaDePago Then

                        PasarelaSeleccionada = ConfigCaja.TipoPasarelaPago.ToUpper
                        Select Case PasarelaSeleccionada
                            ' With code "M" the transaction number and the bank are locked. The
                            ' manual branch below enables them instead.
                            Case "M"
                                Txt_NroTransaccion.Enabled = False
                                Btn_Banco.Enabled = False
                                Lbl_Banco.Text = "-"
                                Txt_Monto.Focus() : Txt_Monto.SelectAll()
                            Case "S"
                                ' Pago móvil through Sitef opens Frm_PagoMovilSitef. An already
                                ' open instance is only raised and keeps its earlier inputs.
                                If Not Frm_PagoMovilSitef.Created Then
                                    Frm_PagoMovilSitef.StartPosition = FormStartPosition.CenterScreen
                                    Frm_PagoMovilSitef.Caso = "2"
                                    Frm_PagoMovilSitef.NumDocumento = NFacturaCreditoFiscal
                                    Frm_PagoMovilSitef.DatosCliente = Frm_CobroFactura.DatosCliente.Copy
                                    Frm_PagoMovilSitef.ShowDialog()
                                Else
                                    Frm_PagoMovilSitef.BringToFront()
                                End If
                            Case "I"
                                If Not Frm_PagoMovilInstaPago.Created Then
                                    Frm_PagoMovilInstaPago.StartPosition = FormStartPosition.CenterScreen
                                    Frm_PagoMovilInstaPago.Caso = "2"
                                    Frm_PagoMovilInstaPago.NumDocumento = NFacturaCreditoFiscal
                                    Frm_PagoMovilInstaPago.DatosCliente = Frm_CobroFactura.DatosCliente.Copy
                                    Frm_PagoMovilInstaPago.ShowDialog()
                                Else
                                    Frm_PagoMovilInstaPago.BringToFront()
                                End If
                        End Select
                    Else
                        ' Manual Pago móvil needs a transaction number and a bank, so both are
                        ' enabled before Frm_FormasPago opens. Txt_Lote stays locked from above.
                        Txt_NroTransaccion.Enabled = True
                        Btn_Banco.Enabled = True
                        Lbl_Banco.Text = "-"
                        ' The manual Pago móvil path applies no ConfigPOS overrides after
                        ' Frm_FormasPago returns, so the bank button stays enabled.
                        If Not Frm_FormasPago.Created Then
                            Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                            Frm_FormasPago.TopMost = True
                            Frm_FormasPago.Caso = 2
                            Frm_FormasPago.ShowDialog()
                        Else
                            Frm_FormasPago.TopMost = True
                            Frm_FormasPago.Caso = 2
                            Frm_FormasPago.BringToFront()
                        End If
                    End If
                Case "BioPago"
                    Dim NivelAutorizado As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_BioPago")
                    If NivelAutorizado = False Then
                        Autorizado = False
                        If Not Frm_Autorizacion.Created Then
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
                        If Not Autorizado Then
                            Me.Btn_PagoMovil.Checked = False
                            KeyPreview = True
                            Exit Sub
                        Else
                            Autorizado = False
                        End If
                    End If

                    ' BioPago enables the BS amount first. Lote, transaction number and bank are
                    ' left to the gateway or manual branch that follows.
                    Me.Btn_BioPago.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False

                    Dim PasarelaSeleccionada As String = ""
                    If ConfigCaja.PasarelaPago Then
                        ' The BioPago chooser depends on ms or stf only. Below, only codes M and S
                        ' have branches.
                        If ms.MerchantConectado = True OrElse stf.ManejaSitef = True Then
                            Select Case Frm_SelectorTipoBioPago.Show("2")
                                Case 0 ' Cerro sin seleccionar nada
                                    DeseleccionarBtnsFPago()
                                    Me.Btn_BioPago.Checked = False
                                    KeyPreview = True
                                    Exit Sub

                            End Select
                        Else
                            ' With only InstaPagos active, DeseleccionarBtnsFPago computed True.
                            ' The gateway selection in this case has no "I" branch, and this line
                            ' sends BioPago to the manual branch.
                            ValidarPogoPorPasarelaDePago = False
                        End If
                    Else
                        ValidarPogoPorPasarelaDePago = False
                    End If
                    If ValidarPogoPorPasarelaDePago Then

                        PasarelaSeleccionada = ConfigCaja.TipoPasarelaPago.ToUpper
                        Select Case PasarelaSeleccionada
                            Case "M"
                                Txt_NroTransaccion.Enabled = False
                                Btn_Banco.Enabled = False
                                Lbl_Banco.Text = "-"
                                Txt_Monto.Focus() : Txt_Monto.SelectAll()
                            Case "S"
                                ' BioPago through Sitef opens Frm_BioPagoSitef with the same
                                ' inputs as the other Sitef windows.
                                If Not Frm_BioPagoSitef.Created Then
                                    Frm_BioPagoSitef.StartPosition = FormStartPosition.CenterScreen
                                    Frm_BioPagoSitef.Caso = "2"
                                    Frm_BioPagoSitef.NumDocumento = NFacturaCreditoFiscal
                                    Frm_BioPagoSitef.DatosCliente = Frm_CobroFactura.DatosCliente.Copy
                                    Frm_BioPagoSitef.ShowDialog()
                                Else
                                    Frm_BioPagoSitef.BringToFront()
                                End If
                        End Select

                    Else
                        ' Manual BioPago enables lote, transaction number and bank. It then
                        ' applies the same ConfigPOS overrides as the card cases once
                        ' Frm_FormasPago returns.
                        Txt_Lote.Enabled = True
                        Txt_NroTransaccion.Enabled = True
                        Btn_Banco.Enabled = True
                        Lbl_Banco.Text = "-"
                        If Not Frm_FormasPago.Created Then
                            Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                            Frm_FormasPago.TopMost = True
                            Frm_FormasPago.Caso = 2
                            Frm_FormasPago.ShowDialog()
                        Else
                            Frm_FormasPago.TopMost = True
                            Frm_FormasPago.Caso = 2
                            Frm_FormasPago.BringToFront()
                        End If
                        ' Verificando:
                        If ConfigPOS.NoRequerirBancoTarjeta Then Btn_Banco.Enabled = False
                        If ConfigPOS.NoRequerirDatosTransTarjeta Then
                            Txt_NroTransaccion.Text = "0000" : Txt_Lote.Text = "0000"
                            Txt_NroTransaccion.Enabled = False : Txt_Lote.Enabled = False
                            Txt_Monto.Focus()
                        End If
                    End If

                Case "Gift Card"
                    Dim NivelAutorizado As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_GiftCard")
                    If NivelAutorizado = False Then
                        Autorizado = False
                        If Not Frm_Autorizacion.Created Then
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                            Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO GIFT CARD"
                            Frm_Autorizacion.PermisoSolicitado = "FRONT_GiftCard"
                            Frm_Autorizacion.ShowDialog()
                            Frm_Autorizacion.TopMost = True
                        Else
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.BringToFront()
                            Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                            Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO GIFT CARD"
                            Frm_Autorizacion.PermisoSolicitado = "FRONT_GiftCard"
                            Frm_Autorizacion.TopMost = True
                        End If
                        If Not Autorizado Then
                            Me.Btn_GiftCard.Checked = False
                            KeyPreview = True
                            Exit Sub
                        Else
                            Autorizado = False
                        End If
                    End If

                    Me.Btn_GiftCard.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = False
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False
                    Lbl_Banco.Text = "-"
                    Txt_Monto.Focus() : Txt_Monto.SelectAll()
                    ' The Try covers only the window setup and display. If anything in it throws,
                    ' the Catch clears the selection and shows ex.Message, and the exception does
                    ' not leave the handler.
                    Try
                        ' The window's fields are filled before the Created test, so an already
                        ' open window gets the values too. Txt_Usd holds the remaining USD only if
                        ' the method changed at the top of the handler. Otherwise it holds
                        ' whatever was last typed there.
                        Frm_PagoGiftCard.txt_aPagar.Text = Txt_Usd.Text
                        Frm_PagoGiftCard.txt_Restan.Text = Txt_Usd.Text
                        Frm_PagoGiftCard.Txt_Monto.Text = Txt_Usd.Text
                        Frm_PagoGiftCard.Caso = "2"
                        If Not Frm_PagoGiftCard.Created Then
                            Frm_PagoGiftCard.StartPosition = FormStartPosition.CenterScreen
                            Frm_PagoGiftCard.TopMost = True
                            ' TopMost is set here before ShowDialog, unlike for the approval
                            ' window, so it applies to this showing.
                            Frm_PagoGiftCard.ShowDialog()
                        Else
                            Frm_PagoGiftCard.TopMost = True
                            Frm_PagoGiftCard.BringToFront()
                        End If
                        ' The selection is cleared after the window returns, as in the OM cases,
                        ' so the Gift Card button does not stay checked.
                        DeseleccionarBtnsFPago()
                    Catch ex As Exception
                        DeseleccionarBtnsFPago()
                        ' The exception text is added to a fixed message. The handler then ends
                        ' normally with every method unchecked.
                        FrmMensaje_SoloAceptar.Show("No fue posible abrir la forma de pago: " & ex.Message, "Información del Sistema")
                    End Try
                Case "Cashea"
                    ' At most one Cashea line is allowed per payment. If the LINE table of Cobros
                    ' already has a row with TipoCobro 'Cashea', the click is dropped with no
                    ' message and before the permission check. The filter text must match the
                    ' TipoCobro value stored for Cashea lines exactly.
                    If Cobros.Tables("LINE").Select("TipoCobro = 'Cashea'").Count() > 0 Then
                        DeseleccionarBtnsFPago()
                        KeyPreview = True : Exit Sub
                    End If

                    Dim NivelAutorizado As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_Cashea")
                    If NivelAutorizado = False Then
                        Autorizado = False
                        If Not Frm_Autorizacion.Created Then
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                            Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO CASHEA"
                            Frm_Autorizacion.PermisoSolicitado = "FRONT_Cashea"
                            Frm_Autorizacion.ShowDialog()
                            Frm_Autorizacion.TopMost = True
                        Else
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.BringToFront()
                            Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                            Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO CASHEA"
                            Frm_Autorizacion.PermisoSolicitado = "FRONT_Cashea"
                            Frm_Autorizacion.TopMost = True
                        End If
                        If Not Autorizado Then
                            Me.Btn_Cashea.Checked = False
                            KeyPreview = True
                            Exit Sub
                        Else
                            Autorizado = False
                        End If
                    End If

                    ' DeseleccionarBtnsFPago emptied CodCondicionDePagoCashea before this case
                    ' ran, so a condition code from an earlier Cashea attempt is gone before any
                    ' Cashea window opens.
                    Me.Btn_Cashea.Checked = True
                    ' Cashea is entered in USD only. The BS amount is locked, and the USD field
                    ' and the transaction number are open.
                    Txt_Monto.Enabled = False
                    Txt_Usd.Enabled = True
                    Txt_NroTransaccion.Enabled = True
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False
                    Lbl_Banco.Text = "-"

                    Dim PasarelaSeleccionada As String = ""
                    If ConfigCaja.PasarelaPago Then
                        ' Cashea keeps its own flag, ValidarCasheaPorPasarelaDePago, separate from
                        ' the flag the other gateway cases share. Its chooser also appears when
                        ' ms.CasheaMegasoft is set.
                        If ms.CasheaMegasoft = True OrElse stf.ManejaSitef = True OrElse InstPgo.ManejaInstaPagos = True Then
                            Select Case Frm_SelectorTipoCashea.Show("2")
                                Case 0 ' Cerro sin seleccionar nada
                                    DeseleccionarBtnsFPago()
                                    Me.Btn_PagoMovil.Checked = False
                                    KeyPreview = True
                                    Exit Sub
                            End Select
                        Else
                            ' Nothing in this handler or in DeseleccionarBtnsFPago sets
                            ' ValidarCasheaPorPasarelaDePago to True. After a non-zero choice, the
                            ' flag holds whatever value it has when the chooser returns.
                            ValidarCasheaPorPasarelaDePago = False
                        End If
                    Else
                        ValidarCasheaPorPasarelaDePago = False
                    End If

                    ' Only the Cashea flag is tested here. The shared ValidarPogoPorPasarelaDePago
                    ' computed by DeseleccionarBtnsFPago plays no part in this case.
                    If ValidarCasheaPorPasarelaDePago Then
                        PasarelaSeleccionada = ConfigCaja.TipoPasarelaPago.ToUpper
                        Select Case PasarelaSeleccionada
                            ' With code "M" the transaction number is locked and entry starts in
                            ' the USD field. No window opens.
                            Case "M"
                                Txt_NroTransaccion.Enabled = False
                                Txt_Usd.Focus()
                            Case "S"
                                ' Cashea through Sitef or InstaPago opens Frm_CasheaSitef or
                                ' Frm_CasheaInstaPago with the usual inputs. Neither path clears
                                ' the selection afterwards.
                                If Not Frm_CasheaSitef.Created Then
                                    Frm_CasheaSitef.StartPosition = FormStartPosition.CenterScreen
                                    Frm_CasheaSitef.Caso = "2"
                                    Frm_CasheaSitef.NumDocumento = NFacturaCreditoFiscal
                                    Frm_CasheaSitef.DatosCliente = Frm_CobroFactura.DatosCliente.Copy
                                    Frm_CasheaSitef.ShowDialog()
                                Else
                                    Frm_CasheaSitef.BringToFront()
                                End If
                            Case "I"
                                If Not Frm_CasheaInstaPago.Created Then
                                    Frm_CasheaInstaPago.StartPosition = FormStartPosition.CenterScreen
                                    Frm_CasheaInstaPago.Caso = "2"
                                    Frm_CasheaInstaPago.NumDocumento = NFacturaCreditoFiscal
                                    Frm_CasheaInstaPago.DatosCliente = Frm_CobroFactura.DatosCliente.Copy
                                    Frm_CasheaInstaPago.ShowDialog()
                                Else
                                    Frm_CasheaInstaPago.BringToFront()
                                End If
                        End Select
                    Else
                        ' Without a gateway, entry starts at the transaction number, which was
                        ' enabled above.
                        Txt_NroTransaccion.Focus()
                    End If


                Case "Wallet"
                    Dim NivelAutorizado As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_Wallet")
                    If NivelAutorizado = False Then
                        Autorizado = False
                        If Not Frm_Autorizacion.Created Then
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                            Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO WALLET"
                            Frm_Autorizacion.PermisoSolicitado = "FRONT_Wallet"
                            Frm_Autorizacion.ShowDialog()
                            Frm_Autorizacion.TopMost = True
                        Else
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.BringToFront()
                            Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                            Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO WALLET"
                            Frm_Autorizacion.PermisoSolicitado = "FRONT_Wallet"
                            Frm_Autorizacion.TopMost = True
                        End If
                        If Not Autorizado Then
                            Me.Btn_Wallet.Checked = False
                            KeyPreview = True
                            Exit Sub
                        Else
                            Autorizado = False
                        End If
                    End If

                    Me.Btn_Wallet.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = False
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False
                    Lbl_Banco.Text = "-"
                    Txt_Monto.Focus() : Txt_Monto.SelectAll()
                    ' As in the Gift Card case, any exception while filling or showing the wallet
                    ' window is caught, the selection is cleared and the message is shown.
                    Try
                        ' FormatNumber with 2 gives two decimals plus the group separator of the
                        ' current regional settings; 1234.5 becomes "1,234.50" under US English
                        ' settings. All six amounts, Caso and CodCliente are set before the
                        ' Created test, so an already open window is refreshed as well.
                        Frm_PagoWallet.Txt_APagar.Text = FormatNumber(MontoApagarBS, 2)
                        Frm_PagoWallet.Txt_Restan.Text = FormatNumber(MontoApagarBS, 2)
                        Frm_PagoWallet.Txt_Monto.Text = FormatNumber(MontoApagarBS, 2)
                        Frm_PagoWallet.Txt_APagarUsd.Text = FormatNumber(MontoApagarUSD, 2)
                        Frm_PagoWallet.Txt_RestanUsd.Text = FormatNumber(MontoApagarUSD, 2)
                        Frm_PagoWallet.Txt_MontoUsd.Text = FormatNumber(MontoApagarUSD, 2)
                        Frm_PagoWallet.Caso = "2"
                        ' The customer code is read from the label on Frm_CobroFactura, not from
                        ' DatosCliente.
                        Frm_PagoWallet.CodCliente = Frm_CobroFactura.lbl_idcliente.Text
                        If Not Frm_PagoWallet.Created Then
                            Frm_PagoWallet.StartPosition = FormStartPosition.CenterScreen
                            Frm_PagoWallet.TopMost = True
                            ' TopMost is set before ShowDialog, so the wallet window stays above
                            ' other windows while it is open.
                            Frm_PagoWallet.ShowDialog()
                        Else
                            Frm_PagoWallet.TopMost = True
                            Frm_PagoWallet.BringToFront()
                        End If
                        ' The selection is cleared whether the window was shown modally or only
                        ' raised. On the raised path the clear happens at once.
                        DeseleccionarBtnsFPago()
                    Catch ex As Exception
                        DeseleccionarBtnsFPago()
                        FrmMensaje_SoloAceptar.Show("No fue posible abrir la forma de pago: " & ex.Message, "Información del Sistema")
                    End Try
                Case "Beneficio Corporativo"
                    Dim NivelAutorizado As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_BeneficioCorporativo")
                    If NivelAutorizado = False Then
                        Autorizado = False
                        If Not Frm_Autorizacion.Created Then
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                            Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO BENEFICIO CORPORATIVO"
                            Frm_Autorizacion.PermisoSolicitado = "FRONT_BeneficioCorporativo"
                            Frm_Autorizacion.ShowDialog()
                            Frm_Autorizacion.TopMost = True
                        Else
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.BringToFront()
                            Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                            Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO BENEFICIO CORPORATIVO"
                            Frm_Autorizacion.PermisoSolicitado = "FRONT_BeneficioCorporativo"
                            Frm_Autorizacion.TopMost = True
                        End If
                        If Not Autorizado Then
                            Me.Btn_BeneficioCorp.Checked = False
                            KeyPreview = True
                            Exit Sub
                        Else
                            Autorizado = False
                        End If
                    End If

                    ' Beneficio Corporativo, like Merchant, opens no window. The button stays
                    ' checked and the BS amount is typed directly.
                    Me.Btn_BeneficioCorp.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = False
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False
                    Lbl_Banco.Text = "-"
                    Txt_Monto.Focus() : Txt_Monto.SelectAll()

                Case "Pagos Ecommerce"
                    Dim NivelAutorizado As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_PagosEcommerce")
                    If NivelAutorizado = False Then
                        Autorizado = False
                        If Not Frm_Autorizacion.Created Then
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                            Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO - PAGOS ECOMMERCE"
                            Frm_Autorizacion.PermisoSolicitado = "FRONT_PagosEcommerce"
                            Frm_Autorizacion.ShowDialog()
                            Frm_Autorizacion.TopMost = True
                        Else
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.BringToFront()
                            Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                            Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO - PAGOS ECOMMERCE"
                            Frm_Autorizacion.PermisoSolicitado = "FRONT_PagosEcommerce"
                            Frm_Autorizacion.TopMost = True
                        End If
                        If Not Autorizado Then
                            Me.Btn_PagosEcommerce.Checked = False
                            KeyPreview = True
                            Exit Sub
                        Else
                            Autorizado = False
                        End If
                    End If

                    Me.Btn_PagosEcommerce.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = True
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False
                    Txt_Monto.Focus() : Txt_Monto.SelectAll()

                    ' Pagos Ecommerce has no gateway choice and no ConfigPOS overrides. It always
                    ' uses the manual Frm_FormasPago window, with the transaction number open.
                    If Not Frm_FormasPago.Created Then
                        Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 2
                        Frm_FormasPago.ShowDialog()
                    Else
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 2
                        Frm_FormasPago.BringToFront()
                    End If

                Case "Cupon"
                    Dim NivelAutorizado As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_Cupon")
                    If NivelAutorizado = False Then
                        Autorizado = False
                        If Not Frm_Autorizacion.Created Then
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                            Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO CUPON"
                            Frm_Autorizacion.PermisoSolicitado = "FRONT_Cupon"
                            Frm_Autorizacion.ShowDialog()
                            Frm_Autorizacion.TopMost = True
                        Else
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.BringToFront()
                            Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                            Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO CUPON"
                            Frm_Autorizacion.PermisoSolicitado = "FRONT_Cupon"
                            Frm_Autorizacion.TopMost = True
                        End If
                        If Not Autorizado Then
                            Me.Btn_Cupon.Checked = False
                            KeyPreview = True
                            Exit Sub
                        Else
                            Autorizado = False
                        End If
                    End If

                    Me.Btn_Cupon.Checked = True
                    ' Cupon takes its amount in USD, as Cashea and Puntos Fidelidad do, so the BS
                    ' box is locked and Txt_Usd is opened.
                    Txt_Monto.Enabled = False
                    Txt_Usd.Enabled = True
                    Txt_NroTransaccion.Enabled = False
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False
                    Lbl_Banco.Text = "-"
                    Txt_Monto.Focus() : Txt_Monto.SelectAll()
                Case "Otras Formas de Pago"
                    Dim NivelAutorizado As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_OtrasFormasDePago")
                    If NivelAutorizado = False Then
                        Autorizado = False
                        If Not Frm_Autorizacion.Created Then
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                            Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO - OTRAS FORMAS DE PAGO"
                            Frm_Autorizacion.PermisoSolicitado = "FRONT_OtrasFormasDePago"
                            Frm_Autorizacion.ShowDialog()
                            Frm_Autorizacion.TopMost = True
                        Else
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.BringToFront()
                            Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                            Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO - OTRAS FORMAS DE PAGO"
                            Frm_Autorizacion.PermisoSolicitado = "FRONT_OtrasFormasDePago"
                            Frm_Autorizacion.TopMost = True
                        End If
                        If Not Autorizado Then
                            Me.Btn_OtrasFormasPago.Checked = False
                            KeyPreview = True
                            Exit Sub
                        Else
                            Autorizado = False
                        End If
                    End If

                    Me.Btn_OtrasFormasPago.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = True
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False
                    Txt_Monto.Focus() : Txt_Monto.SelectAll()

                    ' Otras Formas de Pago uses the same layout as Pagos Ecommerce: the BS amount
                    ' and the transaction number are open, then the manual window appears.
                    If Not Frm_FormasPago.Created Then
                        Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 2
                        Frm_FormasPago.ShowDialog()
                    Else
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 2
                        Frm_FormasPago.BringToFront()
                    End If

                Case "Puntos Fidelidad"
                    ' OrElse evaluates its second test only when the first group passed. By then
                    ' table 0 of DatosFidelizacion is known to have a row, so reading
                    ' CanjePtosPorUSD cannot hit an empty table. The customer's Fidelizacion, the
                    ' program's PuntosFidelidad and CanjePtosPorUSD must all be True, or the click
                    ' is dropped with no message and before any supervisor prompt.
                    If Not (Frm_CobroFactura.DatosCliente.Tables.Count > 0 AndAlso Frm_CobroFactura.DatosCliente.Tables(0).Rows.Count > 0 AndAlso CBool(Frm_CobroFactura.DatosCliente.Tables(0).Rows(0)("Fidelizacion")) AndAlso Globales.DatosFidelizacion.Tables.Count > 0 AndAlso Globales.DatosFidelizacion.Tables(0).Rows.Count > 0 AndAlso CBool(Globales.DatosFidelizacion.Tables(0).Rows(0)("PuntosFidelidad"))) OrElse Not CBool(Globales.DatosFidelizacion.Tables(0).Rows(0)("CanjePtosPorUSD")) Then
                        ' This exit comes after DeseleccionarBtnsFPago, so every entry box is
                        ' already disabled and no button placed directly in the panel is checked
                        ' when it returns.
                        Btn_PuntosFidelidad.Checked = False
                        KeyPreview = True : Exit Sub
                    End If

                    Dim NivelAutorizado As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_PuntosFidelidad")
                    If NivelAutorizado = False Then
                        Autorizado = False
                        If Not Frm_Autorizacion.Created Then
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                            Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO PUNTOS FIDELIDAD"
                            Frm_Autorizacion.PermisoSolicitado = "FRONT_PuntosFidelidad"
                            Frm_Autorizacion.ShowDialog()
                            Frm_Autorizacion.TopMost = True
                        Else
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.BringToFront()
                            Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                            Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO PUNTOS FIDELIDAD"
                            Frm_Autorizacion.PermisoSolicitado = "FRONT_PuntosFidelidad"
                            Frm_Autorizacion.TopMost = True
                        End If
                        If Not Autorizado Then
                            Me.Btn_PuntosFidelidad.Checked = False
                            KeyPreview = True
                            Exit Sub
                        Else
                            Autorizado = False
                        End If
                    End If

                    Me.Btn_PuntosFidelidad.Checked = True
                    ' Points are exchanged against USD, so the BS field is locked and entry starts
                    ' in Txt_Usd.
                    Txt_Monto.Enabled = False
                    Txt_Usd.Enabled = True
                    Txt_NroTransaccion.Enabled = False
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False
                    Lbl_Banco.Text = "-"
                    Txt_Usd.Focus() : Txt_Usd.SelectAll()
                    ' Inside this Try, a failure while setting the totals or the customer code, or
                    ' while showing the window, is caught. The Catch clears the selection and
                    ' reports the error.
                    Try
                        ' Both totals go to the window with two decimals. Caso and the customer
                        ' code are set before the window is shown or raised.
                        Frm_PagoPtosFidelizacion.Txt_APagar.Text = FormatNumber(MontoApagarBS, 2)
                        Frm_PagoPtosFidelizacion.Txt_APagarUsd.Text = FormatNumber(MontoApagarUSD, 2)
                        Frm_PagoPtosFidelizacion.Caso = "2"
                        Frm_PagoPtosFidelizacion.CodCliente = Frm_CobroFactura.lbl_idcliente.Text
                        If Not Frm_PagoPtosFidelizacion.Created Then
                            Frm_PagoPtosFidelizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_PagoPtosFidelizacion.TopMost = True
                            Frm_PagoPtosFidelizacion.ShowDialog()
                        Else
                            Frm_PagoPtosFidelizacion.TopMost = True
                            Frm_PagoPtosFidelizacion.BringToFront()
                        End If
                        ' The selection is cleared after the points window closes, so the USD
                        ' entry opened for this method is locked again at that point.
                        DeseleccionarBtnsFPago()
                    Catch ex As Exception
                        DeseleccionarBtnsFPago()
                        FrmMensaje_SoloAceptar.Show("No fue posible abrir la forma de pago: " & ex.Message, "Información del Sistema")
                    End Try

                Case "Otras Retenciones"
                    Dim NivelAutorizado As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_OtrasRetenciones")
                    If NivelAutorizado = False Then
                        Autorizado = False
                        If Not Frm_Autorizacion.Created Then
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                            Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO - OTRAS RETENCIONES"
                            Frm_Autorizacion.PermisoSolicitado = "FRONT_OtrasRetenciones"
                            Frm_Autorizacion.ShowDialog()
                            Frm_Autorizacion.TopMost = True
                        Else
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.BringToFront()
                            Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                            Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO - OTRAS RETENCIONES"
                            Frm_Autorizacion.PermisoSolicitado = "FRONT_OtrasRetenciones"
                            Frm_Autorizacion.TopMost = True
                        End If
                        If Not Autorizado Then
                            Me.Btn_OtrasRetenciones.Checked = False
                            KeyPreview = True
                            Exit Sub
                        Else
                            Autorizado = False
                        End If
                    End If

                    Me.Btn_OtrasRetenciones.Checked = True
                    ' Otras Retenciones opens none of the entry boxes, so they keep the disabled
                    ' state DeseleccionarBtnsFPago left. Only the bank controls are reset here.
                    Btn_Banco.Enabled = False
                    Lbl_Banco.Text = "-"
                    Txt_Monto.Focus() : Txt_Monto.SelectAll()
                Case "Anticipo Diferencial Cambiario"
                    ' This reuses the FRONT_AnticipoCliente key from the Anticipo Cliente case, so
                    ' one permission governs both methods. Only the label text shown to the
                    ' supervisor differs.
                    Dim NivelAutorizado As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_AnticipoCliente")
                    If NivelAutorizado = False Then
                        Autorizado = False
                        If Not Frm_Autorizacion.Created Then
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                            Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO - DIFERENCIAL CAMBIARIO"
                            Frm_Autorizacion.PermisoSolicitado = "FRONT_AnticipoCliente"
                            Frm_Autorizacion.ShowDialog()
                            Frm_Autorizacion.TopMost = True
                        Else
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.BringToFront()
                            Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                            Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO - DIFERENCIAL CAMBIARIO"
                            Frm_Autorizacion.PermisoSolicitado = "FRONT_AnticipoCliente"
                            Frm_Autorizacion.TopMost = True
                        End If
                        If Not Autorizado Then
                            Me.Btn_AnticipoDifCambiario.Checked = False
                            KeyPreview = True
                            Exit Sub
                        Else
                            Autorizado = False
                        End If
                    End If

                    Me.Btn_AnticipoDifCambiario.Checked = True

                    ' The mode goes through CasoAnticipo, as in the Anticipo Cliente case, and the
                    ' selection is cleared after the window returns.
                    If Not Frm_PagoAnticipoDiferenciaCambiaria.Created Then
                        Frm_PagoAnticipoDiferenciaCambiaria.CasoAnticipo = "2"
                        Frm_PagoAnticipoDiferenciaCambiaria.StartPosition = FormStartPosition.CenterScreen
                        Frm_PagoAnticipoDiferenciaCambiaria.ShowDialog()
                        Txt_Monto.Focus()
                    Else
                        Frm_PagoAnticipoDiferenciaCambiaria.CasoAnticipo = "2"
                        Frm_PagoAnticipoDiferenciaCambiaria.BringToFront()
                        Txt_Monto.Focus()
                    End If
                    ' The clear runs after the window. As in Anticipo Cliente, Posicion and the
                    ' labels still name this method afterwards.
                    DeseleccionarBtnsFPago()
            End Select
        End If

    End Sub
#End Region

#End Region

End Class
