' Routes clicks on the cash-count form's detail links to one shared movement-list dialog,
' Frm_ListaMov, and makes the amount boxes select their whole content when clicked. Each link
' handler follows the same order: check that the dialog's window isn't already created, center it,
' write Caso (and for some links TipoMoneda, TipoCobro or TipoCobro2) into it, then open it
' modally with ShowDialog. The dialog is the only state these handlers share, and the values
' written into it are all that tells it which list to show. Because ShowDialog blocks, each click
' handler returns only after the list is closed. The text-box Click handlers work on their own box
' only and don't touch the dialog.
Partial Public Class Frm_ArqueoCaja
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the list for Gift Card movements. The same four steps repeat in every link handler
    ''' below and only the values written into Frm_ListaMov change, so a new link would copy this
    ''' shape and pick its own Caso text.
    ''' </summary>
    Private Sub Lnk_GiftCard_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Lnk_GiftCard.LinkClicked
        ' Created becomes True once the dialog's window exists, so a click while the list is
        ' already open does nothing. Calling ShowDialog on a form that is already showing would
        ' raise InvalidOperationException instead.
        If Frm_ListaMov.Created = False Then
            ' StartPosition must be set before ShowDialog because it is applied when the window is
            ' first placed; setting it afterwards would not move a dialog that is already open.
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            ' Caso is the only selector this handler passes; no amount, date or currency goes to
            ' the dialog from this link.
            Frm_ListaMov.Caso = "Gift Card"
            ' Execution stops here until the user closes the list, and the cash-count form stays
            ' inactive meanwhile.
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Wallet movements, with the same guard, placement and modal call as the Gift Card link; only
    ''' Caso changes.
    ''' </summary>
    Private Sub Lnk_Wallet_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Lnk_Wallet.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Wallet"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Coupon payments; the Caso text is written "Cupon", without an accent.
    ''' </summary>
    Private Sub Lnk_Cupon_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Lnk_Cupon.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Cupon"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Loyalty-point payments. The Caso text "Puntos Fidelidad" differs from the control name, and
    ''' only the string reaches the dialog.
    ''' </summary>
    Private Sub Lnk_PagoPtosFidelidad_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Lnk_PagoPtosFidelidad.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Puntos Fidelidad"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Corporate-benefit payments, passed as Caso "Beneficio Corporativo" with a space.
    ''' </summary>
    Private Sub Lnk_BeneficioCorporativo_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Lnk_BeneficioCorporativo.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Beneficio Corporativo"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' E-commerce payments, Caso "Pagos Ecommerce".
    ''' </summary>
    Private Sub Lnk_PagosEcommerce_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Lnk_PagosEcommerce.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Pagos Ecommerce"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Catch-all for other payment methods, Caso "Otras Formas de Pago".
    ''' </summary>
    Private Sub Lnk_OtrasFormasPago_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Lnk_OtrasFormasPago.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Otras Formas de Pago"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Euro OM transfers. The peso link below writes the same Caso, so TipoMoneda is the only value
    ''' telling the two apart; without it both links would write identical values.
    ''' </summary>
    Private Sub lnk_transEUROS_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk_transEUROS.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Transferencia OM"
            Frm_ListaMov.TipoMoneda = "EUROS"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Peso OM transfers: the same Caso as the euro link, with TipoMoneda "PESOS".
    ''' </summary>
    Private Sub lnk_transPESOS_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk_transPESOS.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Transferencia OM"
            Frm_ListaMov.TipoMoneda = "PESOS"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' One link that opens either credit-note payments or customer advances, depending on
    ''' configuration.
    ''' </summary>
    Private Sub lnk_pcnc_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk_pcnc.LinkClicked
        If Frm_ListaMov.Created = False Then
            ' When ManejaSaldoAfavor is False, the link lists "Pago Nota de crédito"; when it is
            ' True, it lists "Anticipo Cliente". The flag is read on every click, so a change in
            ' Globales.ConfigPOS applies from the next click onward.
            If Globales.ConfigPOS.Modulos.ManejaSaldoAfavor = False Then  'Cuando toda nota de cométo se trabaja como saldo a favor, se desbloquea esto
                Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
                Frm_ListaMov.Caso = "Pago Nota de crédito"
                Frm_ListaMov.ShowDialog()
            Else
                ' Both branches repeat the StartPosition and ShowDialog steps and differ only in
                ' Caso, so any change to placement or display has to be made in both.
                Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
                Frm_ListaMov.Caso = "Anticipo Cliente"
                Frm_ListaMov.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Cash invoices, Caso "FacturasContado" in the plural; the credit-invoice link below uses the
    ''' singular "FacturaCredito".
    ''' </summary>
    Private Sub lnk_FactCont_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk_FactCont.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "FacturasContado"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' The Handles clause binds this method to lnk_FactCred, whatever the method's own name says.
    ''' </summary>
    Private Sub lnk_factc_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk_FactCred.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "FacturaCredito"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Credit-note movements, Caso "MovimientosNC".
    ''' </summary>
    Private Sub lnk_nc_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk_nc.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "MovimientosNC"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Cash change in the local currency. Four links share Caso "Vuelto_Efectivo" and differ only
    ''' in TipoMoneda: the empty string here, then "USD", "EUR" and "COP".
    ''' </summary>
    Private Sub Lnk_VueltoEfectivo_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Lnk_VueltoEfectivo.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Vuelto_Efectivo"
            ' Assigning the empty string overwrites any currency that an earlier USD, EUR or COP
            ' click wrote into TipoMoneda, so this link never passes one of those on.
            Frm_ListaMov.TipoMoneda = ""
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Dollar cash change: the same Caso as the local link, with TipoMoneda "USD".
    ''' </summary>
    Private Sub Lnk_VueltoEfectivoUSD_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Lnk_VueltoEfectivoUSD.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Vuelto_Efectivo"
            Frm_ListaMov.TipoMoneda = "USD"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Euro cash change. The code here is "EUR", while the OM transfer link writes "EUROS"; the two
    ''' properties are filled with different spellings.
    ''' </summary>
    Private Sub Lnk_VueltoEfectivoEUR_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Lnk_VueltoEfectivoEUR.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Vuelto_Efectivo"
            Frm_ListaMov.TipoMoneda = "EUR"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Cash change with TipoMoneda "COP", the last of the four Vuelto_Efectivo variants.
    ''' </summary>
    Private Sub Lnk_VueltoEfectivoCOP_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Lnk_VueltoEfectivoCOP.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Vuelto_Efectivo"
            Frm_ListaMov.TipoMoneda = "COP"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Change given by mobile payment. Caso "Vuelto_Trasf" is shared with the two transfer links
    ''' below, and TipoCobro carries the channel, here "Pago móvil" with its accent.
    ''' </summary>
    Private Sub Lnk_VueltoPagoM_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Lnk_VueltoPagoM.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Vuelto_Trasf"
            Frm_ListaMov.TipoCobro = "Pago móvil"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Merchant change is the only link that fills TipoCobro2, passing "PETRO" and "CARDS" as a
    ''' pair alongside Caso "Vuelto_Merchant".
    ''' </summary>
    Private Sub Lnk_VueltoMerchant_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Lnk_VueltoMerchant.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Vuelto_Merchant"
            Frm_ListaMov.TipoCobro = "PETRO"
            Frm_ListaMov.TipoCobro2 = "CARDS"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Change by bank transfer: Caso "Vuelto_Trasf" with TipoCobro "Transferencia".
    ''' </summary>
    Private Sub Lnk_VueltoTranf_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Lnk_VueltoTranf.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Vuelto_Trasf"
            Frm_ListaMov.TipoCobro = "Transferencia"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Change by OM transfer. TipoCobro here holds "Transferencia OM", the same text that the OM
    ''' transfer links put in Caso.
    ''' </summary>
    Private Sub Lnk_VueltoTransfOM_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Lnk_VueltoTransfOM.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Vuelto_Trasf"
            Frm_ListaMov.TipoCobro = "Transferencia OM"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Cash surplus; both Caso and TipoCobro carry "Sobrante".
    ''' </summary>
    Private Sub Lnk_Sobrante_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Lnk_Sobrante.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Sobrante"
            Frm_ListaMov.TipoCobro = "Sobrante"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Cash outflows, Caso "Egresos".
    ''' </summary>
    Private Sub lnk_egresos_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk_egresos.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Egresos"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Refunds, Caso "Reintegros".
    ''' </summary>
    Private Sub Lnk_Reintegros_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Lnk_Reintegros.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Reintegros"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' This link writes Caso "EgresosNC", which is distinct from the plain "Egresos" written by
    ''' lnk_egresos.
    ''' </summary>
    Private Sub lnk_ReiPagoNC_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk_ReiPagoNC.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "EgresosNC"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Caso "OM" on its own, with no TipoMoneda, unlike the two OM transfer links above.
    ''' </summary>
    Private Sub Lnk_OM_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Lnk_OM.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "OM"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Caso "PaseBoveda" is written without the "a" that appears in the control name.
    ''' </summary>
    Private Sub Lnk_PaseaBoveda_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Lnk_PaseaBoveda.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "PaseBoveda"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Passes Caso "IGTF" with no currency or collection type.
    ''' </summary>
    Private Sub Lnk_IGTF_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Lnk_IGTF.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "IGTF"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Writes "Anticipo", which is a different string from the "Anticipo Cliente" case that the
    ''' lnk_pcnc link can send.
    ''' </summary>
    Private Sub Lnk_Anticipo_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Lnk_Anticipo.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Anticipo"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Opening-amount movements, Caso "MontoApertura"; the blank lines around the body don't change
    ''' its behavior.
    ''' </summary>
    Private Sub Lnk_MontoApertura_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Lnk_MontoApertura.LinkClicked

        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "MontoApertura"
            Frm_ListaMov.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Other withholdings, Caso "Otras Retenciones", the last of the link handlers.
    ''' </summary>
    Private Sub Lnk_OtrasRetenciones_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Lnk_OtrasRetenciones.LinkClicked
        If Frm_ListaMov.Created = False Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Otras Retenciones"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Clicking an amount box selects its whole text, so the next typed figure replaces it. For
    ''' example, with 0,00 shown, clicking and typing 150 leaves 150 instead of inserting digits at
    ''' the caret. Every box handler below, except Txt_Comentarios, follows this pattern.
    ''' </summary>
    Private Sub txt_efectivo1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_Efectivo1.Click
        Txt_Efectivo1.SelectAll()
    End Sub

    ''' <summary>
    ''' Dollar cash amount box; the Handles clause ties it to Txt_Dolares1.
    ''' </summary>
    Private Sub txt_Dolares1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_Dolares1.Click
        Txt_Dolares1.SelectAll()
    End Sub

    Private Sub txt_euro1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_Euros1.Click
        Txt_Euros1.SelectAll()
    End Sub

    Private Sub Txt_Pesos1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_Pesos1.Click
        Txt_Pesos1.SelectAll()
    End Sub

    ''' <summary>
    ''' Debit-card amount; the method name differs from the control Txt_TarjDebito1 it handles.
    ''' </summary>
    Private Sub txt_tdeb1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_TarjDebito1.Click
        Txt_TarjDebito1.SelectAll()
    End Sub

    Private Sub txt_tcred1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_TarjCredito1.Click
        Txt_TarjCredito1.SelectAll()
    End Sub

    Private Sub Txt_TarjetaUSD1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_TarjetaUSD1.Click
        Txt_TarjetaUSD1.SelectAll()
    End Sub
    ''' <summary>
    ''' Transfer amount box, bound through Handles to Txt_Transferencia1.
    ''' </summary>
    Private Sub txt_transf1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_Transferencia1.Click
        Txt_Transferencia1.SelectAll()
    End Sub

    Private Sub txt_transUSD1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_TransferenciaUSD1.Click
        Txt_TransferenciaUSD1.SelectAll()
    End Sub

    Private Sub Txt_Merchant1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_Merchant1.Click
        Txt_Merchant1.SelectAll()
    End Sub

    Private Sub Txt_Megasoft1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_Megasoft1.Click
        Txt_Megasoft1.SelectAll()
    End Sub

    Private Sub Txt_PagoMovil1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_PagoMovil1.Click
        Txt_PagoMovil1.SelectAll()
    End Sub

    Private Sub Txt_BioPago1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_BioPago1.Click
        Txt_BioPago1.SelectAll()
    End Sub

    ''' <summary>
    ''' Same select-all behavior for the Cashea amount box.
    ''' </summary>
    Private Sub Txt_Cashea1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_Cashea1.Click
        Txt_Cashea1.SelectAll()
    End Sub

    Private Sub Txt_GiftCard1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_GiftCard1.Click
        Txt_GiftCard1.SelectAll()
    End Sub

    Private Sub Txt_Wallet1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_Wallet1.Click
        Txt_Wallet1.SelectAll()
    End Sub

    Private Sub Txt_Cupon1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_Cupon1.Click
        Txt_Cupon1.SelectAll()
    End Sub

    Private Sub Txt_PagoPtosFidelidad1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_PagoPtosFidelidad1.Click
        Txt_PagoPtosFidelidad1.SelectAll()
    End Sub

    Private Sub Txt_BeneficioCorporativo1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_BeneficioCorporativo1.Click
        Txt_BeneficioCorporativo1.SelectAll()
    End Sub

    Private Sub Txt_PagosEcommerce1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_PagosEcommerce1.Click
        Txt_PagosEcommerce1.SelectAll()
    End Sub

    Private Sub Txt_OtrasFormasPago1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_OtrasFormasPago1.Click
        Txt_OtrasFormasPago1.SelectAll()
    End Sub

    Private Sub Txt_transEUROS1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_transEUROS1.Click
        Txt_transEUROS1.SelectAll()
    End Sub

    Private Sub Txt_transPESOS1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_transPESOS1.Click
        Txt_transPESOS1.SelectAll()
    End Sub

    ''' <summary>
    ''' Bound to Txt_PagoNotaCred1 through its Handles clause, whatever the method name says.
    ''' </summary>
    Private Sub Txt_pagocnc1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_PagoNotaCred1.Click
        Txt_PagoNotaCred1.SelectAll()
    End Sub

    Private Sub txt_nc1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_nc1.Click
        txt_nc1.SelectAll()
    End Sub

    Private Sub txt_egresos1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_Egresos1.Click
        Txt_Egresos1.SelectAll()
    End Sub

    Private Sub txt_fc1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_fc1.Click
        txt_fc1.SelectAll()
    End Sub

    Private Sub txt_ret1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_ret1.Click
        txt_ret1.SelectAll()
    End Sub

    ''' <summary>
    ''' The arqueo subtotal box also selects all on click, even though it holds a subtotal rather
    ''' than a single payment method.
    ''' </summary>
    Private Sub txt_arqueo1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_SubTotalArqueo1.Click
        Txt_SubTotalArqueo1.SelectAll()
    End Sub

    ''' <summary>
    ''' Unlike the amount boxes, a click empties this box, and it does so on every click. Clicking
    ''' back into existing text to edit it therefore discards what was typed.
    ''' </summary>
    Private Sub Txt_Comentarios_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_Comentarios.Click
        Txt_Comentarios.Text = "" 'limpia el campo al dar click
    End Sub

    ''' <summary>
    ''' Anticipo amount box, handled the same way as the other amount fields.
    ''' </summary>
    Private Sub Txt_Anticipo1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_Anticipo1.Click
        Txt_Anticipo1.SelectAll()
    End Sub

End Class
