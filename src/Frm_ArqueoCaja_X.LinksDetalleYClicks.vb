' Serves the cash-count (X) form's detail links, amount boxes and print button. Every detail link
' opens the one shared Frm_ListaMov modally: it checks Created, centers the form, sets the string
' key Caso and then calls ShowDialog. Where one Caso covers several variants, the link also sets
' TipoMoneda (for currency) or TipoCobro (for channel) before showing the form. Only lnk_pcnc
' picks its Caso at click time, from the ManejaSaldoAfavor module setting. The amount text boxes
' select all their text when clicked, the comments box is emptied on each click, and the print
' button hands off to Imprimir_X.
Partial Public Class Frm_ArqueoCaja_X
    ''' <summary>
    ''' Printing is left wholly to Imprimir_X; this handler adds no checks or state of its own.
    ''' </summary>
    Private Sub Btn_imprimeRX_Click(sender As Object, e As EventArgs) Handles Btn_imprimeRX.Click
        Imprimir_X()
    End Sub

#Region "LINKS DETALLE"
    ''' <summary>
    ''' This is the pattern every link below repeats: guard on Created, center, set Caso, then
    ''' ShowDialog. Caso is a plain string, so a misspelled key is not caught at compile time; here
    ''' it is "Gift Card" with a space.
    ''' </summary>
    Private Sub Lnk_GiftCard_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Lnk_GiftCard.LinkClicked
        ' Every link here uses the same single Frm_ListaMov object. The guard skips the whole call
        ' while Created is true, so ShowDialog is never called on a list form that already exists.
        If Not Frm_ListaMov.Created Then
            ' StartPosition only affects where the window appears when it is shown, so it is set
            ' before ShowDialog.
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Gift Card"
            ' ShowDialog blocks this handler until the list form closes, so the arqueo form cannot
            ' be used in the meantime.
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Wallet and the links that follow, up to Otras Formas de Pago, differ from Gift Card only in
    ''' the Caso text they assign.
    ''' </summary>
    Private Sub Lnk_Wallet_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Lnk_Wallet.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Wallet"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    Private Sub Lnk_Cupon_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Lnk_Cupon.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Cupon"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    Private Sub Lnk_PagoPtosFidelidad_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Lnk_PagoPtosFidelidad.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Puntos Fidelidad"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    Private Sub Lnk_BeneficioCorporativo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Lnk_BeneficioCorporativo.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Beneficio Corporativo"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    Private Sub Lnk_PagosEcommerce_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Lnk_PagosEcommerce.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Pagos Ecommerce"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    Private Sub Lnk_OtrasFormasPago_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Lnk_OtrasFormasPago.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Otras Formas de Pago"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' The handler name says megaSoft, but the key sent is "Transferencia Merchant". Frm_ListaMov
    ''' receives only the string, so the string decides what it gets, not the control name.
    ''' </summary>
    Private Sub lnk_megaSoft_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnk_megaSoft.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Transferencia Merchant"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' The key contains an accented "ó", and the literal must keep that character exactly.
    ''' </summary>
    Private Sub lnk_pagoMovil_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnk_pagoMovil.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Pago móvil"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    Private Sub Lnk_BioPago_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Lnk_BioPago.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "BioPago"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    Private Sub Lnk_Cashea_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Lnk_Cashea.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Cashea"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Both transfer links send the same Caso, "Transferencia OM", and differ only in TipoMoneda.
    ''' Both values are assigned before ShowDialog, so the list form has them when it opens.
    ''' </summary>
    Private Sub lnk_transEUROS_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnk_transEUROS.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Transferencia OM"
            ' Here the currency is spelled "EUROS"; the cash-change links further down use "EUR"
            ' instead, so each group keeps its own spelling.
            Frm_ListaMov.TipoMoneda = "EUROS"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    Private Sub lnk_transPESOS_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnk_transPESOS.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Transferencia OM"
            ' "PESOS" corresponds to "COP" in the cash-change links below, again under a different
            ' spelling.
            Frm_ListaMov.TipoMoneda = "PESOS"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' The only link whose key depends on configuration. Because the flag is read at click time, a
    ''' change to ManejaSaldoAfavor takes effect on the next click without reopening this form.
    ''' </summary>
    Private Sub lnk_pcnc_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnk_pcnc.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            ' With ManejaSaldoAfavor on, credit notes are handled as customer advances.
            If Globales.ConfigPOS.Modulos.ManejaSaldoAfavor = False Then
                Frm_ListaMov.Caso = "Pago Nota de crédito"
            Else
                ' "Anticipo Cliente" is a separate key from the plain "Anticipo" sent by
                ' Lnk_Anticipo further down.
                Frm_ListaMov.Caso = "Anticipo Cliente"
            End If
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' lnk_FactCont sends the plural, unspaced "FacturasContado", while lnk_FactCred below sends
    ''' the singular "FacturaCredito". Copy each key exactly when reusing it.
    ''' </summary>
    Private Sub lnk_FactCont_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnk_FactCont.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "FacturasContado"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    Private Sub lnk_FactCred_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnk_FactCred.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "FacturaCredito"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' "MovimientosNC" is a different key from the "EgresosNC" that lnk_ReiPagoNC sends below.
    ''' </summary>
    Private Sub lnk_nc_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnk_nc.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "MovimientosNC"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' The four Vuelto_Efectivo links share Caso and differ only in TipoMoneda. This one assigns an
    ''' empty string, so it also overwrites any currency an earlier link left on the shared
    ''' instance.
    ''' </summary>
    Private Sub Lnk_VueltoEfectivo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Lnk_VueltoEfectivo.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Vuelto_Efectivo"
            Frm_ListaMov.TipoMoneda = ""
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    Private Sub Lnk_VueltoEfectivoUSD_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Lnk_VueltoEfectivoUSD.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Vuelto_Efectivo"
            ' "USD", "EUR" and "COP" are three-letter codes, unlike the "EUROS" and "PESOS" used
            ' by the transfer links above.
            Frm_ListaMov.TipoMoneda = "USD"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    Private Sub Lnk_VueltoEfectivoEUR_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Lnk_VueltoEfectivoEUR.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Vuelto_Efectivo"
            Frm_ListaMov.TipoMoneda = "EUR"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    Private Sub Lnk_VueltoEfectivoCOP_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Lnk_VueltoEfectivoCOP.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Vuelto_Efectivo"
            Frm_ListaMov.TipoMoneda = "COP"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' The three Vuelto_Trasf links pass the channel in TipoCobro, not TipoMoneda. TipoMoneda is
    ''' not assigned here, so it keeps whatever value the shared instance last held.
    ''' </summary>
    Private Sub Lnk_VueltoPagoM_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Lnk_VueltoPagoM.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Vuelto_Trasf"
            ' "Pago móvil" is the same text that lnk_pagoMovil puts in Caso; here it goes into
            ' TipoCobro as the channel instead.
            Frm_ListaMov.TipoCobro = "Pago móvil"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    Private Sub Lnk_VueltoTranf_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Lnk_VueltoTranf.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Vuelto_Trasf"
            ' The channel is named "Transferencia" with no currency suffix, unlike the
            ' "Transferencia OM" link below.
            Frm_ListaMov.TipoCobro = "Transferencia"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    Private Sub Lnk_VueltoTransfOM_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Lnk_VueltoTransfOM.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Vuelto_Trasf"
            ' "Transferencia OM" is the text the EUROS/PESOS links put in Caso; here it names the
            ' channel in TipoCobro.
            Frm_ListaMov.TipoCobro = "Transferencia OM"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' The only link that assigns the same value, "Sobrante", to both Caso and TipoCobro.
    ''' </summary>
    Private Sub Lnk_Sobrante_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Lnk_Sobrante.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Sobrante"
            Frm_ListaMov.TipoCobro = "Sobrante"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    Private Sub lnk_egresos_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnk_egresos.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            ' Like most links, this one assigns only Caso and leaves TipoMoneda and TipoCobro
            ' untouched.
            Frm_ListaMov.Caso = "Egresos"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    Private Sub Lnk_Reintegros_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Lnk_Reintegros.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Reintegros"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' The handler name mentions reintegros, but the key sent is "EgresosNC". That key is distinct
    ''' from the "Reintegros" key sent by Lnk_Reintegros just above.
    ''' </summary>
    Private Sub lnk_ReiPagoNC_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnk_ReiPagoNC.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "EgresosNC"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    Private Sub Lnk_OM_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Lnk_OM.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "OM"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' The handler is Lnk_PaseaBoveda, while the key it sends is "PaseBoveda", without the "a".
    ''' </summary>
    Private Sub Lnk_PaseaBoveda_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Lnk_PaseaBoveda.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "PaseBoveda"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    Private Sub Lnk_IGTF_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Lnk_IGTF.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "IGTF"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' "Anticipo" here is a different key from "Anticipo Cliente", which lnk_pcnc sends when
    ''' ManejaSaldoAfavor is on.
    ''' </summary>
    Private Sub Lnk_Anticipo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Lnk_Anticipo.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Anticipo"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    Private Sub Lnk_MontoApertura_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Lnk_MontoApertura.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            ' "MontoApertura" is written as one word with no space, unlike most of the spaced keys
            ' above.
            Frm_ListaMov.Caso = "MontoApertura"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Last link. Like most, it assigns only Caso, so TipoMoneda and TipoCobro keep whatever values
    ''' an earlier link stored on the shared list form.
    ''' </summary>
    Private Sub Lnk_OtrasRetenciones_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Lnk_OtrasRetenciones.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Otras Retenciones"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

#End Region

#Region "CLICKS"
    ''' <summary>
    ''' Selecting all on click lets the first keystroke replace the whole amount.
    ''' </summary>
    Private Sub Txt_Anticipo1_Click(sender As Object, e As EventArgs) Handles Txt_Anticipo1.Click
        Txt_Anticipo1.SelectAll()
    End Sub

    ''' <summary>
    ''' Every amount box from here on repeats the same SelectAll on Click. Handling Click rather
    ''' than Enter means it also applies when the box already has focus.
    ''' </summary>
    Private Sub Txt_BeneficioCorporativo1_Click(sender As Object, e As EventArgs) Handles Txt_BeneficioCorporativo1.Click
        Txt_BeneficioCorporativo1.SelectAll()
    End Sub

    Private Sub Txt_BioPago1_Click(sender As Object, e As EventArgs) Handles Txt_BioPago1.Click
        Txt_BioPago1.SelectAll()
    End Sub

    Private Sub Txt_Cashea1_Click(sender As Object, e As EventArgs) Handles Txt_Cashea1.Click
        Txt_Cashea1.SelectAll()
    End Sub

    Private Sub Txt_Cupon1_Click(sender As Object, e As EventArgs) Handles Txt_Cupon1.Click
        Txt_Cupon1.SelectAll()
    End Sub

    ''' <summary>
    ''' The currency boxes (dollars, euros, pesos) behave exactly like the local-currency boxes;
    ''' nothing here checks or formats the amount.
    ''' </summary>
    Private Sub Txt_Dolares1_Click(sender As Object, e As EventArgs) Handles Txt_Dolares1.Click
        Txt_Dolares1.SelectAll()
    End Sub

    Private Sub Txt_Efectivo1_Click(sender As Object, e As EventArgs) Handles Txt_Efectivo1.Click
        Txt_Efectivo1.SelectAll()
    End Sub

    Private Sub Txt_Egresos1_Click(sender As Object, e As EventArgs) Handles Txt_Egresos1.Click
        Txt_Egresos1.SelectAll()
    End Sub

    Private Sub Txt_Euros1_Click(sender As Object, e As EventArgs) Handles Txt_Euros1.Click
        Txt_Euros1.SelectAll()
    End Sub

    Private Sub Txt_GiftCard1_Click(sender As Object, e As EventArgs) Handles Txt_GiftCard1.Click
        Txt_GiftCard1.SelectAll()
    End Sub

    Private Sub Txt_Megasoft1_Click(sender As Object, e As EventArgs) Handles Txt_Megasoft1.Click
        Txt_Megasoft1.SelectAll()
    End Sub

    Private Sub Txt_Merchant1_Click(sender As Object, e As EventArgs) Handles Txt_Merchant1.Click
        Txt_Merchant1.SelectAll()
    End Sub

    Private Sub Txt_OtrasFormasPago1_Click(sender As Object, e As EventArgs) Handles Txt_OtrasFormasPago1.Click
        Txt_OtrasFormasPago1.SelectAll()
    End Sub

    Private Sub Txt_OtrasRetenciones1_Click(sender As Object, e As EventArgs) Handles Txt_OtrasRetenciones1.Click
        Txt_OtrasRetenciones1.SelectAll()
    End Sub

    Private Sub Txt_PagoMovil1_Click(sender As Object, e As EventArgs) Handles Txt_PagoMovil1.Click
        Txt_PagoMovil1.SelectAll()
    End Sub

    Private Sub Txt_PagoNotaCred1_Click(sender As Object, e As EventArgs) Handles Txt_PagoNotaCred1.Click
        Txt_PagoNotaCred1.SelectAll()
    End Sub

    Private Sub Txt_PagoPtosFidelidad1_Click(sender As Object, e As EventArgs) Handles Txt_PagoPtosFidelidad1.Click
        Txt_PagoPtosFidelidad1.SelectAll()
    End Sub

    Private Sub Txt_PagosEcommerce1_Click(sender As Object, e As EventArgs) Handles Txt_PagosEcommerce1.Click
        Txt_PagosEcommerce1.SelectAll()
    End Sub

    Private Sub Txt_Pesos1_Click(sender As Object, e As EventArgs) Handles Txt_Pesos1.Click
        Txt_Pesos1.SelectAll()
    End Sub

    ''' <summary>
    ''' The subtotal box gets the same select-all behavior as the payment boxes, so a click also
    ''' selects its whole value.
    ''' </summary>
    Private Sub Txt_SubTotalArqueo1_Click(sender As Object, e As EventArgs) Handles Txt_SubTotalArqueo1.Click
        Txt_SubTotalArqueo1.SelectAll()
    End Sub

    Private Sub Txt_TarjCredito1_Click(sender As Object, e As EventArgs) Handles Txt_TarjCredito1.Click
        Txt_TarjCredito1.SelectAll()
    End Sub

    Private Sub Txt_TarjDebito1_Click(sender As Object, e As EventArgs) Handles Txt_TarjDebito1.Click
        Txt_TarjDebito1.SelectAll()
    End Sub

    ''' <summary>
    ''' The USD card and USD transfer boxes get the same select-all handling as their local-currency
    ''' counterparts.
    ''' </summary>
    Private Sub Txt_TarjetaUSD1_Click(sender As Object, e As EventArgs) Handles Txt_TarjetaUSD1.Click
        Txt_TarjetaUSD1.SelectAll()
    End Sub

    Private Sub Txt_Transferencia1_Click(sender As Object, e As EventArgs) Handles Txt_Transferencia1.Click
        Txt_Transferencia1.SelectAll()
    End Sub

    Private Sub Txt_TransferenciaUSD1_Click(sender As Object, e As EventArgs) Handles Txt_TransferenciaUSD1.Click
        Txt_TransferenciaUSD1.SelectAll()
    End Sub

    Private Sub Txt_Wallet1_Click(sender As Object, e As EventArgs) Handles Txt_Wallet1.Click
        Txt_Wallet1.SelectAll()
    End Sub

    Private Sub Txt_transEUROS1_Click(sender As Object, e As EventArgs) Handles Txt_transEUROS1.Click
        Txt_transEUROS1.SelectAll()
    End Sub

    Private Sub Txt_transPESOS1_Click(sender As Object, e As EventArgs) Handles Txt_transPESOS1.Click
        Txt_transPESOS1.SelectAll()
    End Sub

    ''' <summary>
    ''' The lower-case txt_fc1, txt_nc1 and txt_ret1 follow the same pattern as the Txt_ boxes
    ''' above.
    ''' </summary>
    Private Sub txt_fc1_Click(sender As Object, e As EventArgs) Handles txt_fc1.Click
        txt_fc1.SelectAll()
    End Sub

    Private Sub txt_nc1_Click(sender As Object, e As EventArgs) Handles txt_nc1.Click
        txt_nc1.SelectAll()
    End Sub

    Private Sub txt_ret1_Click(sender As Object, e As EventArgs) Handles txt_ret1.Click
        txt_ret1.SelectAll()
    End Sub

    ''' <summary>
    ''' This runs on every click, not only the first, so clicking to move the caret inside existing
    ''' text also empties the box.
    ''' </summary>
    Private Sub Txt_Comentarios_Click(sender As Object, e As EventArgs) Handles Txt_Comentarios.Click
        Txt_Comentarios.Text = "" 'limpia el campo al dar click
    End Sub
#End Region

End Class
