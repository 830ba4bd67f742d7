' Prepares the payment form for whichever payment-method button the cashier clicks, so that the
' amount and any references for that method can be entered. The shared handler first makes sure
' the amount paid still falls short of the amount due plus IGTF. It then resets the transfer data,
' refills the entry boxes when the method changes, and confirms that the till's DatosFormaPago
' table lists the method. Next it branches on the button Text. Each branch may ask for the
' wholesale price-list key or a FRONT_ permission (through Ws.HasAccessFRONT and
' Frm_Autorizacion), sets which of Txt_Monto, Txt_Usd, Txt_NroTransaccion, Txt_Lote and Btn_Banco
' are usable, and opens Frm_FormasPago, a gateway form or a method-specific form. Shared state
' such as Autorizado, ValidarPogoPorPasarelaDePago, UltLbfp_Seleccionada and the default form
' instances links this handler to the dialogs it opens.
Imports System.Data.SqlClient
Imports KLK_ComponentesVisuales.Buttons
Imports EVSAZA.Funciones
Imports EVSAZA.Globales

Partial Public Class Frm_Pago
    Inherits Form

    ''' <summary>
    ''' This is the shared Click handler for every payment-method button. sender must be an
    ''' RJButton, because it is cast with DirectCast several times and any other type throws
    ''' InvalidCastException. The button's Text picks the branch and its Tag sets the position, so
    ''' both must be set on each button wired here.
    ''' </summary>
    Private Sub Btn_Efectivo_Click(sender As Object, e As EventArgs) Handles Btn_Efectivo.Click, Btn_Cheque.Click, Btn_TarjetaOM.Click, Btn_TarjetaDebito.Click, Btn_TarjetaCredito.Click, Btn_TarjAlimentacion.Click, Btn_TckAlimentacion.Click, Btn_Transferencia.Click, Btn_PagoNotaCredito.Click, Btn_Merchant.Click, Btn_PagoMovil.Click, Btn_GiftCard.Click, Btn_EfectivoOM.Click, Btn_PagoRapidoOM.Click, Btn_Cashea.Click, Btn_TransferenciaOM.Click, Btn_Wallet.Click, Btn_BioPago.Click, Btn_MegaSoft.Click, Btn_BeneficioCorp.Click, Btn_PagosEcommerce.Click, Btn_Cupon.Click, Btn_OtrasFormasPago.Click, Btn_PuntosFidelidad.Click, Btn_OtrasRetenciones.Click
        ' Nothing happens once the amount paid covers the amount due plus IGTF. For example, with
        ' 100.00 due and 3.00 IGTF, a click still acts while Txt_Pagado holds 102.99 and is
        ' ignored at 103.00. CDec throws if any of the three boxes is empty or holds text that is
        ' not a number in the current culture.
        If CDec(Txt_Pagado.Text) < CDec(Txt_aPagar.Text) + CDec(Txt_IGTF.Text) Then
            ' The transfer RIF and phone are cleared on every accepted click, even when the same
            ' method is clicked again. Whichever dialog follows must capture them again.
            RifTrasnferencia = ""
            TelefonoTrasnferencia = ""
            ' The reference fields and amounts are reset only when the clicked method differs from
            ' the last one chosen. Clicking the same button again keeps what the cashier already
            ' typed. The comparison is on button Text, so two buttons with equal Text count as one
            ' method.
            If UltLbfp_Seleccionada <> DirectCast(sender, RJButton).Text Then
                ' Txt_Lote and Txt_NroTransaccion are emptied before any branch decides whether
                ' they are enabled. A branch that then locks them leaves them empty, unless it
                ' writes the "0000" placeholder as the manual card and BioPago paths can.
                Txt_Lote.Text = ""
                Txt_NroTransaccion.Text = ""
                ' Whenever the method changes, both amount boxes are refilled with the full
                ' outstanding amount from MontoApagarBS and MontoApagarUSD.
                Txt_Monto.Text = MontoApagarBS
                ' The outstanding amounts are written straight into the Text properties with no
                ' formatting call, unlike the wallet and points branches, which pass them through
                ' FormatNumber with two decimals.
                Txt_Usd.Text = MontoApagarUSD
                ' The method is recorded before the till and permission checks below. A method
                ' that is then refused still counts as the last one, so a second click on it will
                ' not reset the fields.
                UltLbfp_Seleccionada = DirectCast(sender, RJButton).Text
            End If
            ' Lbl_FormaPago must be set before the loop below, which compares against it. It and
            ' lblfp keep showing the clicked method even when that method is then refused.
            Lbl_FormaPago.Text = DirectCast(sender, RJButton).Text

            lblfp.Text = DirectCast(sender, RJButton).Text
            ' resp starts at zero, so an empty payment-method table leaves it at zero and every
            ' method is refused by the check below.
            Dim resp As Integer = 0
            ' This loop counts the rows of the till's payment-method table whose third column
            ' (index 2) equals the method name. Only a count of zero matters, so duplicate rows do
            ' no harm. The text in that column must match the button Text exactly, accents
            ' included.
            For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                ' The test is an Object-to-String equality on the third column. For example, if
                ' the till lists Efectivo, Cheque and Efectivo, a click on Efectivo gives resp = 2
                ' and is accepted, while a click on Wallet gives resp = 0 and is refused.
                If DatosFormaPago.Tables(0).Rows(i).Item(2) = Lbl_FormaPago.Text Then
                    resp += 1
                End If
            Next
            ' A method the till does not list is refused with a message before any key prompt,
            ' permission check or dialog.
            If resp = 0 Then
                ' No button is checked or unchecked on this path. Posicion and PosicionIGTF also
                ' keep the values from the last accepted click, because they are only assigned
                ' further down.
                FrmMensaje_SoloAceptar.Show("La forma de pago seleccionada no esta asignada a la caja, por favor verifique", "Información del Sistema")
                ' Every exit path of this handler sets KeyPreview to True, so the form sees key
                ' presses before the focused control does. Any new exit path should do the same.
                KeyPreview = True
                Exit Sub
            End If
            ' Both positions come from the same Tag. A button whose Tag is unset passes Nothing
            ' into both.
            Posicion = DirectCast(sender, RJButton).Tag
            ' Both positions are set before the branch-specific key, permission and selector
            ' checks. A branch that later refuses the method therefore leaves both holding the
            ' refused button's Tag.
            PosicionIGTF = DirectCast(sender, RJButton).Tag
            ' This is called before the Select Case, and each branch then checks only its own
            ' button.
            DeseleccionarBtnsFPago()

            ' Each case label must equal the button Text character for character. A Text not
            ' listed here gets no branch: the labels and positions change, but no field is enabled
            ' and no dialog opens.
            Select Case DirectCast(sender, RJButton).Text
                ' Like food tickets, cash never calls HasAccessFRONT and opens no dialog other
                ' than the optional key prompt. The branch ends with the bolívar amount box ready
                ' for typing.
                Case "Efectivo"
                    ' When the wholesale price-list key is required, it is asked for before
                    ' anything else. Cash never goes through a per-user permission check, whether
                    ' or not the key is required.
                    If RequiereClaveListaPrecioMayorista Then
                        ' The key check's Boolean result decides on its own here. On False the
                        ' buttons are cleared and the handler leaves before Btn_Efectivo is
                        ' checked or any box changes state.
                        If Not ValidarClaveListaPrecioMayorista() Then
                            DeseleccionarBtnsFPago()

                            KeyPreview = True
                            Exit Sub
                        End If
                    End If
                    ' The cash button is checked only after the key step has passed. A refused
                    ' cash click therefore leaves no cash button checked.
                    Btn_Efectivo.Checked = True
                    Txt_Monto.Enabled = True
                    ' For cash, Txt_Usd is locked, so the amount is typed only in Txt_Monto.
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = False
                    Txt_Lote.Enabled = False
                    ' The bank button is locked and Lbl_Banco goes back to "-", so a bank chosen
                    ' for an earlier method is not left on screen while cash is selected.
                    Btn_Banco.Enabled = False
                    Lbl_Banco.Text = "-"
                    ' Focus comes before SelectAll so the first keystroke replaces the prefilled
                    ' outstanding amount instead of appending to it.
                    Txt_Monto.Focus()
                    Txt_Monto.SelectAll()

                Case "Cheque"
                    ' In this branch and most later ones, the wholesale key and the per-user
                    ' permission are alternatives. When the key is required only the key is
                    ' validated; otherwise Ws.HasAccessFRONT decides and no key is asked for.
                    If RequiereClaveListaPrecioMayorista Then
                        ' When the key is required and fails, the buttons are cleared and the
                        ' handler exits before HasAccessFRONT is ever called for the cheque
                        ' permission.
                        If Not ValidarClaveListaPrecioMayorista() Then
                            DeseleccionarBtnsFPago()

                            KeyPreview = True
                            Exit Sub
                        End If
                    Else
                        Dim Resultado As Boolean
                        ' The same permission string is passed to HasAccessFRONT and to
                        ' PermisoSolicitado, so the two must be kept in step when a permission is
                        ' renamed.
                        Resultado = Ws.HasAccessFRONT(Usuario, "FRONT_Cheque")
                        ' Only a False result leads to the authorization form. The approved path
                        ' continues straight to the field setup below.
                        If Resultado = False Then
                            ' Autorizado is cleared before the authorization form runs, so only a
                            ' True set while that form is open lets the payment continue.
                            Autorizado = False
                            ' Frm_Autorizacion is used as the form's default instance. Created
                            ' tells whether it already has a window, and only when it does not is
                            ' it configured and shown modally.
                            If Not Frm_Autorizacion.Created Then
                                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                ' Caso, lbl_Permiso and PermisoSolicitado are all assigned before
                                ' ShowDialog, so they are in place while the modal authorization
                                ' form runs.
                                Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                                Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO CHEQUE"
                                Frm_Autorizacion.PermisoSolicitado = "FRONT_Cheque"
                                ' ShowDialog blocks here until the authorization form closes, so
                                ' Autorizado is read below only after the cashier has finished
                                ' with that form.
                                Frm_Autorizacion.ShowDialog()
                                Frm_Autorizacion.TopMost = True
                            Else
                                ' When the authorization form already has a window, it is only
                                ' raised, not waited on. Autorizado was set to False just above
                                ' and nothing in this path sets it again, so the check below sees
                                ' False and the cheque click ends refused.
                                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                Frm_Autorizacion.BringToFront()
                                Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                                Frm_Autorizacion.lbl_Permiso.Text = "FORMA DE PAGO CHEQUE"
                                Frm_Autorizacion.PermisoSolicitado = "FRONT_Cheque"
                                Frm_Autorizacion.TopMost = True
                            End If
                            If Autorizado = False Then
                                ' On refusal, only this method's button is unchecked and the
                                ' handler ends. The fields keep the values set at the top of the
                                ' handler.
                                Btn_Cheque.Checked = False
                                KeyPreview = True
                                Exit Sub
                            End If
                            ' Autorizado is cleared again after approval, so the grant does not
                            ' carry over to the next method that needs authorization.
                            Autorizado = False
                        End If
                    End If
                    ' This point is reached after the key has validated, after HasAccessFRONT
                    ' returned True, or after approval in the authorization form.
                    Btn_Cheque.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    ' For a cheque the transaction box is enabled, while Txt_Lote and the bank
                    ' button stay off.
                    Txt_NroTransaccion.Enabled = True
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False
                    Lbl_Banco.Text = "-"
                    ' Focus is placed on the number box before the modal dialog opens.
                    Txt_NroTransaccion.Focus()
                    ' Frm_FormasPago is a default instance that is shown modally only when it has
                    ' no window yet. Caso 1 is set on both paths.
                    If Not Frm_FormasPago.Created Then
                        Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                        Frm_FormasPago.TopMost = True
                        ' Frm_FormasPago receives Caso as the number 1, whereas the
                        ' method-specific dialogs below receive the string "1".
                        Frm_FormasPago.Caso = 1
                        Frm_FormasPago.ShowDialog()
                    Else
                        ' When Frm_FormasPago is already open it is raised and given Caso 1 again,
                        ' and the handler then returns at once without waiting for it.
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 1
                        Frm_FormasPago.BringToFront()
                    End If

                ' OM cash skips the wholesale key and always goes through the FRONT_EfectivoOM
                ' permission.
                Case "Efectivo OM"
                    Dim Resultado As Boolean
                    ' OM cash checks FRONT_EfectivoOM for every user, because this case has no
                    ' wholesale-key alternative. When the permission is missing, the authorization
                    ' form decides.
                    Resultado = Ws.HasAccessFRONT(Usuario, "FRONT_EfectivoOM")
                    If Resultado = False Then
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
                        If Autorizado = False Then
                            ' On refusal only Btn_EfectivoOM is unchecked. No entry box has
                            ' changed state yet in this case, because the field lines come after
                            ' this check.
                            Btn_EfectivoOM.Checked = False
                            KeyPreview = True
                            Exit Sub
                        End If
                        Autorizado = False
                    End If
                    Btn_EfectivoOM.Checked = True
                    ' The enabled state of Txt_Monto and the text of Lbl_Banco are not touched
                    ' here, so they stay as the previous selection left them.
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = False
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False
                    ' The default instance is reused. If it already exists it is only raised, not
                    ' shown again as a modal dialog.
                    If Not Frm_EfectivoOM.Created Then
                        ' Caso "1" is set on both paths, but the form is centred and shown modally
                        ' only when it has no window yet.
                        Frm_EfectivoOM.Caso = "1"
                        Frm_EfectivoOM.StartPosition = FormStartPosition.CenterScreen
                        Frm_EfectivoOM.ShowDialog()
                        ' Focus goes back to Txt_Monto once the modal form closes. No SelectAll
                        ' follows here, unlike the cash branch.
                        Txt_Monto.Focus()
                    Else
                        Frm_EfectivoOM.Caso = "1"
                        ' An OM cash form that is already open is raised and given Caso "1". The
                        ' handler then clears the buttons right away without waiting for that
                        ' form.
                        Frm_EfectivoOM.BringToFront()
                        Txt_Monto.Focus()
                    End If
                    ' The buttons are cleared once the OM dialog returns, so no method stays
                    ' checked after it.
                    DeseleccionarBtnsFPago()

                ' Fast OM payment takes no wholesale key either. Unlike Efectivo OM, it enables
                ' Txt_Monto before opening its form.
                Case "Pago Rapido OM"
                    Dim Resultado As Boolean
                    ' The permission checked here is FRONT_EfectivoRapidoOM; the name is written
                    ' out, not built from the button Text.
                    Resultado = Ws.HasAccessFRONT(Usuario, "FRONT_EfectivoRapidoOM")
                    If Resultado = False Then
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
                        If Autorizado = False Then
                            Btn_PagoRapidoOM.Checked = False
                            KeyPreview = True
                            Exit Sub
                        End If
                        Autorizado = False
                    End If
                    Btn_PagoRapidoOM.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = False
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False
                    ' Like the OM cash form, Frm_PagoRapidoOM gets Caso "1", and focus returns to
                    ' Txt_Monto whether the form was shown modally or only raised.
                    If Not Frm_PagoRapidoOM.Created Then
                        Frm_PagoRapidoOM.Caso = "1"
                        Frm_PagoRapidoOM.StartPosition = FormStartPosition.CenterScreen
                        Frm_PagoRapidoOM.ShowDialog()
                        Txt_Monto.Focus()
                    Else
                        Frm_PagoRapidoOM.Caso = "1"
                        Frm_PagoRapidoOM.BringToFront()
                        Txt_Monto.Focus()
                    End If
                    ' Clearing the buttons here means Btn_PagoRapidoOM, checked earlier in this
                    ' case, does not stay checked after its form.
                    DeseleccionarBtnsFPago()

                ' Credit notes need neither the wholesale key nor a per-user permission.
                Case "Nota de crédito"
                    ' The credit-note button is checked before the search form opens, and nothing
                    ' later in this case unchecks it.
                    Btn_PagoNotaCredito.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = False
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False
                    Lbl_Banco.Text = "-"

                    ' A new search form is created on each click, so no filter or result from an
                    ' earlier search carries over.
                    Dim f As New Frm_Busqueda
                    f.StartPosition = FormStartPosition.CenterScreen
                    f.Caso = "BUSCARNC"
                    f.Text = "Buscar nota de crédito"
                    f.Lbl_Buscar.Text = "Número/Cliente"

                    f.ShowDialog()
                    ' TopMost and the focus call run only after ShowDialog has returned, just
                    ' before Dispose releases the search form.
                    f.TopMost = True
                    f.txt_filtro.Focus()
                    ' Dispose releases the instance created in this case. No reference to the
                    ' search form outlives the click.
                    f.Dispose()

                ' Customer advance payments have no wholesale-key check, and they use
                ' Btn_PagoNotaCredito as their checked button.
                Case "Anticipo Cliente"
                    Dim Resultado As Boolean
                    ' The FRONT_AnticipoCliente permission is checked for every user, because this
                    ' case has no wholesale-key alternative.
                    Resultado = Ws.HasAccessFRONT(Usuario, "FRONT_AnticipoCliente")
                    If Resultado = False Then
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
                        If Autorizado = False Then
                            Btn_PagoNotaCredito.Checked = False
                            KeyPreview = True
                            Exit Sub
                        End If
                        Autorizado = False
                    End If
                    ' Before the advance form opens, only the checked state changes. The entry
                    ' boxes keep their enabled state and Lbl_Banco keeps its text from the earlier
                    ' selection.
                    Btn_PagoNotaCredito.Checked = True
                    If Not Frm_PagoAnticipoCliente.Created Then
                        ' This form takes its mode through CasoAnticipo rather than Caso.
                        Frm_PagoAnticipoCliente.CasoAnticipo = "1"
                        Frm_PagoAnticipoCliente.StartPosition = FormStartPosition.CenterScreen
                        ' The advance form is shown modally only the first time. The focus call
                        ' after it runs once that form has closed.
                        Frm_PagoAnticipoCliente.ShowDialog()
                        Txt_Monto.Focus()
                    Else
                        Frm_PagoAnticipoCliente.CasoAnticipo = "1"
                        Frm_PagoAnticipoCliente.BringToFront()
                        Txt_Monto.Focus()
                    End If
                    ' As in the OM branches, the buttons are cleared once the advance form has
                    ' returned or been raised.
                    DeseleccionarBtnsFPago()

                ' Debit cards ask for the wholesale key when it is required, but they never go
                ' through a per-user permission check.
                Case "Tarjeta débito"
                    If RequiereClaveListaPrecioMayorista Then
                        If Not ValidarClaveListaPrecioMayorista() Then
                            DeseleccionarBtnsFPago()

                            KeyPreview = True
                            Exit Sub
                        End If
                    End If
                    Btn_TarjetaDebito.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    ' The number and batch boxes are enabled before the gateway decision. Nothing
                    ' on the gateway path changes them afterwards, so they stay enabled there.
                    Txt_NroTransaccion.Enabled = True

                    ' Debit cards enable both the transaction number and the batch, while the bank
                    ' button stays off.
                    Txt_Lote.Enabled = True
                    Btn_Banco.Enabled = False

                    ' The gateway route is offered only when the till allows a gateway and Sitef
                    ' or InstaPagos is handled. If the selector returns 0, the whole selection is
                    ' cancelled.
                    If ConfigCaja.PasarelaPago AndAlso (stf.ManejaSitef OrElse InstPgo.ManejaInstaPagos) Then
                        ' The selector receives the string "1" and returns a number. Only 0 counts
                        ' as a cancel; any other value lets the debit flow continue to the flag
                        ' test.
                        If Frm_SelectorTipoTarjetaNacional.Show("1") = 0 Then
                            DeseleccionarBtnsFPago()
                            ' After the buttons are cleared, the debit button is also unchecked
                            ' explicitly before the handler leaves.
                            Btn_TarjetaDebito.Checked = False
                            KeyPreview = True
                            Exit Sub
                        End If
                    Else
                        ' Only the non-gateway path forces this flag to False. On the gateway path
                        ' it keeps whatever value it holds when the selector returns a non-zero
                        ' result.
                        ValidarPogoPorPasarelaDePago = False
                    End If

                    ' When the flag is True, a gateway form may open and Frm_FormasPago does not.
                    ' When it is False, the manual dialog and the two ConfigPOS settings below
                    ' apply.
                    If ValidarPogoPorPasarelaDePago Then
                        ' ToUpper makes the gateway letter case-insensitive. A letter not listed
                        ' opens nothing, and a Nothing value throws.
                        Select Case ConfigCaja.TipoPasarelaPago.ToUpper
                            Case "S"
                                If Not Frm_TarjetaSitef.Created Then
                                    Frm_TarjetaSitef.StartPosition = FormStartPosition.CenterScreen
                                    Frm_TarjetaSitef.Caso = "1"
                                    ' The gateway form receives the fiscal invoice number shown on
                                    ' the main form and a copy of the customer DataSet.
                                    ' DataSet.Copy copies both structure and rows, so edits made
                                    ' in the gateway form do not reach Frm_Main.DatosCliente.
                                    Frm_TarjetaSitef.NumDocumento = Frm_Main.Lbl_NumFactFiscal.Text
                                    Frm_TarjetaSitef.DatosCliente = Frm_Main.DatosCliente.Copy
                                    Frm_TarjetaSitef.ShowDialog()
                                Else
                                    ' An already open gateway form is only raised. Its Caso,
                                    ' document number and customer data are not refreshed here.
                                    Frm_TarjetaSitef.BringToFront()
                                End If
                            Case "I"
                                ' The InstaPagos card form receives the same three inputs as the
                                ' Sitef form: Caso "1", the fiscal invoice number text and a copy
                                ' of the customer DataSet.
                                If Not Frm_TarjetaInstaPago.Created Then
                                    Frm_TarjetaInstaPago.StartPosition = FormStartPosition.CenterScreen
                                    Frm_TarjetaInstaPago.Caso = "1"
                                    Frm_TarjetaInstaPago.NumDocumento = Frm_Main.Lbl_NumFactFiscal.Text
                                    Frm_TarjetaInstaPago.DatosCliente = Frm_Main.DatosCliente.Copy
                                    Frm_TarjetaInstaPago.ShowDialog()
                                Else
                                    Frm_TarjetaInstaPago.BringToFront()
                                End If
                        End Select
                    Else
                        ' The manual debit path opens the same Frm_FormasPago with Caso 1 that the
                        ' cheque branch uses, after the number and batch boxes have been enabled.
                        If Not Frm_FormasPago.Created Then
                            Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                            Frm_FormasPago.TopMost = True
                            Frm_FormasPago.Caso = 1
                            Frm_FormasPago.ShowDialog()
                        Else
                            Frm_FormasPago.TopMost = True
                            Frm_FormasPago.Caso = 1
                            Frm_FormasPago.BringToFront()
                        End If

                        ' These two settings apply only on the manual path; gateway payments never
                        ' reach them.
                        If ConfigPOS.NoRequerirBancoTarjeta Then
                            Btn_Banco.Enabled = False
                        End If

                        ' When transaction data is not required, both boxes get the "0000"
                        ' placeholder and are locked, so they are never left empty.
                        If ConfigPOS.NoRequerirDatosTransTarjeta Then
                            Txt_NroTransaccion.Text = "0000"
                            Txt_Lote.Text = "0000"
                            Txt_NroTransaccion.Enabled = False
                            Txt_Lote.Enabled = False
                            Txt_Monto.Focus()
                        End If
                    End If

                ' Credit cards follow the same route as debit cards: the same gateway condition,
                ' the same selector and the same gateway forms.
                Case "Tarjeta crédito"
                    If RequiereClaveListaPrecioMayorista Then
                        If Not ValidarClaveListaPrecioMayorista() Then
                            DeseleccionarBtnsFPago()

                            KeyPreview = True
                            Exit Sub
                        End If
                    End If
                    Btn_TarjetaCredito.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = True

                    Txt_Lote.Enabled = True
                    Btn_Banco.Enabled = False

                    If ConfigCaja.PasarelaPago AndAlso (stf.ManejaSitef OrElse InstPgo.ManejaInstaPagos) Then
                        ' A return of 0 from the national card selector clears the buttons,
                        ' unchecks Btn_TarjetaCredito and ends the handler.
                        If Frm_SelectorTipoTarjetaNacional.Show("1") = 0 Then
                            DeseleccionarBtnsFPago()
                            Btn_TarjetaCredito.Checked = False
                            KeyPreview = True
                            Exit Sub
                        End If
                    Else
                        ValidarPogoPorPasarelaDePago = False
                    End If

                    If ValidarPogoPorPasarelaDePago Then
                        Select Case ConfigCaja.TipoPasarelaPago.ToUpper
                            Case "S"
                                If Not Frm_TarjetaSitef.Created Then
                                    Frm_TarjetaSitef.StartPosition = FormStartPosition.CenterScreen
                                    Frm_TarjetaSitef.Caso = "1"
                                    Frm_TarjetaSitef.NumDocumento = Frm_Main.Lbl_NumFactFiscal.Text
                                    Frm_TarjetaSitef.DatosCliente = Frm_Main.DatosCliente.Copy
                                    Frm_TarjetaSitef.ShowDialog()
                                Else
                                    Frm_TarjetaSitef.BringToFront()
                                End If
                            Case "I"
                                If Not Frm_TarjetaInstaPago.Created Then
                                    Frm_TarjetaInstaPago.StartPosition = FormStartPosition.CenterScreen
                                    Frm_TarjetaInstaPago.Caso = "1"
                                    Frm_TarjetaInstaPago.NumDocumento = Frm_Main.Lbl_NumFactFiscal.Text
                                    Frm_TarjetaInstaPago.DatosCliente = Frm_Main.DatosCliente.Copy
                                    Frm_TarjetaInstaPago.ShowDialog()
                                Else
                                    Frm_TarjetaInstaPago.BringToFront()
                                End If
                        End Select
                    Else

                        If Not Frm_FormasPago.Created Then
                            Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                            Frm_FormasPago.TopMost = True
                            Frm_FormasPago.Caso = 1
                            Frm_FormasPago.ShowDialog()
                        Else
                            Frm_FormasPago.TopMost = True
                            Frm_FormasPago.Caso = 1
                            Frm_FormasPago.BringToFront()
                        End If

                        ' On the manual credit path, the two ConfigPOS settings are checked only
                        ' after Frm_FormasPago has returned or been raised.
                        If ConfigPOS.NoRequerirBancoTarjeta Then
                            Btn_Banco.Enabled = False
                        End If

                        If ConfigPOS.NoRequerirDatosTransTarjeta Then
                            ' For example, with NoRequerirDatosTransTarjeta on, a manual credit
                            ' payment ends with both reference boxes showing 0000 and locked, and
                            ' the cursor in Txt_Monto.
                            Txt_NroTransaccion.Text = "0000"
                            Txt_Lote.Text = "0000"
                            Txt_NroTransaccion.Enabled = False
                            Txt_Lote.Enabled = False
                            Txt_Monto.Focus()
                        End If
                    End If

                ' Food cards have no gateway route. After the wholesale key they always open
                ' Frm_FormasPago with the amount, number and batch enabled.
                Case "Tarjeta alimentación"
                    If RequiereClaveListaPrecioMayorista Then
                        If Not ValidarClaveListaPrecioMayorista() Then
                            DeseleccionarBtnsFPago()

                            KeyPreview = True
                            Exit Sub
                        End If
                    End If
                    Btn_TarjAlimentacion.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = True
                    Txt_Lote.Enabled = True
                    Btn_Banco.Enabled = False
                    ' Food cards open Frm_FormasPago with Caso 1, but the ConfigPOS card settings
                    ' are not consulted. The number and batch boxes therefore stay enabled
                    ' whatever those settings say.
                    If Not Frm_FormasPago.Created Then
                        Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 1
                        Frm_FormasPago.ShowDialog()
                    Else
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 1
                        Frm_FormasPago.BringToFront()
                    End If

                ' OM cards are the only card type that enable Txt_Usd alongside Txt_Monto.
                Case "Tarjeta OM"
                    If RequiereClaveListaPrecioMayorista Then
                        If Not ValidarClaveListaPrecioMayorista() Then
                            DeseleccionarBtnsFPago()

                            KeyPreview = True
                            Exit Sub
                        End If
                    Else
                        Dim Resultado As Boolean
                        ' FRONT_TarjetaOM is checked only when the wholesale key is not required.
                        ' A validated key skips the permission entirely.
                        Resultado = Ws.HasAccessFRONT(Usuario, "FRONT_TarjetaOM")
                        If Resultado = False Then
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
                            If Autorizado = False Then
                                Btn_TarjetaOM.Checked = False
                                KeyPreview = True
                                Exit Sub
                            End If
                            Autorizado = False
                        End If
                    End If

                    Btn_TarjetaOM.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = True
                    Txt_NroTransaccion.Enabled = True
                    Txt_Lote.Enabled = True
                    Btn_Banco.Enabled = False
                    ' Lbl_Banco is reset here, and no path of this case enables the bank button,
                    ' so no bank is chosen for OM cards.
                    Lbl_Banco.Text = "-"

                    ' Unlike national cards, this gateway condition uses the Merchant connection
                    ' or Sitef, not InstaPagos, and it shows a separate OM selector.
                    If ConfigCaja.PasarelaPago AndAlso (ms.MerchantConectado OrElse stf.ManejaSitef) Then
                        ' A return of 0 from the OM selector clears the buttons, unchecks
                        ' Btn_TarjetaOM and ends the handler. Any other value continues to the
                        ' flag test.
                        If Frm_SelectorTipoTarjetaOM.Show("1") = 0 Then
                            DeseleccionarBtnsFPago()
                            Btn_TarjetaOM.Checked = False
                            KeyPreview = True
                            Exit Sub
                        End If
                    Else
                        ValidarPogoPorPasarelaDePago = False
                    End If

                    If ValidarPogoPorPasarelaDePago Then
                        ' A gateway letter of "I" matches no case here, so no dialog opens for OM
                        ' cards on that gateway.
                        Select Case ConfigCaja.TipoPasarelaPago.ToUpper
                            Case "S"
                                ' With Sitef, OM cards open Frm_TarjetaInterNacionalSitef rather
                                ' than Frm_TarjetaSitef. It receives the same Caso, fiscal number
                                ' and customer copy.
                                If Not Frm_TarjetaInterNacionalSitef.Created Then
                                    Frm_TarjetaInterNacionalSitef.StartPosition = FormStartPosition.CenterScreen
                                    Frm_TarjetaInterNacionalSitef.Caso = "1"
                                    Frm_TarjetaInterNacionalSitef.NumDocumento = Frm_Main.Lbl_NumFactFiscal.Text
                                    Frm_TarjetaInterNacionalSitef.DatosCliente = Frm_Main.DatosCliente.Copy
                                    Frm_TarjetaInterNacionalSitef.ShowDialog()
                                Else
                                    Frm_TarjetaInterNacionalSitef.BringToFront()
                                End If
                            ' With the "M" gateway no dialog opens. The reference fields are
                            ' locked and focus moves to the dollar box.
                            Case "M"
                                Txt_NroTransaccion.Enabled = False
                                Txt_Lote.Enabled = False
                                Txt_Usd.Focus()
                        End Select
                    Else
                        ' Without a gateway, OM cards open Frm_FormasPago with the number, batch
                        ' and both amount boxes still enabled.
                        If Not Frm_FormasPago.Created Then
                            Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                            Frm_FormasPago.TopMost = True
                            Frm_FormasPago.Caso = 1
                            Frm_FormasPago.ShowDialog()
                        Else
                            Frm_FormasPago.TopMost = True
                            Frm_FormasPago.Caso = 1
                            Frm_FormasPago.BringToFront()
                        End If
                    End If

                ' Food tickets need only an amount: no reference, no batch and no bank.
                Case "Ticket alimentación"
                    If RequiereClaveListaPrecioMayorista Then
                        If Not ValidarClaveListaPrecioMayorista() Then
                            DeseleccionarBtnsFPago()

                            KeyPreview = True
                            Exit Sub
                        End If
                    End If
                    Btn_TckAlimentacion.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = False
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False
                    Lbl_Banco.Text = "-"
                    Txt_Monto.Focus()
                    Txt_Monto.SelectAll()

                ' Bank transfers check FRONT_Transferencia only when the wholesale key is not
                ' required.
                Case "Transferencia"
                    If RequiereClaveListaPrecioMayorista Then
                        If Not ValidarClaveListaPrecioMayorista() Then
                            DeseleccionarBtnsFPago()

                            KeyPreview = True
                            Exit Sub
                        End If
                    Else
                        Dim Resultado As Boolean
                        Resultado = Ws.HasAccessFRONT(Usuario, "FRONT_Transferencia")
                        If Resultado = False Then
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
                            If Autorizado = False Then
                                Btn_Transferencia.Checked = False
                                KeyPreview = True
                                Exit Sub
                            End If
                            Autorizado = False
                        End If
                    End If
                    Btn_Transferencia.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = True
                    ' Transfers take a reference number but no batch.
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False
                    ' The amount box is focused and selected before the selector and any dialog
                    ' below open.
                    Txt_Monto.Focus()
                    Txt_Monto.SelectAll()

                    ' This uses the same gateway condition as national cards, but with the
                    ' transfer selector and the transfer forms.
                    If ConfigCaja.PasarelaPago AndAlso (stf.ManejaSitef OrElse InstPgo.ManejaInstaPagos) Then
                        ' A return of 0 from the national transfer selector clears the buttons,
                        ' unchecks Btn_Transferencia and ends the handler.
                        If Frm_SelectorTipoTranferenciaNacional.Show("1") = 0 Then
                            DeseleccionarBtnsFPago()
                            Btn_Transferencia.Checked = False
                            KeyPreview = True
                            Exit Sub
                        End If
                    Else
                        ValidarPogoPorPasarelaDePago = False
                    End If

                    If ValidarPogoPorPasarelaDePago Then
                        Select Case ConfigCaja.TipoPasarelaPago.ToUpper
                            Case "S"
                                ' With Sitef, the transfer form receives Caso "1", the fiscal
                                ' invoice number and a customer DataSet copy, just as the card
                                ' forms do. InstaPagos below receives the same inputs.
                                If Not Frm_TranferenciaSitef.Created Then
                                    Frm_TranferenciaSitef.StartPosition = FormStartPosition.CenterScreen
                                    Frm_TranferenciaSitef.Caso = "1"
                                    Frm_TranferenciaSitef.NumDocumento = Frm_Main.Lbl_NumFactFiscal.Text
                                    Frm_TranferenciaSitef.DatosCliente = Frm_Main.DatosCliente.Copy
                                    Frm_TranferenciaSitef.ShowDialog()
                                Else
                                    Frm_TranferenciaSitef.BringToFront()
                                End If
                            Case "I"
                                If Not Frm_TranferenciaInstaPago.Created Then
                                    Frm_TranferenciaInstaPago.StartPosition = FormStartPosition.CenterScreen
                                    Frm_TranferenciaInstaPago.Caso = "1"
                                    Frm_TranferenciaInstaPago.NumDocumento = Frm_Main.Lbl_NumFactFiscal.Text
                                    Frm_TranferenciaInstaPago.DatosCliente = Frm_Main.DatosCliente.Copy
                                    Frm_TranferenciaInstaPago.ShowDialog()
                                Else
                                    Frm_TranferenciaInstaPago.BringToFront()
                                End If
                        End Select
                    Else

                        ' Without a gateway, national transfers use Frm_FormasPago. Unlike the
                        ' manual card paths, no ConfigPOS setting is applied after it.
                        If Not Frm_FormasPago.Created Then
                            Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                            Frm_FormasPago.TopMost = True
                            Frm_FormasPago.Caso = 1
                            Frm_FormasPago.ShowDialog()
                        Else
                            Frm_FormasPago.TopMost = True
                            Frm_FormasPago.Caso = 1
                            Frm_FormasPago.BringToFront()
                        End If
                    End If

                ' OM transfers skip the wholesale key and always need FRONT_TransferenciaOM.
                Case "Transferencia OM"
                    Dim Resultado As Boolean
                    Resultado = Ws.HasAccessFRONT(Usuario, "FRONT_TransferenciaOM")
                    If Resultado = False Then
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
                        If Autorizado = False Then
                            Btn_TransferenciaOM.Checked = False
                            KeyPreview = True
                            Exit Sub
                        End If
                        Autorizado = False
                    End If
                    ' Txt_Monto and Txt_Usd are neither enabled nor disabled here, so they keep
                    ' the state left by the previous selection.
                    Btn_TransferenciaOM.Checked = True
                    Txt_NroTransaccion.Enabled = False
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False
                    Lbl_Banco.Text = "-"
                    Txt_Monto.Focus()
                    Txt_Monto.SelectAll()

                    ' OM transfers use the same gateway condition as national transfers, but they
                    ' show the international transfer selector. A return of 0 from it unchecks
                    ' Btn_TransferenciaOM.
                    If ConfigCaja.PasarelaPago AndAlso (stf.ManejaSitef OrElse InstPgo.ManejaInstaPagos) Then
                        If Frm_SelectorTipoTranferenciaInternacional.Show("1") = 0 Then
                            DeseleccionarBtnsFPago()
                            Btn_TransferenciaOM.Checked = False
                            KeyPreview = True
                            Exit Sub
                        End If
                    Else
                        ValidarPogoPorPasarelaDePago = False
                    End If

                    If ValidarPogoPorPasarelaDePago Then
                        Select Case ConfigCaja.TipoPasarelaPago.ToUpper
                            Case "S"
                                ' With Sitef, OM transfers open Frm_ZelleSitef; with InstaPagos
                                ' they open Frm_ZelleInstaPago. Both receive Caso "1", the fiscal
                                ' number and a customer copy.
                                If Not Frm_ZelleSitef.Created Then
                                    Frm_ZelleSitef.StartPosition = FormStartPosition.CenterScreen
                                    Frm_ZelleSitef.Caso = "1"
                                    Frm_ZelleSitef.NumDocumento = Frm_Main.Lbl_NumFactFiscal.Text
                                    Frm_ZelleSitef.DatosCliente = Frm_Main.DatosCliente.Copy
                                    Frm_ZelleSitef.ShowDialog()
                                Else
                                    Frm_ZelleSitef.BringToFront()
                                End If
                            Case "I"
                                If Not Frm_ZelleInstaPago.Created Then
                                    Frm_ZelleInstaPago.StartPosition = FormStartPosition.CenterScreen
                                    Frm_ZelleInstaPago.Caso = "1"
                                    Frm_ZelleInstaPago.NumDocumento = Frm_Main.Lbl_NumFactFiscal.Text
                                    Frm_ZelleInstaPago.DatosCliente = Frm_Main.DatosCliente.Copy
                                    Frm_ZelleInstaPago.ShowDialog()
                                Else
                                    Frm_ZelleInstaPago.BringToFront()
                                End If
                        End Select
                    Else
                        ' Without a gateway, OM transfers open Frm_TransferenciaOM rather than
                        ' Frm_FormasPago.
                        If Not Frm_TransferenciaOM.Created Then
                            ' Frm_TransferenciaOM gets Caso "1" on both paths. Only a form without
                            ' a window is centred and shown modally.
                            Frm_TransferenciaOM.Caso = "1"
                            Frm_TransferenciaOM.StartPosition = FormStartPosition.CenterScreen
                            Frm_TransferenciaOM.ShowDialog()
                        Else
                            Frm_TransferenciaOM.Caso = "1"
                            Frm_TransferenciaOM.BringToFront()
                        End If
                    End If

                    ' Txt_Monto gets focus again once whichever transfer form ran has returned or
                    ' been raised.
                    Txt_Monto.Focus()
                    ' The buttons are cleared on every path that reaches here, gateway or not.
                    DeseleccionarBtnsFPago()

                ' Merchant payments take only an amount, and no dialog opens.
                Case "Merchant"
                    If RequiereClaveListaPrecioMayorista Then
                        If Not ValidarClaveListaPrecioMayorista() Then
                            DeseleccionarBtnsFPago()

                            KeyPreview = True
                            Exit Sub
                        End If
                    Else
                        Dim Resultado As Boolean
                        Resultado = Ws.HasAccessFRONT(Usuario, "FRONT_Merchant")
                        If Resultado = False Then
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
                            If Autorizado = False Then
                                Btn_Merchant.Checked = False
                                KeyPreview = True
                                Exit Sub
                            End If
                            Autorizado = False
                        End If
                    End If
                    Btn_Merchant.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = False
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False
                    Lbl_Banco.Text = "-"
                    Txt_Monto.Focus()
                    Txt_Monto.SelectAll()

                ' This case checks and, on refusal, unchecks Btn_MegaSoft. Its permission is
                ' FRONT_Transferencia_Merchant, checked only when no wholesale key is required.
                Case "Transferencia Merchant"
                    If RequiereClaveListaPrecioMayorista Then
                        If Not ValidarClaveListaPrecioMayorista() Then
                            DeseleccionarBtnsFPago()

                            KeyPreview = True
                            Exit Sub
                        End If
                    Else
                        Dim Resultado As Boolean
                        Resultado = Ws.HasAccessFRONT(Usuario, "FRONT_Transferencia_Merchant")
                        If Resultado = False Then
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
                            If Autorizado = False Then
                                Btn_MegaSoft.Checked = False
                                KeyPreview = True
                                Exit Sub
                            End If
                            Autorizado = False
                        End If
                    End If
                    Btn_MegaSoft.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = False
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False

                    ' The dollar transfer form opens only when ms.TrasfMerchantUsd is set.
                    ' Otherwise only the amount box is enabled.
                    If ms.TrasfMerchantUsd Then
                        ' CASO is set before the Created check, so an already open form receives
                        ' it too.
                        Frm_TransfInternacionalMegasoft.CASO = "1"
                        If Not Frm_TransfInternacionalMegasoft.Created Then
                            Frm_TransfInternacionalMegasoft.StartPosition = FormStartPosition.CenterScreen
                            ' ShowDialog waits for the dollar transfer form. Nothing after it in
                            ' this case changes any field or button, so Btn_MegaSoft stays
                            ' checked.
                            Frm_TransfInternacionalMegasoft.ShowDialog()
                        Else
                            Frm_TransfInternacionalMegasoft.BringToFront()
                        End If
                    End If

                ' Mobile payment checks FRONT_Pago_móvil, whose name includes the accented letter,
                ' only when the wholesale key is not required.
                Case "Pago móvil"
                    If RequiereClaveListaPrecioMayorista Then
                        If Not ValidarClaveListaPrecioMayorista() Then
                            DeseleccionarBtnsFPago()

                            KeyPreview = True
                            Exit Sub
                        End If
                    Else
                        Dim Resultado As Boolean
                        Resultado = Ws.HasAccessFRONT(Usuario, "FRONT_Pago_móvil")
                        If Resultado = False Then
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
                            If Autorizado = False Then
                                Btn_PagoMovil.Checked = False
                                KeyPreview = True
                                Exit Sub
                            End If
                            Autorizado = False
                        End If
                    End If
                    Btn_PagoMovil.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    ' Mobile payments never use the batch box.
                    Txt_Lote.Enabled = False

                    ' This is the only gateway condition here that accepts any of Merchant, Sitef
                    ' or InstaPagos.
                    If ConfigCaja.PasarelaPago AndAlso (ms.MerchantConectado OrElse stf.ManejaSitef OrElse InstPgo.ManejaInstaPagos) Then
                        ' A return of 0 from the mobile-payment selector clears the buttons,
                        ' unchecks Btn_PagoMovil and ends the handler.
                        If Frm_SelectorTipoPagoMovil.Show("1") = 0 Then
                            DeseleccionarBtnsFPago()
                            Btn_PagoMovil.Checked = False
                            KeyPreview = True
                            Exit Sub
                        End If
                    Else
                        ValidarPogoPorPasarelaDePago = False
                    End If

                    If ValidarPogoPorPasarelaDePago Then
                        Select Case ConfigCaja.TipoPasarelaPago.ToUpper
                            ' With the "M" gateway no form opens. The bank is reset to "-" and
                            ' locked, and only the amount is typed.
                            Case "M"
                                Txt_NroTransaccion.Enabled = False
                                Btn_Banco.Enabled = False
                                Lbl_Banco.Text = "-"
                                Txt_Monto.Focus()
                                Txt_Monto.SelectAll()
                            Case "S"
                                ' The Sitef and InstaPagos mobile-payment forms receive the same
                                ' three inputs as the card forms, and an open one is only raised.
                                If Not Frm_PagoMovilSitef.Created Then
                                    Frm_PagoMovilSitef.StartPosition = FormStartPosition.CenterScreen
                                    Frm_PagoMovilSitef.Caso = "1"
                                    Frm_PagoMovilSitef.NumDocumento = Frm_Main.Lbl_NumFactFiscal.Text
                                    Frm_PagoMovilSitef.DatosCliente = Frm_Main.DatosCliente.Copy
                                    Frm_PagoMovilSitef.ShowDialog()
                                Else
                                    Frm_PagoMovilSitef.BringToFront()
                                End If
                            Case "I"
                                If Not Frm_PagoMovilInstaPago.Created Then
                                    Frm_PagoMovilInstaPago.StartPosition = FormStartPosition.CenterScreen
                                    Frm_PagoMovilInstaPago.Caso = "1"
                                    Frm_PagoMovilInstaPago.NumDocumento = Frm_Main.Lbl_NumFactFiscal.Text
                                    Frm_PagoMovilInstaPago.DatosCliente = Frm_Main.DatosCliente.Copy
                                    Frm_PagoMovilInstaPago.ShowDialog()
                                Else
                                    Frm_PagoMovilInstaPago.BringToFront()
                                End If
                        End Select
                    Else
                        ' The manual path enables the reference number and the bank button, with
                        ' the bank label reset to "-" until one is picked.
                        Txt_NroTransaccion.Enabled = True
                        Btn_Banco.Enabled = True
                        Lbl_Banco.Text = "-"
                        ' Frm_FormasPago opens after the bank button has been enabled. No
                        ' ConfigPOS setting is applied to mobile payments afterwards.
                        If Not Frm_FormasPago.Created Then
                            Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                            Frm_FormasPago.TopMost = True
                            Frm_FormasPago.Caso = 1
                            Frm_FormasPago.ShowDialog()
                        Else
                            Frm_FormasPago.TopMost = True
                            Frm_FormasPago.Caso = 1
                            Frm_FormasPago.BringToFront()
                        End If
                    End If

                ' BioPago checks FRONT_BioPago only when the wholesale key is not required, and it
                ' opens the authorization form when that permission is missing.
                Case "BioPago"
                    If RequiereClaveListaPrecioMayorista Then
                        If Not ValidarClaveListaPrecioMayorista() Then
                            DeseleccionarBtnsFPago()

                            KeyPreview = True
                            Exit Sub
                        End If
                    Else
                        Dim Resultado As Boolean
                        Resultado = Ws.HasAccessFRONT(Usuario, "FRONT_BioPago")
                        If Resultado = False Then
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
                            If Autorizado = False Then
                                Btn_PagoMovil.Checked = False
                                KeyPreview = True
                                Exit Sub
                            End If
                            Autorizado = False
                        End If
                    End If
                    Btn_BioPago.Checked = True
                    Txt_Monto.Enabled = True
                    ' At this point BioPago has enabled Txt_Monto and locked Txt_Usd. The number,
                    ' batch and bank settings are decided later by the path taken.
                    Txt_Usd.Enabled = False

                    ' BioPago goes through the gateway only with the Merchant connection or Sitef,
                    ' and "I" has no branch.
                    If ConfigCaja.PasarelaPago AndAlso (ms.MerchantConectado OrElse stf.ManejaSitef) Then
                        ' A return of 0 from the BioPago selector clears the buttons, unchecks
                        ' Btn_BioPago and ends the handler.
                        If Frm_SelectorTipoBioPago.Show("1") = 0 Then
                            DeseleccionarBtnsFPago()
                            Btn_BioPago.Checked = False
                            KeyPreview = True
                            Exit Sub
                        End If
                    Else
                        ValidarPogoPorPasarelaDePago = False
                    End If

                    ' With the flag True and the gateway letter I, no branch matches. Txt_Monto
                    ' stays enabled, and the number, batch and bank keep the states the earlier
                    ' selection left.
                    If ValidarPogoPorPasarelaDePago Then
                        Select Case ConfigCaja.TipoPasarelaPago.ToUpper
                            Case "S"
                                If Not Frm_BioPagoSitef.Created Then
                                    Frm_BioPagoSitef.StartPosition = FormStartPosition.CenterScreen
                                    Frm_BioPagoSitef.Caso = "1"
                                    Frm_BioPagoSitef.NumDocumento = Frm_Main.Lbl_NumFactFiscal.Text
                                    Frm_BioPagoSitef.DatosCliente = Frm_Main.DatosCliente.Copy
                                    Frm_BioPagoSitef.ShowDialog()
                                Else
                                    Frm_BioPagoSitef.BringToFront()
                                End If
                            Case "M"
                                Txt_NroTransaccion.Enabled = False
                                Btn_Banco.Enabled = False
                                Lbl_Banco.Text = "-"
                                Txt_Monto.Focus()
                                Txt_Monto.SelectAll()
                        End Select
                    Else
                        ' Manually entered BioPago is the only branch that enables batch,
                        ' reference and bank together. It also honours the same two card settings
                        ' below.
                        Txt_Lote.Enabled = True
                        Txt_NroTransaccion.Enabled = True
                        Btn_Banco.Enabled = True
                        Lbl_Banco.Text = "-"
                        If Not Frm_FormasPago.Created Then
                            Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                            Frm_FormasPago.TopMost = True
                            Frm_FormasPago.Caso = 1
                            Frm_FormasPago.ShowDialog()
                        Else
                            Frm_FormasPago.TopMost = True
                            Frm_FormasPago.Caso = 1
                            Frm_FormasPago.BringToFront()
                        End If

                        If ConfigPOS.NoRequerirBancoTarjeta Then
                            Btn_Banco.Enabled = False
                        End If

                        If ConfigPOS.NoRequerirDatosTransTarjeta Then
                            Txt_NroTransaccion.Text = "0000"
                            Txt_Lote.Text = "0000"
                            Txt_NroTransaccion.Enabled = False
                            Txt_Lote.Enabled = False
                            Txt_Monto.Focus()
                        End If
                    End If

                ' Gift cards need FRONT_GiftCard, but only when the wholesale key is not required.
                Case "Gift Card"
                    If RequiereClaveListaPrecioMayorista Then
                        If Not ValidarClaveListaPrecioMayorista() Then
                            DeseleccionarBtnsFPago()

                            KeyPreview = True
                            Exit Sub
                        End If
                    Else
                        Dim Resultado As Boolean
                        Resultado = Ws.HasAccessFRONT(Usuario, "FRONT_GiftCard")
                        If Resultado = False Then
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
                            If Autorizado = False Then
                                Btn_GiftCard.Checked = False
                                KeyPreview = True
                                Exit Sub
                            End If
                            Autorizado = False
                        End If
                    End If
                    Btn_GiftCard.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = False
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False
                    Lbl_Banco.Text = "-"
                    Txt_Monto.Focus()
                    Txt_Monto.SelectAll()
                    ' The Try covers only the gift-card form. The field and button changes made
                    ' above have already happened and stay as they are if anything here throws.
                    Try
                        ' The gift-card form gets the dollar box's text as its amount due,
                        ' remaining amount and amount, copied as text without reformatting.
                        Frm_PagoGiftCard.txt_aPagar.Text = Txt_Usd.Text
                        Frm_PagoGiftCard.txt_Restan.Text = Txt_Usd.Text
                        Frm_PagoGiftCard.Txt_Monto.Text = Txt_Usd.Text

                        ' Caso and the amounts are set before the Created check, so an already
                        ' open form receives them too.
                        Frm_PagoGiftCard.Caso = "1"

                        If Not Frm_PagoGiftCard.Created Then
                            Frm_PagoGiftCard.StartPosition = FormStartPosition.CenterScreen
                            Frm_PagoGiftCard.TopMost = True
                            ' ShowDialog returns before DeseleccionarBtnsFPago runs, so
                            ' Btn_GiftCard stays checked for as long as the gift-card form is
                            ' open.
                            Frm_PagoGiftCard.ShowDialog()
                        Else
                            Frm_PagoGiftCard.TopMost = True
                            Frm_PagoGiftCard.BringToFront()
                        End If
                        DeseleccionarBtnsFPago()
                    Catch ex As Exception
                        ' Any exception while filling or showing the gift-card form clears the
                        ' buttons, and its message is shown with a fixed prefix.
                        DeseleccionarBtnsFPago()
                        FrmMensaje_SoloAceptar.Show("No fue posible abrir la forma de pago: " & ex.Message, "Información del Sistema")
                    End Try

                Case "Cashea"
                    ' A sale can carry only one Cashea payment. If the LINE table of Cobros
                    ' already holds a row with TipoCobro 'Cashea', the click is dropped with no
                    ' message. Cobros must contain a table with that name.
                    If Cobros.Tables("LINE").Select("TipoCobro = 'Cashea'").Count > 0 Then
                        ' The duplicate test clears the buttons and exits before any key,
                        ' permission, field or flag of this case is touched.
                        DeseleccionarBtnsFPago()

                        KeyPreview = True
                        Exit Sub
                    Else
                        ' The key and permission checks run only after the duplicate test has
                        ' passed, so a second Cashea attempt never prompts for either.
                        If RequiereClaveListaPrecioMayorista Then
                            If Not ValidarClaveListaPrecioMayorista() Then
                                DeseleccionarBtnsFPago()

                                KeyPreview = True
                                Exit Sub
                            End If
                        Else
                            Dim Resultado As Boolean
                            Resultado = Ws.HasAccessFRONT(Usuario, "FRONT_Cashea")
                            If Resultado = False Then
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
                                If Autorizado = False Then
                                    Btn_Cashea.Checked = False
                                    KeyPreview = True
                                    Exit Sub
                                End If
                                Autorizado = False
                            End If
                        End If
                        Btn_Cashea.Checked = True
                        ' Cashea is entered in dollars: Txt_Monto is locked, Txt_Usd is enabled
                        ' and a reference number is allowed.
                        Txt_Monto.Enabled = False
                        Txt_Usd.Enabled = True
                        Txt_NroTransaccion.Enabled = True
                        Txt_Lote.Enabled = False
                        Btn_Banco.Enabled = False
                        Lbl_Banco.Text = "-"

                        ' The Cashea gateway condition uses ms.CasheaMegasoft rather than the
                        ' Merchant connection, and it sets its own flag,
                        ' ValidarCasheaPorPasarelaDePago.
                        If ConfigCaja.PasarelaPago AndAlso (ms.CasheaMegasoft OrElse stf.ManejaSitef OrElse InstPgo.ManejaInstaPagos) Then
                            ' A return of 0 from Frm_SelectorTipoCashea.Show("1") clears the
                            ' buttons and ends the handler before the Cashea flag is read.
                            If Frm_SelectorTipoCashea.Show("1") = 0 Then
                                DeseleccionarBtnsFPago()
                                Btn_PagoMovil.Checked = False
                                KeyPreview = True
                                Exit Sub
                            End If
                        Else
                            ' Without a gateway the Cashea flag is forced to False, so the manual
                            ' path below runs whatever value the flag held before.
                            ValidarCasheaPorPasarelaDePago = False
                        End If

                        If ValidarCasheaPorPasarelaDePago Then
                            ' On the gateway path the batch box accepts up to 100 characters. This
                            ' handler never sets the limit back, so it remains for later
                            ' selections.
                            Txt_Lote.MaxLength = 100
                            Select Case ConfigCaja.TipoPasarelaPago.ToUpper
                                ' With the "M" gateway no form opens, and focus moves to the
                                ' dollar box.
                                Case "M"
                                    Txt_NroTransaccion.Enabled = False
                                    Txt_Usd.Focus()
                                Case "S"
                                    ' The Sitef and InstaPagos Cashea forms receive Caso "1", the
                                    ' fiscal invoice number and a customer DataSet copy. An open
                                    ' one is only raised, with none of these refreshed.
                                    If Not Frm_CasheaSitef.Created Then
                                        Frm_CasheaSitef.StartPosition = FormStartPosition.CenterScreen
                                        Frm_CasheaSitef.Caso = "1"
                                        Frm_CasheaSitef.NumDocumento = Frm_Main.Lbl_NumFactFiscal.Text
                                        Frm_CasheaSitef.DatosCliente = Frm_Main.DatosCliente.Copy
                                        Frm_CasheaSitef.ShowDialog()
                                    Else
                                        Frm_CasheaSitef.BringToFront()
                                    End If
                                Case "I"
                                    If Not Frm_CasheaInstaPago.Created Then
                                        Frm_CasheaInstaPago.StartPosition = FormStartPosition.CenterScreen
                                        Frm_CasheaInstaPago.Caso = "1"
                                        Frm_CasheaInstaPago.NumDocumento = Frm_Main.Lbl_NumFactFiscal.Text
                                        Frm_CasheaInstaPago.DatosCliente = Frm_Main.DatosCliente.Copy
                                        Frm_CasheaInstaPago.ShowDialog()
                                    Else
                                        Frm_CasheaInstaPago.BringToFront()
                                    End If
                            End Select
                        Else
                            ' Manual Cashea asks for the reference number first.
                            Txt_NroTransaccion.Focus()
                        End If

                    End If

                ' Wallet checks FRONT_Wallet only when the wholesale key is not required, and then
                ' passes the outstanding amounts to Frm_PagoWallet.
                Case "Wallet"
                    If RequiereClaveListaPrecioMayorista Then
                        If Not ValidarClaveListaPrecioMayorista() Then
                            DeseleccionarBtnsFPago()

                            KeyPreview = True
                            Exit Sub
                        End If
                    Else
                        Dim Resultado As Boolean
                        Resultado = Ws.HasAccessFRONT(Usuario, "FRONT_Wallet")
                        If Resultado = False Then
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
                            If Autorizado = False Then
                                Btn_Wallet.Checked = False
                                KeyPreview = True
                                Exit Sub
                            End If
                            Autorizado = False
                        End If
                    End If
                    Btn_Wallet.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = False
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False
                    Lbl_Banco.Text = "-"

                    Txt_Monto.Focus()
                    Txt_Monto.SelectAll()
                    ' Any exception while filling or showing the wallet form clears the buttons
                    ' and shows its message. The field states set above this Try stay in place.
                    Try
                        ' FormatNumber with 2 rounds to two decimals and applies the current
                        ' culture's grouping. For example, 1234.5 becomes "1,234.50" under an
                        ' English culture. The wallet form therefore receives text, not numbers.
                        Frm_PagoWallet.Txt_APagar.Text = FormatNumber(MontoApagarBS, 2)
                        Frm_PagoWallet.Txt_Restan.Text = FormatNumber(MontoApagarBS, 2)
                        Frm_PagoWallet.Txt_Monto.Text = FormatNumber(MontoApagarBS, 2)

                        ' The dollar boxes get the same two-decimal text from MontoApagarUSD. For
                        ' example, 12.3 is written as "12.30".
                        Frm_PagoWallet.Txt_APagarUsd.Text = FormatNumber(MontoApagarUSD, 2)
                        Frm_PagoWallet.Txt_RestanUsd.Text = FormatNumber(MontoApagarUSD, 2)
                        Frm_PagoWallet.Txt_MontoUsd.Text = FormatNumber(MontoApagarUSD, 2)

                        ' Caso and CodCliente are assigned before the Created check, so an already
                        ' open wallet form receives them too.
                        Frm_PagoWallet.Caso = "1"
                        ' CodCliente is the text of Frm_Main.lbl_idcliente at the moment of the
                        ' click.
                        Frm_PagoWallet.CodCliente = Frm_Main.lbl_idcliente.Text

                        If Not Frm_PagoWallet.Created Then
                            Frm_PagoWallet.StartPosition = FormStartPosition.CenterScreen
                            Frm_PagoWallet.TopMost = True
                            Frm_PagoWallet.ShowDialog()
                        Else
                            Frm_PagoWallet.TopMost = True
                            Frm_PagoWallet.BringToFront()
                        End If
                        ' Clearing the buttons after the wallet form means Btn_Wallet does not
                        ' stay checked once that form has returned or been raised.
                        DeseleccionarBtnsFPago()
                    Catch ex As Exception
                        DeseleccionarBtnsFPago()
                        FrmMensaje_SoloAceptar.Show("No fue posible abrir la forma de pago: " & ex.Message, "Información del Sistema")
                    End Try

                ' Corporate benefit takes only the Txt_Monto amount, and no dialog opens.
                Case "Beneficio Corporativo"
                    If RequiereClaveListaPrecioMayorista Then
                        If Not ValidarClaveListaPrecioMayorista() Then
                            DeseleccionarBtnsFPago()

                            KeyPreview = True
                            Exit Sub
                        End If
                    Else
                        Dim Resultado As Boolean
                        Resultado = Ws.HasAccessFRONT(Usuario, "FRONT_BeneficioCorporativo")
                        If Resultado = False Then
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
                            If Autorizado = False Then
                                Btn_BeneficioCorp.Checked = False
                                KeyPreview = True
                                Exit Sub
                            End If
                            Autorizado = False
                        End If
                    End If
                    Btn_BeneficioCorp.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = False
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False
                    Lbl_Banco.Text = "-"
                    Txt_Monto.Focus()
                    Txt_Monto.SelectAll()

                ' E-commerce payments enable the reference number and then open Frm_FormasPago.
                Case "Pagos Ecommerce"
                    If RequiereClaveListaPrecioMayorista Then
                        If Not ValidarClaveListaPrecioMayorista() Then
                            DeseleccionarBtnsFPago()

                            KeyPreview = True
                            Exit Sub
                        End If
                    Else
                        Dim Resultado As Boolean
                        Resultado = Ws.HasAccessFRONT(Usuario, "FRONT_PagosEcommerce")
                        If Resultado = False Then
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
                            If Autorizado = False Then
                                Btn_PagosEcommerce.Checked = False
                                KeyPreview = True
                                Exit Sub
                            End If
                            Autorizado = False
                        End If
                    End If
                    Btn_PagosEcommerce.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = True
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False
                    Txt_Monto.Focus()
                    Txt_Monto.SelectAll()
                    ' No ConfigPOS setting follows this dialog, so the reference number box stays
                    ' enabled for e-commerce payments.
                    If Not Frm_FormasPago.Created Then
                        Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 1
                        Frm_FormasPago.ShowDialog()
                    Else
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 1
                        Frm_FormasPago.BringToFront()
                    End If
                ' Coupons check FRONT_Cupon only when the wholesale key is not required, and no
                ' dialog opens afterwards.
                Case "Cupon"
                    If RequiereClaveListaPrecioMayorista Then
                        If Not ValidarClaveListaPrecioMayorista() Then
                            DeseleccionarBtnsFPago()

                            KeyPreview = True
                            Exit Sub
                        End If
                    Else
                        Dim Resultado As Boolean
                        Resultado = Ws.HasAccessFRONT(Usuario, "FRONT_Cupon")
                        If Resultado = False Then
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
                            If Autorizado = False Then
                                Btn_Cupon.Checked = False
                                KeyPreview = True
                                Exit Sub
                            End If
                            Autorizado = False
                        End If
                    End If
                    ' Coupons are entered in Txt_Usd, and Txt_Monto is locked.
                    Btn_Cupon.Checked = True
                    Txt_Monto.Enabled = False
                    Txt_Usd.Enabled = True
                    Txt_NroTransaccion.Enabled = False
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False
                    Lbl_Banco.Text = "-"
                    ' Focus comes before SelectAll on the dollar box, so the first keystroke
                    ' replaces the prefilled dollar amount.
                    Txt_Usd.Focus()
                    Txt_Usd.SelectAll()

                ' This uses the same field layout and dialog as e-commerce, under
                ' FRONT_OtrasFormasDePago.
                Case "Otras Formas de Pago"
                    If RequiereClaveListaPrecioMayorista Then
                        If Not ValidarClaveListaPrecioMayorista() Then
                            DeseleccionarBtnsFPago()

                            KeyPreview = True
                            Exit Sub
                        End If
                    Else
                        Dim Resultado As Boolean
                        Resultado = Ws.HasAccessFRONT(Usuario, "FRONT_OtrasFormasDePago")
                        If Resultado = False Then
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
                            If Autorizado = False Then
                                Btn_OtrasFormasPago.Checked = False
                                KeyPreview = True
                                Exit Sub
                            End If
                            Autorizado = False
                        End If
                    End If
                    Btn_OtrasFormasPago.Checked = True
                    Txt_Monto.Enabled = True
                    Txt_Usd.Enabled = False
                    Txt_NroTransaccion.Enabled = True
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False
                    Txt_Monto.Focus()
                    Txt_Monto.SelectAll()
                    If Not Frm_FormasPago.Created Then
                        Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 1
                        Frm_FormasPago.ShowDialog()
                    Else
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 1
                        Frm_FormasPago.BringToFront()
                    End If

                Case "Puntos Fidelidad"
                    ' Points can be used only when the customer row has Fidelizacion true, the
                    ' loyalty data has PuntosFidelidad true and CanjePtosPorUSD is true. When
                    ' either table is empty the first test fails, and because of OrElse the
                    ' CanjePtosPorUSD row is then never read. A DBNull in any of these columns
                    ' throws from CBool. A refusal here shows no message.
                    If Not (Frm_Main.DatosCliente.Tables.Count > 0 AndAlso
                        Frm_Main.DatosCliente.Tables(0).Rows.Count > 0 AndAlso
                        CBool(Frm_Main.DatosCliente.Tables(0).Rows(0)("Fidelizacion")) AndAlso
                        DatosFidelizacion.Tables.Count > 0 AndAlso
                        DatosFidelizacion.Tables(0).Rows.Count > 0 AndAlso
                        CBool(DatosFidelizacion.Tables(0).Rows(0)("PuntosFidelidad"))) OrElse
                        Not CBool(DatosFidelizacion.Tables(0).Rows(0)("CanjePtosPorUSD")) Then
                        ' This check runs before the wholesale key, so an ineligible customer is
                        ' never prompted for the key.
                        Btn_PuntosFidelidad.Checked = False
                        ' For example, take a customer row with Fidelizacion true and loyalty data
                        ' with PuntosFidelidad true but CanjePtosPorUSD false. The parenthesised
                        ' test is True, so its Not is False, while Not CanjePtosPorUSD is True, so
                        ' the click ends here.
                        KeyPreview = True
                        Exit Sub
                    End If

                    If RequiereClaveListaPrecioMayorista Then
                        If Not ValidarClaveListaPrecioMayorista() Then
                            DeseleccionarBtnsFPago()

                            KeyPreview = True
                            Exit Sub
                        End If
                    Else
                        Dim Resultado As Boolean
                        Resultado = Ws.HasAccessFRONT(Usuario, "FRONT_PuntosFidelidad")
                        If Resultado = False Then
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
                            If Autorizado = False Then
                                Btn_PuntosFidelidad.Checked = False
                                KeyPreview = True
                                Exit Sub
                            End If
                            Autorizado = False
                        End If
                    End If
                    Btn_PuntosFidelidad.Checked = True
                    ' For points, Txt_Usd is the box that is enabled and focused, and Txt_Monto is
                    ' locked.
                    Txt_Monto.Enabled = False
                    Txt_Usd.Enabled = True
                    Txt_NroTransaccion.Enabled = False
                    Txt_Lote.Enabled = False
                    Btn_Banco.Enabled = False
                    Lbl_Banco.Text = "-"
                    Txt_Usd.Focus()
                    Txt_Usd.SelectAll()

                    ' Unlike the wallet branch, only the two amounts due are written. The points
                    ' form's other amount boxes are not set by this handler.
                    Try
                        ' The points form receives both amounts due, formatted to two decimals,
                        ' and the customer id from the main form.
                        Frm_PagoPtosFidelizacion.Txt_APagar.Text = FormatNumber(MontoApagarBS, 2)
                        Frm_PagoPtosFidelizacion.Txt_APagarUsd.Text = FormatNumber(MontoApagarUSD, 2)

                        ' Caso and CodCliente are assigned before the Created check, so an already
                        ' open points form is updated too.
                        Frm_PagoPtosFidelizacion.Caso = "1"
                        Frm_PagoPtosFidelizacion.CodCliente = Frm_Main.lbl_idcliente.Text

                        If Not Frm_PagoPtosFidelizacion.Created Then
                            Frm_PagoPtosFidelizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_PagoPtosFidelizacion.TopMost = True
                            Frm_PagoPtosFidelizacion.ShowDialog()
                        Else
                            Frm_PagoPtosFidelizacion.TopMost = True
                            Frm_PagoPtosFidelizacion.BringToFront()
                        End If
                        DeseleccionarBtnsFPago()
                    Catch ex As Exception
                        DeseleccionarBtnsFPago()
                        FrmMensaje_SoloAceptar.Show("No fue posible abrir la forma de pago: " & ex.Message, "Información del Sistema")
                    End Try

                ' Other withholdings change only the bank and the focus. The amount, dollar and
                ' reference boxes keep the enabled state left by the earlier selection.
                Case "Otras Retenciones"
                    If RequiereClaveListaPrecioMayorista Then
                        If Not ValidarClaveListaPrecioMayorista() Then
                            DeseleccionarBtnsFPago()

                            KeyPreview = True
                            Exit Sub
                        End If
                    Else
                        Dim Resultado As Boolean
                        Resultado = Ws.HasAccessFRONT(Usuario, "FRONT_OtrasRetenciones")
                        If Resultado = False Then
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
                            If Autorizado = False Then
                                Btn_OtrasRetenciones.Checked = False
                                KeyPreview = True
                                Exit Sub
                            End If
                            Autorizado = False
                        End If
                    End If
                    ' For example, if the previous method was cash, Txt_Monto stays enabled and
                    ' Txt_Usd stays locked here, because this case does not touch either box.
                    Btn_OtrasRetenciones.Checked = True
                    Btn_Banco.Enabled = False
                    Lbl_Banco.Text = "-"
                    ' If an earlier selection such as Cupon left Txt_Monto disabled, this Focus
                    ' call has no effect, because a disabled control cannot receive focus.
                    Txt_Monto.Focus()
                    Txt_Monto.SelectAll()

            End Select

        End If
    End Sub


End Class
