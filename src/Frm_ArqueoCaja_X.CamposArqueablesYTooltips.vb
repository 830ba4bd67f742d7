' Handles entry rules and derived displays for a cash-count form whose amounts sit in groups of
' text boxes: an unsuffixed box, a "1" box and a "2" box per payment type. Key presses on the
' entry boxes go through DecimalPointComa, and focusing, clicking or pressing the mouse on them
' clears the clipboard. CargarMontos2 fills each "2" box with its "1" value minus its unsuffixed
' value. Changing the currency combo reruns the amount change and the sum routines when the CIERRE
' table has rows. The vault-transfer button checks access or asks for authorization, and hovering
' any amount box shows a tooltip with its value converted at the ConfigPOS exchange rates.
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Evvodex_Fiscal_Cls
Imports System.Globalization
Imports System.Drawing.Printing
Imports System.Printing
Imports System.Management
Imports Newtonsoft.Json

Partial Public Class Frm_ArqueoCaja_X
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves every box in the Handles list, so a new entry box only gets the same key
    ''' handling if it is added here. Txt_Dolares is listed here, but it is not in the three
    ''' clipboard handlers below.
    ''' </summary>
    Private Sub TextBox_Arqueable_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_Dolares.KeyPress, txt_nc1.KeyPress, Txt_TransferenciaUSD1.KeyPress, Txt_Efectivo1.KeyPress, Txt_TarjCredito1.KeyPress, Txt_TarjetaUSD1.KeyPress, Txt_TarjDebito1.KeyPress, Txt_Transferencia1.KeyPress, Txt_Egresos1.KeyPress, txt_ret1.KeyPress, txt_fc1.KeyPress, Txt_PagoNotaCred1.KeyPress, Txt_Dolares1.KeyPress, Txt_Euros1.KeyPress, Txt_Pesos1.KeyPress, Txt_transEUROS1.KeyPress, Txt_transPESOS1.KeyPress, Txt_PagoMovil1.KeyPress, Txt_Megasoft1.KeyPress, Txt_Merchant1.KeyPress, Txt_Anticipo1.KeyPress, Txt_GiftCard1.KeyPress, Txt_Cashea1.KeyPress, Txt_OtrasRetenciones1.KeyPress, Txt_Wallet1.KeyPress, Txt_OtrasFormasPago1.KeyPress, Txt_BeneficioCorporativo1.KeyPress, Txt_Cupon1.KeyPress, Txt_PagosEcommerce1.KeyPress, Txt_BioPago1.KeyPress, Txt_PagoPtosFidelidad1.KeyPress
        DecimalPointComa(sender, e)
    End Sub

    Private Sub TextBox_Arqueable_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_nc1.Enter, Txt_TransferenciaUSD1.Enter, Txt_Efectivo1.Enter, Txt_TarjCredito1.Enter, Txt_TarjetaUSD1.Enter, Txt_TarjDebito1.Enter, Txt_Transferencia1.Enter, Txt_Egresos1.Enter, txt_ret1.Enter, txt_fc1.Enter, Txt_PagoNotaCred1.Enter, Txt_Dolares1.Enter, Txt_Euros1.Enter, Txt_Pesos1.Enter, Txt_transEUROS1.Enter, Txt_transPESOS1.Enter, Txt_PagoMovil1.Enter, Txt_Megasoft1.Enter, Txt_Merchant1.Enter, Txt_Anticipo1.Enter, Txt_GiftCard1.Enter, Txt_Cashea1.Enter, Txt_OtrasRetenciones1.Enter, Txt_Wallet1.Enter, Txt_OtrasFormasPago1.Enter, Txt_BeneficioCorporativo1.Enter, Txt_Cupon1.Enter, Txt_PagosEcommerce1.Enter, Txt_BioPago1.Enter, Txt_PagoPtosFidelidad1.Enter
        ' Entering a box empties the clipboard, so text copied before the box took focus is gone
        ' by the time the user tries to paste. A new entry box needs adding to this handler,
        ' MouseClick and MouseDown to get the same behavior.
        Clipboard.Clear()
    End Sub

    ''' <summary>
    ''' The clipboard is also cleared on click, since a box that already has focus raises no Enter
    ''' event when the user clicks back into it.
    ''' </summary>
    Private Sub TextBox_Arqueable_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_nc1.MouseClick, Txt_TransferenciaUSD1.MouseClick, Txt_Efectivo1.MouseClick, Txt_TarjCredito1.MouseClick, Txt_TarjetaUSD1.MouseClick, Txt_TarjDebito1.MouseClick, Txt_Transferencia1.MouseClick, Txt_Egresos1.MouseClick, txt_ret1.MouseClick, txt_fc1.MouseClick, Txt_PagoNotaCred1.MouseClick, Txt_Dolares1.MouseClick, Txt_Euros1.MouseClick, Txt_Pesos1.MouseClick, Txt_transEUROS1.MouseClick, Txt_transPESOS1.MouseClick, Txt_PagoMovil1.MouseClick, Txt_Megasoft1.MouseClick, Txt_Merchant1.MouseClick, Txt_Anticipo1.MouseClick, Txt_GiftCard1.MouseClick, Txt_Cashea1.MouseClick, Txt_OtrasRetenciones1.MouseClick, Txt_Wallet1.MouseClick, Txt_OtrasFormasPago1.MouseClick, Txt_BeneficioCorporativo1.MouseClick, Txt_Cupon1.MouseClick, Txt_PagosEcommerce1.MouseClick, Txt_BioPago1.MouseClick, Txt_PagoPtosFidelidad1.MouseClick
        Clipboard.Clear()
    End Sub

    ''' <summary>
    ''' MouseDown is raised for every mouse button, including the right button, so the clipboard is
    ''' emptied before anything that follows the press.
    ''' </summary>
    Private Sub TextBox_Arqueable_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_nc1.MouseDown, Txt_TransferenciaUSD1.MouseDown, Txt_Efectivo1.MouseDown, Txt_TarjCredito1.MouseDown, Txt_TarjetaUSD1.MouseDown, Txt_TarjDebito1.MouseDown, Txt_Transferencia1.MouseDown, Txt_Egresos1.MouseDown, txt_ret1.MouseDown, txt_fc1.MouseDown, Txt_PagoNotaCred1.MouseDown, Txt_Dolares1.MouseDown, Txt_Euros1.MouseDown, Txt_Pesos1.MouseDown, Txt_transEUROS1.MouseDown, Txt_transPESOS1.MouseDown, Txt_PagoMovil1.MouseDown, Txt_Megasoft1.MouseDown, Txt_Merchant1.MouseDown, Txt_Anticipo1.MouseDown, Txt_GiftCard1.MouseDown, Txt_Cashea1.MouseDown, Txt_OtrasRetenciones1.MouseDown, Txt_Wallet1.MouseDown, Txt_OtrasFormasPago1.MouseDown, Txt_BeneficioCorporativo1.MouseDown, Txt_Cupon1.MouseDown, Txt_PagosEcommerce1.MouseDown, Txt_BioPago1.MouseDown, Txt_PagoPtosFidelidad1.MouseDown
        Clipboard.Clear()
    End Sub

    ''' <summary>
    ''' Computes each "2" box as the "1" box minus the unsuffixed box. For example, 150 in
    ''' Txt_Efectivo1 and 120.5 in Txt_Efectivo give 29.50 in Txt_Efectivo2, and swapping those
    ''' values gives -29.50. A pair is recomputed only when both of its boxes have text. Otherwise
    ''' the "2" box keeps whatever it held before. CDec parses with the current culture, so text it
    ''' can't read throws, and nothing here catches the exception. Egresos, Anticipo, txt_fc1,
    ''' Txt_transEUROS1 and Txt_transPESOS1 take input through the handlers above, but they get no
    ''' difference here.
    ''' </summary>
    Private Sub CargarMontos2()
        If Txt_TarjDebito.Text.Length > 0 And Txt_TarjDebito1.Text.Length > 0 Then
            Txt_TarjDebito2.Text = FormatNumber(CDec(Txt_TarjDebito1.Text) - CDec(Txt_TarjDebito.Text), 2)
        End If

        If Txt_Efectivo.Text.Length > 0 And Txt_Efectivo1.Text.Length > 0 Then
            Txt_Efectivo2.Text = FormatNumber(CDec(Txt_Efectivo1.Text) - CDec(Txt_Efectivo.Text), 2)
        End If

        If Txt_Dolares.Text.Length > 0 And Txt_Dolares1.Text.Length > 0 Then
            ' Unlike the other pairs, no digit count is passed here, so FormatNumber uses its
            ' default of -1 and takes the number of decimals from the regional settings.
            Txt_Dolares2.Text = FormatNumber(CDec(Txt_Dolares1.Text) - CDec(Txt_Dolares.Text))
        End If

        If Txt_Euros.Text.Length > 0 And Txt_Euros1.Text.Length > 0 Then
            Txt_Euros2.Text = FormatNumber(CDec(Txt_Euros1.Text) - CDec(Txt_Euros.Text), 2)
        End If

        If Txt_Pesos.Text.Length > 0 And Txt_Pesos1.Text.Length > 0 Then
            Txt_Pesos2.Text = FormatNumber(CDec(Txt_Pesos1.Text) - CDec(Txt_Pesos.Text), 2)
        End If

        If Txt_TarjCredito.Text.Length > 0 And Txt_TarjCredito1.Text.Length > 0 Then
            Txt_TarjCredito2.Text = FormatNumber(CDec(Txt_TarjCredito1.Text) - CDec(Txt_TarjCredito.Text), 2)
        End If

        If Txt_TarjetaUSD.Text.Length > 0 And Txt_TarjetaUSD1.Text.Length > 0 Then
            Txt_TarjetaUSD2.Text = FormatNumber(CDec(Txt_TarjetaUSD1.Text) - CDec(Txt_TarjetaUSD.Text), 2)
        End If

        If Txt_Transferencia.Text.Length > 0 And Txt_Transferencia1.Text.Length > 0 Then
            Txt_Transferencia2.Text = FormatNumber(CDec(Txt_Transferencia1.Text) - CDec(Txt_Transferencia.Text), 2)
        End If

        ' The base of the subtotal pair is Txt_SubTotalArqueoT, not an unsuffixed
        ' Txt_SubTotalArqueo.
        If Txt_SubTotalArqueoT.Text.Length > 0 And Txt_SubTotalArqueo1.Text.Length > 0 Then
            Txt_SubTotalArqueo2.Text = FormatNumber(CDec(Txt_SubTotalArqueo1.Text) - CDec(Txt_SubTotalArqueoT.Text), 2)
        End If

        If Txt_IGTF.Text.Length > 0 And Txt_IGTF1.Text.Length > 0 Then
            Txt_IGTF2.Text = FormatNumber(CDec(Txt_IGTF1.Text) - CDec(Txt_IGTF.Text), 2)
        End If

        If Txt_PaseBoveda.Text.Length > 0 And Txt_PaseBoveda1.Text.Length > 0 Then
            Txt_PaseBoveda2.Text = FormatNumber(CDec(Txt_PaseBoveda1.Text) - CDec(Txt_PaseBoveda.Text), 2)
        End If

        ' The names don't follow the pattern here: the base is Txt_Retenciones, and the entered
        ' and result boxes are txt_ret1 and txt_ret2.
        If Txt_Retenciones.Text.Length > 0 And txt_ret1.Text.Length > 0 Then
            txt_ret2.Text = FormatNumber(CDec(txt_ret1.Text) - CDec(Txt_Retenciones.Text), 2)
        End If

        ' As with retentions, Txt_NotaCredito pairs with the lowercase txt_nc1 and txt_nc2.
        If Txt_NotaCredito.Text.Length > 0 And txt_nc1.Text.Length > 0 Then
            txt_nc2.Text = FormatNumber(CDec(txt_nc1.Text) - CDec(Txt_NotaCredito.Text), 2)
        End If

        If Txt_PagoNotaCred.Text.Length > 0 And Txt_PagoNotaCred1.Text.Length > 0 Then
            Txt_PagoNotaCred2.Text = FormatNumber(CDec(Txt_PagoNotaCred1.Text) - CDec(Txt_PagoNotaCred.Text), 2)
        End If

        If Txt_PagoMovil.Text.Length > 0 And Txt_PagoMovil1.Text.Length > 0 Then
            Txt_PagoMovil2.Text = FormatNumber(CDec(Txt_PagoMovil1.Text) - CDec(Txt_PagoMovil.Text), 2)
        End If


        'BIO PAGO
        If Txt_BioPago.Text.Length > 0 And Txt_BioPago1.Text.Length > 0 Then
            Txt_BioPago2.Text = FormatNumber(CDec(Txt_BioPago1.Text) - CDec(Txt_BioPago.Text), 2)
        End If


        If Txt_Megasoft.Text.Length > 0 And Txt_Megasoft1.Text.Length > 0 Then
            Txt_Megasoft2.Text = FormatNumber(CDec(Txt_Megasoft1.Text) - CDec(Txt_Megasoft.Text), 2)
        End If
        'transferenciaUSD------------------------------

        If Txt_TransferenciaUSD.Text.Length > 0 And Txt_TransferenciaUSD1.Text.Length > 0 Then
            Txt_TransferenciaUSD2.Text = FormatNumber(CDec(Txt_TransferenciaUSD1.Text) - CDec(Txt_TransferenciaUSD.Text), 2)
        End If



        If Txt_Merchant.Text.Length > 0 And Txt_Merchant1.Text.Length > 0 Then
            Txt_Merchant2.Text = FormatNumber(CDec(Txt_Merchant1.Text) - CDec(Txt_Merchant.Text), 2)
        End If

        If Txt_Cashea.Text.Length > 0 And Txt_Cashea1.Text.Length > 0 Then
            Txt_Cashea2.Text = FormatNumber(CDec(Txt_Cashea1.Text) - CDec(Txt_Cashea.Text), 2)
        End If

        If Txt_GiftCard.Text.Length > 0 And Txt_GiftCard1.Text.Length > 0 Then
            Txt_GiftCard2.Text = FormatNumber(CDec(Txt_GiftCard1.Text) - CDec(Txt_GiftCard.Text), 2)
        End If

        If Txt_Wallet.Text.Length > 0 And Txt_Wallet1.Text.Length > 0 Then
            Txt_Wallet2.Text = FormatNumber(CDec(Txt_Wallet1.Text) - CDec(Txt_Wallet.Text), 2)
        End If

        If Txt_Cupon.Text.Length > 0 And Txt_Cupon1.Text.Length > 0 Then
            Txt_Cupon2.Text = FormatNumber(CDec(Txt_Cupon1.Text) - CDec(Txt_Cupon.Text), 2)
        End If


        If Txt_PagoPtosFidelidad.Text.Length > 0 And Txt_PagoPtosFidelidad1.Text.Length > 0 Then
            Txt_PagoPtosFidelidad2.Text = FormatNumber(CDec(Txt_PagoPtosFidelidad1.Text) - CDec(Txt_PagoPtosFidelidad.Text), 2)
        End If

        If Txt_BeneficioCorporativo.Text.Length > 0 And Txt_BeneficioCorporativo1.Text.Length > 0 Then
            Txt_BeneficioCorporativo2.Text = FormatNumber(CDec(Txt_BeneficioCorporativo1.Text) - CDec(Txt_BeneficioCorporativo.Text), 2)
        End If


        If Txt_PagosEcommerce.Text.Length > 0 And Txt_PagosEcommerce1.Text.Length > 0 Then
            Txt_PagosEcommerce2.Text = FormatNumber(CDec(Txt_PagosEcommerce1.Text) - CDec(Txt_PagosEcommerce.Text), 2)
        End If
        If Txt_OtrasFormasPago.Text.Length > 0 And Txt_OtrasFormasPago1.Text.Length > 0 Then
            Txt_OtrasFormasPago2.Text = FormatNumber(CDec(Txt_OtrasFormasPago1.Text) - CDec(Txt_OtrasFormasPago.Text), 2)
        End If
        If Txt_OtrasRetenciones.Text.Length > 0 And Txt_OtrasRetenciones1.Text.Length > 0 Then
            Txt_OtrasRetenciones2.Text = FormatNumber(CDec(Txt_OtrasRetenciones1.Text) - CDec(Txt_OtrasRetenciones.Text), 2)
        End If
    End Sub


    ''' <summary>
    ''' Recalculation runs only after the user commits a new currency choice, and only once
    ''' DataArqueo is loaded with rows in CIERRE. With no tables the selection changes and nothing
    ''' is recomputed.
    ''' </summary>
    Private Sub Cmb_Moneda_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmb_Moneda.SelectionChangeCommitted
        If DataArqueo.Tables.Count > 0 Then
            If DataArqueo.Tables("CIERRE").Rows.Count > 0 Then
                ' CambiarMontos runs before the three sum routines. Keep it first if the sums are
                ' meant to read the amounts it sets.
                CambiarMontos()
                SumaArqueoTeorico()
                SumaArqueo()
                SumaTeoricoImpresora()
            End If
        End If
    End Sub

    Private Sub btn_paseaboveda_Click(sender As Object, e As EventArgs) Handles btn_paseaboveda.Click
        ' A user with the FRONT_PaseaBoveda right skips authorization and is recorded as the
        ' authorizer. Anyone else must get Autorizado set to True through Frm_Autorizacion.
        Dim acceso As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_PaseaBoveda")
        If acceso = False Then
            ' The flag is reset before the prompt, so a True left over from an earlier
            ' authorization can't let this one through.
            Autorizado = False
            If Frm_Autorizacion.Created = False Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "PASE A BOVEDA"
                Frm_Autorizacion.lbl_Permiso.Text = "PASE A BOVEDA"
                ' ShowDialog blocks until the authorization form closes, so the Autorizado check
                ' below reads the result of this prompt.
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                ' When the form already exists it is only brought forward, and nothing waits for
                ' the user. The check below then sees the False set just above, and the method
                ' returns.
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "PASE A BOVEDA"
                Frm_Autorizacion.lbl_Permiso.Text = "PASE A BOVEDA"
                Frm_Autorizacion.TopMost = True
            End If
            ' Anything other than True ends the method without opening the transfer form. On
            ' success the flag is cleared at once, so the grant is used a single time.
            If Autorizado <> True Then
                Exit Sub
            Else
                Autorizado = False
            End If
        Else
            NombreAutorizado = Usuario
        End If
        ' Every path that reaches this point leaves Autorizado False, so the next press starts
        ' from a clean state.
        Autorizado = False

        Frm_Pase_Boveda.StartPosition = FormStartPosition.CenterScreen
        ' Shown modally, so control comes back here only after the vault-transfer form closes.
        Frm_Pase_Boveda.ShowDialog()
    End Sub

    ''' <summary>
    ''' One hover handler covers the unsuffixed, "1" and "2" boxes and several single boxes. Each
    ''' tip shows the box's value in the selected currency with an approximate conversion below it.
    ''' </summary>
    Private Sub Txt_Box_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles Txt_TransferenciaUSD.MouseHover, Txt_Efectivo.MouseHover, Txt_TarjCredito.MouseHover, Txt_TarjetaUSD.MouseHover, Txt_TarjDebito.MouseHover, Txt_cierre.MouseHover, Txt_MontoApertura.MouseHover, Txt_Transferencia.MouseHover, Txt_NotaCredito.MouseHover, Txt_Retenciones.MouseHover, Txt_FactCredito.MouseHover, Txt_Dolares.MouseHover, Txt_TransferenciaUSD1.MouseHover, Txt_Efectivo1.MouseHover, Txt_TarjCredito1.MouseHover, Txt_TarjetaUSD1.MouseHover, Txt_TarjDebito1.MouseHover, Txt_Transferencia1.MouseHover, Txt_Dolares2.MouseHover, Txt_TransferenciaUSD2.MouseHover, Txt_Efectivo2.MouseHover, Txt_TarjCredito2.MouseHover, Txt_TarjetaUSD2.MouseHover, Txt_TarjDebito2.MouseHover, Txt_Transferencia2.MouseHover, Txt_SubTotalArqueo2.MouseHover, Txt_SubTotalArqueo1.MouseHover, Txt_SubTotalArqueoT.MouseHover, Txt_Egresos2.MouseHover, Txt_Egresos1.MouseHover, Txt_Egresos.MouseHover, Txt_PagoNotaCred2.MouseHover, Txt_PagoNotaCred.MouseHover, Txt_PagoNotaCred1.MouseHover, Txt_ReiPagoNC.MouseHover, Txt_VueltoEfectivo.MouseHover, Txt_Sobrante.MouseHover, Txt_Dolares1.MouseHover, Txt_Euros2.MouseHover, Txt_Euros1.MouseHover, Txt_Euros.MouseHover, Txt_Pesos2.MouseHover, Txt_Pesos1.MouseHover, Txt_Pesos.MouseHover, Txt_VueltoEfectivoUSD.MouseHover, Txt_VueltoEfectivoCOP.MouseHover, Txt_VueltoEfectivoEUR.MouseHover, Txt_PaseBoveda2.MouseHover, Txt_PaseBoveda1.MouseHover, Txt_PaseBoveda.MouseHover, Txt_IGTF.MouseHover, Txt_IGTF2.MouseHover, Txt_IGTF1.MouseHover, Txt_PagoMovil2.MouseHover, Txt_PagoMovil1.MouseHover, Txt_PagoMovil.MouseHover, Txt_Megasoft2.MouseHover, Txt_Megasoft1.MouseHover, Txt_Megasoft.MouseHover, Txt_Merchant2.MouseHover, Txt_Merchant1.MouseHover, Txt_Merchant.MouseHover, Txt_Anticipo2.MouseHover, Txt_Anticipo1.MouseHover, Txt_Anticipo.MouseHover, Txt_VueltoPagoMovil.MouseHover, Txt_VueltoTransferenciaOM.MouseHover, Txt_VueltoTransferencia.MouseHover, Txt_TotalArqueo2.MouseHover, Txt_TotalArqueo1.MouseHover, Txt_TotalArqueoTeorico.MouseHover, Txt_CobradoFacturasContado.MouseHover, Txt_Reintegros2.MouseHover, Txt_Reintegros1.MouseHover, Txt_Reintegros.MouseHover, Txt_TotalCierreX_Fisico.MouseHover, Txt_VueltoMerchant.MouseHover, Txt_GiftCard2.MouseHover, Txt_GiftCard1.MouseHover, Txt_GiftCard.MouseHover, Txt_Cashea1.MouseHover, Txt_Cashea2.MouseHover, Txt_Cashea.MouseHover, Txt_OtrasRetenciones2.MouseHover, Txt_OtrasRetenciones1.MouseHover, Txt_OtrasRetenciones.MouseHover, Txt_Wallet2.MouseHover, Txt_Wallet1.MouseHover, Txt_Wallet.MouseHover, Txt_OtrasFormasPago2.MouseHover, Txt_OtrasFormasPago1.MouseHover, Txt_OtrasFormasPago.MouseHover, Txt_BeneficioCorporativo2.MouseHover, Txt_BeneficioCorporativo1.MouseHover, Txt_BeneficioCorporativo.MouseHover, Txt_Cupon2.MouseHover, Txt_Cupon1.MouseHover, Txt_Cupon.MouseHover, Txt_PagosEcommerce2.MouseHover, Txt_PagosEcommerce1.MouseHover, Txt_PagosEcommerce.MouseHover, Txt_BioPago1.MouseHover, Txt_BioPago2.MouseHover, Txt_BioPago.MouseHover, Txt_Donaciones.MouseHover, Txt_PagoPtosFidelidad2.MouseHover, Txt_PagoPtosFidelidad1.MouseHover, Txt_PagoPtosFidelidad.MouseHover

        ' An empty box, or text CDec can't parse, leaves the amount at 0, so the tooltip still
        ' appears and shows 0.00 instead of raising an error. Because sender is typed as Object,
        ' .text and .name are resolved at run time.
        Dim dolar As Decimal = 0
        If Len(Trim(sender.text)) > 0 Then
            Try
                dolar = CDec(sender.text)
            Catch ex As Exception
            End Try
        End If
        ' The name is upper-cased before the lookup, so ListaTxt_Infomativos must hold upper-case
        ' names to match. ToolTip1 is shared by every box, so the title is set or cleared on each
        ' hover to stop one box's title carrying over to another.
        If ListaTxt_Infomativos.Contains(UCase(sender.name)) Then
            ToolTip1.ToolTipTitle = "Monto Informativo"
        Else
            ToolTip1.ToolTipTitle = ""
        End If
        ' The conversion depends on the combo text. For Bs the amount is divided by TasaUsd: 3650
        ' with a rate of 36.5 shows about 100.00. USD and any unrecognised text multiply by
        ' TasaUsd. EUR multiplies by TasaEuro.
        If cmb_Moneda.Text = "Bs" Then
            ToolTip1.SetToolTip(sender, $"{VenezuelaFormat.NumberFormat.CurrencySymbol}{FormatNumber(dolar, 2)}{vbNewLine} ≈: {USAFormat.NumberFormat.CurrencySymbol} {FormatNumber(dolar / ConfigPOS.TasaCambio.TasaUsd, 2)}")
        ElseIf cmb_Moneda.Text = "USD" Then
            ToolTip1.SetToolTip(sender, $"{USAFormat.NumberFormat.CurrencySymbol}.{FormatNumber(dolar, 2)}{vbNewLine} ≈: {VenezuelaFormat.NumberFormat.CurrencySymbol}{FormatNumber(dolar * ConfigPOS.TasaCambio.TasaUsd, 2)}")
        ElseIf cmb_Moneda.Text = "EUR" Then
            ToolTip1.SetToolTip(sender, $"{CultureInfo.GetCultureInfo("es-ES").NumberFormat.CurrencySymbol}.{FormatNumber(dolar, 2)}{vbNewLine} ≈: {VenezuelaFormat.NumberFormat.CurrencySymbol}{FormatNumber(dolar * ConfigPOS.TasaCambio.TasaEuro, 2)}")
        ElseIf cmb_Moneda.Text = "COP" Then
            ' Pesos go through the dollar rate: amount × TasaUsd / TasaPesos. For example, 40000
            ' with TasaUsd 36.5 and TasaPesos 4000 gives 365.00.
            ToolTip1.SetToolTip(sender, $"{CultureInfo.GetCultureInfo("es-CO").NumberFormat.CurrencySymbol}.{FormatNumber(dolar, 2)}{vbNewLine} ≈: {VenezuelaFormat.NumberFormat.CurrencySymbol}{FormatNumber(dolar * ConfigPOS.TasaCambio.TasaUsd / ConfigPOS.TasaCambio.TasaPesos, 2)}")
        Else
            ToolTip1.SetToolTip(sender, $"{USAFormat.NumberFormat.CurrencySymbol}.{FormatNumber(dolar, 2)}{vbNewLine} ≈: {VenezuelaFormat.NumberFormat.CurrencySymbol}{FormatNumber(dolar * ConfigPOS.TasaCambio.TasaUsd, 2)}")
        End If

    End Sub

End Class
