' Adapts the cash-count form's layout to the configuration flags in ConfigCaja, ConfigPOS and
' ConfigEmpresa before the form is used. DarFormatoPantalla hides the rows of features that are
' turned off and raises the rows below them so no gap is left. Each row is a label, a link and up
' to three text boxes (plain name, suffix 1, suffix 2), and all of them must move by the same
' amount to stay aligned. Once the rows are placed, it estimates the height taken by the visible
' text boxes in Panel1, shrinks the panel to that height, fits the form to it on taller screens,
' and stacks the subtotal, total and closing rows right under the panel. Every move is relative to
' the control's current position, so the method assumes the designer layout; running it a second
' time would shift everything again.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Rebar
Imports BarcodeStandard
Imports DevComponents.DotNetBar
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Net.Mail
Imports KLK_ComponentesVisuales
Imports System.Data.SqlClient

Partial Public Class Frm_ArqueoCaja
    Inherits Form

    ''' <summary>
    ''' Vertical moves are multiples of 25 px, which is the pitch between rows in this layout. A
    ''' hidden row's boxes, labels and links are pushed far to the right, by 1500 to 5000 px
    ''' depending on the column. Each row below a hidden row rises 25 px for every hidden row above
    ''' it, so the list stays contiguous.
    ''' </summary>
    Private Sub DarFormatoPantalla()
        ' The button can be used only when a payment gateway is configured. When it is, the
        ' gateway type decides the caption.
        btn_merchant.Enabled = ConfigCaja.PasarelaPago

        ' Only "M" and "S" change the caption, and they are compared in upper case, so "m" and "s"
        ' also match. Any other type leaves the designer caption in place, with the button still
        ' enabled.
        If (ConfigCaja.PasarelaPago) Then
            Select Case ConfigCaja.TipoPasarelaPago.ToUpper
                Case "M"
                    btn_merchant.Text = "F10 -> Merchant"
                Case "S"
                    btn_merchant.Text = "F10 -> Reportes Sitef"
            End Select
        End If

        ' Read here and used at the end of the method. Screens taller than 768 px get the form
        ' height fitted to the panel, and smaller screens keep the designer form size.
        Dim pantalla As Screen = Screen.PrimaryScreen

        ' When advance balances are handled, the Lbl_PagoNC row gets the advance caption. The same
        ' flag later decides whether the advance row stays on screen and how far the rows under it
        ' rise.
        If ConfigPOS.Modulos.ManejaSaldoAfavor Then
            Lbl_PagoNC.Text = "Pago con Anticipo"
        End If

        ' Layout without the pesos row. That row sits right under euros, so every row from debit
        ' cards down rises one 25 px row. Setting Visible to False on the pesos boxes also keeps
        ' them out of the visible-box count that sizes Panel1, and disabling them stops them from
        ' taking focus.
        If ConfigPOS.Interfaces.VisibleCOP = False Then
            Lbl_Pesos.Visible = False
            Txt_Pesos.Visible = False
            Txt_Pesos1.Visible = False
            Txt_Pesos2.Visible = False
            lnk_Pesos.Visible = False
            Txt_Pesos.Enabled = False
            Txt_Pesos1.Enabled = False
            Txt_Pesos2.Enabled = False
            lnk_Pesos.Enabled = False
            Lbl_VueltoPesos.Visible = False
            Lnk_VueltoEfectivoCOP.Visible = False
            Txt_VueltoEfectivoCOP.Visible = False

            ' The rows above pesos are given back their own coordinates, so they stay where the
            ' designer put them. The pesos box is moved 2000 px to the right instead of up.
            Txt_Efectivo.Location = New Point(Txt_Efectivo.Left, Txt_Efectivo.Top)
            Txt_Dolares.Location = New Point(Txt_Dolares.Left, Txt_Dolares.Top)
            Txt_Euros.Location = New Point(Txt_Euros.Left, Txt_Euros.Top)
            Txt_Pesos.Location = New Point(Txt_Pesos.Left + 2000, Txt_Pesos.Top)
            ' From here on, each row below pesos rises 25 px. For example, a box at Top 200 ends
            ' at Top 175.
            Txt_TarjDebito.Location = New Point(Txt_TarjDebito.Left, Txt_TarjDebito.Top - 25)
            Txt_TarjCredito.Location = New Point(Txt_TarjCredito.Left, Txt_TarjCredito.Top - 25)
            Txt_TarjetaUSD.Location = New Point(Txt_TarjetaUSD.Left, Txt_TarjetaUSD.Top - 25)
            Txt_Transferencia.Location = New Point(Txt_Transferencia.Left, Txt_Transferencia.Top - 25)
            Txt_TransferenciaUSD.Location = New Point(Txt_TransferenciaUSD.Left, Txt_TransferenciaUSD.Top - 25)
            Txt_Merchant.Location = New Point(Txt_Merchant.Left, Txt_Merchant.Top - 25)
            Txt_Megasoft.Location = New Point(Txt_Megasoft.Left, Txt_Megasoft.Top - 25)
            Txt_PagoMovil.Location = New Point(Txt_PagoMovil.Left, Txt_PagoMovil.Top - 25)
            Txt_BioPago.Location = New Point(Txt_BioPago.Left, Txt_BioPago.Top - 25)
            Txt_Cashea.Location = New Point(Txt_Cashea.Left, Txt_Cashea.Top - 25)
            Txt_GiftCard.Location = New Point(Txt_GiftCard.Left, Txt_GiftCard.Top - 25)
            Txt_Wallet.Location = New Point(Txt_Wallet.Left, Txt_Wallet.Top - 25)
            Txt_Cupon.Location = New Point(Txt_Cupon.Left, Txt_Cupon.Top - 25)
            Txt_PagoPtosFidelidad.Location = New Point(Txt_PagoPtosFidelidad.Left, Txt_PagoPtosFidelidad.Top - 25)
            Txt_BeneficioCorporativo.Location = New Point(Txt_BeneficioCorporativo.Left, Txt_BeneficioCorporativo.Top - 25)
            Txt_PagosEcommerce.Location = New Point(Txt_PagosEcommerce.Left, Txt_PagosEcommerce.Top - 25)
            Txt_OtrasFormasPago.Location = New Point(Txt_OtrasFormasPago.Left, Txt_OtrasFormasPago.Top - 25)
            Txt_PagoNotaCred.Location = New Point(Txt_PagoNotaCred.Left, Txt_PagoNotaCred.Top - 25)

            ' With advances handled, the advance row and the three rows after it just take the
            ' common 25 px rise. Otherwise the advance box goes 2000 px right and 25 px up, and
            ' the rows after it rise 50 px: one row for pesos plus one for the hidden advance row.
            If ConfigPOS.Modulos.ManejaSaldoAfavor Then
                Txt_Anticipo.Location = New Point(Txt_Anticipo.Left, Txt_Anticipo.Top - 25)
                Txt_Egresos.Location = New Point(Txt_Egresos.Left, Txt_Egresos.Top - 25)
                Txt_Reintegros.Location = New Point(Txt_Reintegros.Left, Txt_Reintegros.Top - 25)
                Txt_PaseBoveda.Location = New Point(Txt_PaseBoveda.Left, Txt_PaseBoveda.Top - 25)
            Else
                ' Example with advances off: Txt_Egresos at Top 400 ends at Top 350, in the slot
                ' the advance row would have used after the pesos rise.
                Txt_Anticipo.Location = New Point(Txt_Anticipo.Left + 2000, Txt_Anticipo.Top - 25)
                Txt_Egresos.Location = New Point(Txt_Egresos.Left, Txt_Egresos.Top - 50)
                Txt_Reintegros.Location = New Point(Txt_Reintegros.Left, Txt_Reintegros.Top - 50)
                Txt_PaseBoveda.Location = New Point(Txt_PaseBoveda.Left, Txt_PaseBoveda.Top - 50)
            End If


            ' The second column (suffix 1) gets the same vertical moves as the first. Its pesos
            ' box is pushed 1700 px right.
            Txt_Efectivo1.Location = New Point(Txt_Efectivo1.Left, Txt_Efectivo1.Top)
            Txt_Dolares1.Location = New Point(Txt_Dolares1.Left, Txt_Dolares1.Top)
            Txt_Euros1.Location = New Point(Txt_Euros1.Left, Txt_Euros1.Top)
            Txt_Pesos1.Location = New Point(Txt_Pesos1.Left + 1700, Txt_Pesos1.Top)
            Txt_TarjDebito1.Location = New Point(Txt_TarjDebito1.Left, Txt_TarjDebito1.Top - 25)
            Txt_TarjCredito1.Location = New Point(Txt_TarjCredito1.Left, Txt_TarjCredito1.Top - 25)
            Txt_TarjetaUSD1.Location = New Point(Txt_TarjetaUSD1.Left, Txt_TarjetaUSD1.Top - 25)
            Txt_Transferencia1.Location = New Point(Txt_Transferencia1.Left, Txt_Transferencia1.Top - 25)
            Txt_TransferenciaUSD1.Location = New Point(Txt_TransferenciaUSD1.Left, Txt_TransferenciaUSD1.Top - 25)
            Txt_Merchant1.Location = New Point(Txt_Merchant1.Left, Txt_Merchant1.Top - 25)
            Txt_Megasoft1.Location = New Point(Txt_Megasoft1.Left, Txt_Megasoft1.Top - 25)
            Txt_PagoMovil1.Location = New Point(Txt_PagoMovil1.Left, Txt_PagoMovil1.Top - 25)
            Txt_BioPago1.Location = New Point(Txt_BioPago1.Left, Txt_BioPago1.Top - 25)
            Txt_Cashea1.Location = New Point(Txt_Cashea1.Left, Txt_Cashea1.Top - 25)
            Txt_GiftCard1.Location = New Point(Txt_GiftCard1.Left, Txt_GiftCard1.Top - 25)
            Txt_Wallet1.Location = New Point(Txt_Wallet1.Left, Txt_Wallet1.Top - 25)
            Txt_Cupon1.Location = New Point(Txt_Cupon1.Left, Txt_Cupon1.Top - 25)
            Txt_PagoPtosFidelidad1.Location = New Point(Txt_PagoPtosFidelidad1.Left, Txt_PagoPtosFidelidad1.Top - 25)
            Txt_BeneficioCorporativo1.Location = New Point(Txt_BeneficioCorporativo1.Left, Txt_BeneficioCorporativo1.Top - 25)
            Txt_PagosEcommerce1.Location = New Point(Txt_PagosEcommerce1.Left, Txt_PagosEcommerce1.Top - 25)
            Txt_OtrasFormasPago1.Location = New Point(Txt_OtrasFormasPago1.Left, Txt_OtrasFormasPago1.Top - 25)
            Txt_PagoNotaCred1.Location = New Point(Txt_PagoNotaCred1.Left, Txt_PagoNotaCred1.Top - 25)

            ' The same advance-flag split as the first column, so the three columns keep identical
            ' Top values row by row.
            If ConfigPOS.Modulos.ManejaSaldoAfavor Then
                Txt_Anticipo1.Location = New Point(Txt_Anticipo1.Left, Txt_Anticipo1.Top - 25)
                Txt_Egresos1.Location = New Point(Txt_Egresos1.Left, Txt_Egresos1.Top - 25)
                Txt_Reintegros1.Location = New Point(Txt_Reintegros1.Left, Txt_Reintegros1.Top - 25)
                Txt_PaseBoveda1.Location = New Point(Txt_PaseBoveda1.Left, Txt_PaseBoveda1.Top - 25)
            Else
                Txt_Anticipo1.Location = New Point(Txt_Anticipo1.Left + 2000, Txt_Anticipo1.Top - 25)
                Txt_Egresos1.Location = New Point(Txt_Egresos1.Left, Txt_Egresos1.Top - 50)
                Txt_Reintegros1.Location = New Point(Txt_Reintegros1.Left, Txt_Reintegros1.Top - 50)
                Txt_PaseBoveda1.Location = New Point(Txt_PaseBoveda1.Left, Txt_PaseBoveda1.Top - 50)
            End If

            ' The third column (suffix 2) repeats the same moves, with its pesos box pushed 1500
            ' px right.
            Txt_Efectivo2.Location = New Point(Txt_Efectivo2.Left, Txt_Efectivo2.Top)
            Txt_Dolares2.Location = New Point(Txt_Dolares2.Left, Txt_Dolares2.Top)
            Txt_Euros2.Location = New Point(Txt_Euros2.Left, Txt_Euros2.Top)
            Txt_Pesos2.Location = New Point(Txt_Pesos2.Left + 1500, Txt_Pesos2.Top)
            Txt_TarjDebito2.Location = New Point(Txt_TarjDebito2.Left, Txt_TarjDebito2.Top - 25)
            Txt_TarjCredito2.Location = New Point(Txt_TarjCredito2.Left, Txt_TarjCredito2.Top - 25)
            Txt_TarjetaUSD2.Location = New Point(Txt_TarjetaUSD2.Left, Txt_TarjetaUSD2.Top - 25)
            Txt_Transferencia2.Location = New Point(Txt_Transferencia2.Left, Txt_Transferencia2.Top - 25)
            Txt_TransferenciaUSD2.Location = New Point(Txt_TransferenciaUSD2.Left, Txt_TransferenciaUSD2.Top - 25)
            Txt_Merchant2.Location = New Point(Txt_Merchant2.Left, Txt_Merchant2.Top - 25)
            Txt_Megasoft2.Location = New Point(Txt_Megasoft2.Left, Txt_Megasoft2.Top - 25)
            Txt_PagoMovil2.Location = New Point(Txt_PagoMovil2.Left, Txt_PagoMovil2.Top - 25)
            Txt_BioPago2.Location = New Point(Txt_BioPago2.Left, Txt_BioPago2.Top - 25)
            Txt_Cashea2.Location = New Point(Txt_Cashea2.Left, Txt_Cashea2.Top - 25)
            Txt_GiftCard2.Location = New Point(Txt_GiftCard2.Left, Txt_GiftCard2.Top - 25)
            Txt_Wallet2.Location = New Point(Txt_Wallet2.Left, Txt_Wallet2.Top - 25)
            Txt_Cupon2.Location = New Point(Txt_Cupon2.Left, Txt_Cupon2.Top - 25)
            Txt_PagoPtosFidelidad2.Location = New Point(Txt_PagoPtosFidelidad2.Left, Txt_PagoPtosFidelidad2.Top - 25)
            Txt_BeneficioCorporativo2.Location = New Point(Txt_BeneficioCorporativo2.Left, Txt_BeneficioCorporativo2.Top - 25)
            Txt_PagosEcommerce2.Location = New Point(Txt_PagosEcommerce2.Left, Txt_PagosEcommerce2.Top - 25)
            Txt_OtrasFormasPago2.Location = New Point(Txt_OtrasFormasPago2.Left, Txt_OtrasFormasPago2.Top - 25)
            Txt_PagoNotaCred2.Location = New Point(Txt_PagoNotaCred2.Left, Txt_PagoNotaCred2.Top - 25)

            If ConfigPOS.Modulos.ManejaSaldoAfavor Then
                Txt_Anticipo2.Location = New Point(Txt_Anticipo2.Left, Txt_Anticipo2.Top - 25)
                Txt_Egresos2.Location = New Point(Txt_Egresos2.Left, Txt_Egresos2.Top - 25)
                Txt_Reintegros2.Location = New Point(Txt_Reintegros2.Left, Txt_Reintegros2.Top - 25)
                Txt_PaseBoveda2.Location = New Point(Txt_PaseBoveda2.Left, Txt_PaseBoveda2.Top - 25)
            Else
                Txt_Anticipo2.Location = New Point(Txt_Anticipo2.Left + 2000, Txt_Anticipo2.Top - 25)
                Txt_Egresos2.Location = New Point(Txt_Egresos2.Left, Txt_Egresos2.Top - 50)
                Txt_Reintegros2.Location = New Point(Txt_Reintegros2.Left, Txt_Reintegros2.Top - 50)
                Txt_PaseBoveda2.Location = New Point(Txt_PaseBoveda2.Left, Txt_PaseBoveda2.Top - 50)
            End If

            ' Change rows. The COP change box was hidden above and is now pushed 1500 px right.
            ' The change rows below it, plus Txt_Sobrante and Txt_Donaciones, each rise one row.
            Txt_VueltoEfectivo.Location = New Point(Txt_VueltoEfectivo.Left, Txt_VueltoEfectivo.Top)
            Txt_VueltoEfectivoUSD.Location = New Point(Txt_VueltoEfectivoUSD.Left, Txt_VueltoEfectivoUSD.Top)
            Txt_VueltoEfectivoEUR.Location = New Point(Txt_VueltoEfectivoEUR.Left, Txt_VueltoEfectivoEUR.Top)
            Txt_VueltoEfectivoCOP.Location = New Point(Txt_VueltoEfectivoCOP.Left + 1500, Txt_VueltoEfectivoCOP.Top)
            Txt_VueltoPagoMovil.Location = New Point(Txt_VueltoPagoMovil.Left, Txt_VueltoPagoMovil.Top - 25)
            Txt_VueltoMerchant.Location = New Point(Txt_VueltoMerchant.Left, Txt_VueltoMerchant.Top - 25)
            Txt_VueltoTransferencia.Location = New Point(Txt_VueltoTransferencia.Left, Txt_VueltoTransferencia.Top - 25)
            Txt_VueltoTransferenciaOM.Location = New Point(Txt_VueltoTransferenciaOM.Left, Txt_VueltoTransferenciaOM.Top - 25)
            Txt_Sobrante.Location = New Point(Txt_Sobrante.Left, Txt_Sobrante.Top - 25)
            Txt_Donaciones.Location = New Point(Txt_Donaciones.Left, Txt_Donaciones.Top - 25)

            ' Labels get the same vertical moves as their boxes. The hidden pesos label is pushed
            ' 5000 px right.
            Lbl_Efectivo.Location = New Point(Lbl_Efectivo.Left, Lbl_Efectivo.Top)
            Lbl_Dolares.Location = New Point(Lbl_Dolares.Left, Lbl_Dolares.Top)
            Lbl_Euros.Location = New Point(Lbl_Euros.Left, Lbl_Euros.Top)
            Lbl_Pesos.Location = New Point(Lbl_Pesos.Left + 5000, Lbl_Pesos.Top)
            Lbl_TarjDeb.Location = New Point(Lbl_TarjDeb.Left, Lbl_TarjDeb.Top - 25)
            Lbl_TarjCred.Location = New Point(Lbl_TarjCred.Left, Lbl_TarjCred.Top - 25)
            Lbl_TarjOM.Location = New Point(Lbl_TarjOM.Left, Lbl_TarjOM.Top - 25)
            Lbl_Transferencia.Location = New Point(Lbl_Transferencia.Left, Lbl_Transferencia.Top - 25)
            Lbl_TransferenciaOM.Location = New Point(Lbl_TransferenciaOM.Left, Lbl_TransferenciaOM.Top - 25)
            Lbl_PagoNC.Location = New Point(Lbl_PagoNC.Left, Lbl_PagoNC.Top - 25)
            Lbl_Merchant.Location = New Point(Lbl_Merchant.Left, Lbl_Merchant.Top - 25)
            Lbl_TransferanciaMerchant.Location = New Point(Lbl_TransferanciaMerchant.Left, Lbl_TransferanciaMerchant.Top - 25)
            Lbl_PagoMovil.Location = New Point(Lbl_PagoMovil.Left, Lbl_PagoMovil.Top - 25)
            Lbl_BioPago.Location = New Point(Lbl_BioPago.Left, Lbl_BioPago.Top - 25)
            Lbl_Cashea.Location = New Point(Lbl_Cashea.Left, Lbl_Cashea.Top - 25)
            Lbl_GiftCard.Location = New Point(Lbl_GiftCard.Left, Lbl_GiftCard.Top - 25)
            Lbl_Wallet.Location = New Point(Lbl_Wallet.Left, Lbl_Wallet.Top - 25)
            Lbl_Cupon.Location = New Point(Lbl_Cupon.Left, Lbl_Cupon.Top - 25)
            Lbl_PagoPtosFidelidad.Location = New Point(Lbl_PagoPtosFidelidad.Left, Lbl_PagoPtosFidelidad.Top - 25)
            Lbl_BeneficioCorporativo.Location = New Point(Lbl_BeneficioCorporativo.Left, Lbl_BeneficioCorporativo.Top - 25)
            Lbl_PagosEcommerce.Location = New Point(Lbl_PagosEcommerce.Left, Lbl_PagosEcommerce.Top - 25)
            Lbl_OtrasFormasPago.Location = New Point(Lbl_OtrasFormasPago.Left, Lbl_OtrasFormasPago.Top - 25)

            ' Without advances, the advance label goes 5000 px right and rises 50 px, while its
            ' boxes rise only 25 px. Because the advance controls are hidden a few steps later,
            ' only the 50 px rise of the rows below affects what is shown.
            If ConfigPOS.Modulos.ManejaSaldoAfavor Then
                Lbl_Anticipos.Location = New Point(Lbl_Anticipos.Left, Lbl_Anticipos.Top - 25)
                Lbl_Egresos.Location = New Point(Lbl_Egresos.Left, Lbl_Egresos.Top - 25)
                Lbl_Reintegros.Location = New Point(Lbl_Reintegros.Left, Lbl_Reintegros.Top - 25)
                Lbl_PaseABoveda.Location = New Point(Lbl_PaseABoveda.Left, Lbl_PaseABoveda.Top - 25)
            Else
                Lbl_Anticipos.Location = New Point(Lbl_Anticipos.Left + 5000, Lbl_Anticipos.Top - 50)
                Lbl_Egresos.Location = New Point(Lbl_Egresos.Left, Lbl_Egresos.Top - 50)
                Lbl_Reintegros.Location = New Point(Lbl_Reintegros.Left, Lbl_Reintegros.Top - 50)
                Lbl_PaseABoveda.Location = New Point(Lbl_PaseABoveda.Left, Lbl_PaseABoveda.Top - 50)
            End If

            Lbl_VueltoTransf.Location = New Point(Lbl_VueltoTransf.Left, Lbl_VueltoTransf.Top - 25)
            Lbl_VueltoTransfOM.Location = New Point(Lbl_VueltoTransfOM.Left, Lbl_VueltoTransfOM.Top - 25)
            Lbl_VueltoPagoMovil.Location = New Point(Lbl_VueltoPagoMovil.Left, Lbl_VueltoPagoMovil.Top - 25)
            Lbl_VueltoMerchant.Location = New Point(Lbl_VueltoMerchant.Left, Lbl_VueltoMerchant.Top - 25)
            Lbl_Sobrantes.Location = New Point(Lbl_Sobrantes.Left, Lbl_Sobrantes.Top - 25)
            Lbl_Donaciones.Location = New Point(Lbl_Donaciones.Left, Lbl_Donaciones.Top - 25)

            ' Links follow their row's label and boxes. The pesos link is pushed 5000 px right.
            lnk_efectivo.Location = New Point(lnk_efectivo.Left, lnk_efectivo.Top)
            lnk_Dolares.Location = New Point(lnk_Dolares.Left, lnk_Dolares.Top)
            lnk_Euro.Location = New Point(lnk_Euro.Left, lnk_Euro.Top)
            lnk_Pesos.Location = New Point(lnk_Pesos.Left + 5000, lnk_Pesos.Top)
            lnk_tdeb.Location = New Point(lnk_tdeb.Left, lnk_tdeb.Top - 25)
            lnk_tcred.Location = New Point(lnk_tcred.Left, lnk_tcred.Top - 25)
            lnk_tarjUSD.Location = New Point(lnk_tarjUSD.Left, lnk_tarjUSD.Top - 25)
            lnl_transf.Location = New Point(lnl_transf.Left, lnl_transf.Top - 25)
            lnk_transUSD.Location = New Point(lnk_transUSD.Left, lnk_transUSD.Top - 25)
            lnk_merchant.Location = New Point(lnk_merchant.Left, lnk_merchant.Top - 25)
            lnk_megaSoft.Location = New Point(lnk_megaSoft.Left, lnk_megaSoft.Top - 25)
            Lnk_pagoMovil.Location = New Point(Lnk_pagoMovil.Left, Lnk_pagoMovil.Top - 25)
            Lnk_BioPago.Location = New Point(Lnk_BioPago.Left, Lnk_BioPago.Top - 25)
            lnk_pcnc.Location = New Point(lnk_pcnc.Left, lnk_pcnc.Top - 25)
            Lnk_Cashea.Location = New Point(Lnk_Cashea.Left, Lnk_Cashea.Top - 25)
            Lnk_GiftCard.Location = New Point(Lnk_GiftCard.Left, Lnk_GiftCard.Top - 25)
            Lnk_Wallet.Location = New Point(Lnk_Wallet.Left, Lnk_Wallet.Top - 25)
            Lnk_Cupon.Location = New Point(Lnk_Cupon.Left, Lnk_Cupon.Top - 25)
            Lnk_PagoPtosFidelidad.Location = New Point(Lnk_PagoPtosFidelidad.Left, Lnk_PagoPtosFidelidad.Top - 25)
            Lnk_BeneficioCorporativo.Location = New Point(Lnk_BeneficioCorporativo.Left, Lnk_BeneficioCorporativo.Top - 25)
            Lnk_PagosEcommerce.Location = New Point(Lnk_PagosEcommerce.Left, Lnk_PagosEcommerce.Top - 25)
            Lnk_OtrasFormasPago.Location = New Point(Lnk_OtrasFormasPago.Left, Lnk_OtrasFormasPago.Top - 25)

            If ConfigPOS.Modulos.ManejaSaldoAfavor Then
                Lnk_Anticipo.Location = New Point(Lnk_Anticipo.Left, Lnk_Anticipo.Top - 25)
                lnk_egresos.Location = New Point(lnk_egresos.Left, lnk_egresos.Top - 25)
                Lnk_Reintegros.Location = New Point(Lnk_Reintegros.Left, Lnk_Reintegros.Top - 25)
                Lnk_PaseaBoveda.Location = New Point(Lnk_PaseaBoveda.Left, Lnk_PaseaBoveda.Top - 25)
            Else
                ' The advance link is pushed only 2000 px right, not the 5000 px its label gets.
                ' The links below it rise two rows, like their boxes.
                Lnk_Anticipo.Location = New Point(Lnk_Anticipo.Left + 2000, Lnk_Anticipo.Top - 25)
                lnk_egresos.Location = New Point(lnk_egresos.Left, lnk_egresos.Top - 50)
                Lnk_Reintegros.Location = New Point(Lnk_Reintegros.Left, Lnk_Reintegros.Top - 50)
                Lnk_PaseaBoveda.Location = New Point(Lnk_PaseaBoveda.Left, Lnk_PaseaBoveda.Top - 50)
            End If

            ' The change-row links rise one row, matching Txt_Vuelto* and Lbl_Vuelto*.
            Lnk_VueltoMerchant.Location = New Point(Lnk_VueltoMerchant.Left, Lnk_VueltoMerchant.Top - 25)
            Lnk_VueltoPagoM.Location = New Point(Lnk_VueltoPagoM.Left, Lnk_VueltoPagoM.Top - 25)
            Lnk_VueltoTranf.Location = New Point(Lnk_VueltoTranf.Left, Lnk_VueltoTranf.Top - 25)
            Lnk_VueltoTransfOM.Location = New Point(Lnk_VueltoTransfOM.Left, Lnk_VueltoTransfOM.Top - 25)
            Lnk_Sobrante.Location = New Point(Lnk_Sobrante.Left, Lnk_Sobrante.Top - 25)
            Lnk_Donaciones.Location = New Point(Lnk_Donaciones.Left, Lnk_Donaciones.Top - 25)

            ' The advance controls are hidden only after they are positioned. This must stay
            ' before the Panel1 count at the end, which reads Visible.
            If ConfigPOS.Modulos.ManejaSaldoAfavor = False Then
                Txt_Anticipo.Visible = False
                Txt_Anticipo1.Visible = False
                Txt_Anticipo2.Visible = False
                Lbl_Anticipos.Visible = False
                Lnk_Anticipo.Visible = False
            End If

            '#######################################################################
            If ConfigEmpresa.IGTF = False Then
                ' Without IGTF, its three boxes are hidden, disabled and pushed right by the same
                ' per-column offsets used for pesos (2000, 1700 and 1500 px); their Top is left
                ' unchanged. The IGTF label and link rise 50 px.
                Lbl_IGTF.Visible = False
                Txt_IGTF.Visible = False
                Txt_IGTF1.Visible = False
                Txt_IGTF2.Visible = False
                Lnk_IGTF.Visible = False

                Txt_IGTF.Enabled = False
                Txt_IGTF1.Enabled = False
                Txt_IGTF2.Enabled = False
                Lnk_IGTF.Enabled = False

                Txt_IGTF.Location = New Point(Txt_IGTF.Left + 2000, Txt_IGTF.Top)
                Txt_IGTF1.Location = New Point(Txt_IGTF1.Left + 1700, Txt_IGTF1.Top)
                Txt_IGTF2.Location = New Point(Txt_IGTF2.Left + 1500, Txt_IGTF2.Top)
                Lbl_IGTF.Location = New Point(Lbl_IGTF.Left, Lbl_IGTF.Top - 50)
                Lnk_IGTF.Location = New Point(Lnk_IGTF.Left, Lnk_IGTF.Top - 50)

                ' Other withholdings move up 50 px, two rows, or 75 px when advances are hidden too.
                Dim Subida As Integer = If(ConfigPOS.Modulos.ManejaSaldoAfavor, 50, 75)
                ' Example with advances off: a row at Top 500 ends at Top 425, which takes up the
                ' space of the three hidden rows (pesos, advance and IGTF).
                Txt_OtrasRetenciones.Location = New Point(Txt_OtrasRetenciones.Left, Txt_OtrasRetenciones.Top - Subida)
                Txt_OtrasRetenciones1.Location = New Point(Txt_OtrasRetenciones1.Left, Txt_OtrasRetenciones1.Top - Subida)
                Txt_OtrasRetenciones2.Location = New Point(Txt_OtrasRetenciones2.Left, Txt_OtrasRetenciones2.Top - Subida)
                Lbl_OtrasRetenciones.Location = New Point(Lbl_OtrasRetenciones.Left, Lbl_OtrasRetenciones.Top - Subida)
                Lnk_OtrasRetenciones.Location = New Point(Lnk_OtrasRetenciones.Left, Lnk_OtrasRetenciones.Top - Subida)
            Else


                ' With IGTF shown, the IGTF row and the row below it take the same rise as the
                ' rows above them. That is 25 px when only pesos is hidden, and 50 px when the
                ' advance row is hidden too.
                If ConfigPOS.Modulos.ManejaSaldoAfavor Then
                    Txt_IGTF.Location = New Point(Txt_IGTF.Left, Txt_IGTF.Top - 25)
                    Txt_IGTF1.Location = New Point(Txt_IGTF1.Left, Txt_IGTF1.Top - 25)
                    Txt_IGTF2.Location = New Point(Txt_IGTF2.Left, Txt_IGTF2.Top - 25)
                    Lbl_IGTF.Location = New Point(Lbl_IGTF.Left, Lbl_IGTF.Top - 25)
                    Lnk_IGTF.Location = New Point(Lnk_IGTF.Left, Lnk_IGTF.Top - 25)

                    Txt_OtrasRetenciones.Location = New Point(Txt_OtrasRetenciones.Left, Txt_OtrasRetenciones.Top - 25)
                    Txt_OtrasRetenciones1.Location = New Point(Txt_OtrasRetenciones1.Left, Txt_OtrasRetenciones1.Top - 25)
                    Txt_OtrasRetenciones2.Location = New Point(Txt_OtrasRetenciones2.Left, Txt_OtrasRetenciones2.Top - 25)
                    Lbl_OtrasRetenciones.Location = New Point(Lbl_OtrasRetenciones.Left, Lbl_OtrasRetenciones.Top - 25)
                    Lnk_OtrasRetenciones.Location = New Point(Lnk_OtrasRetenciones.Left, Lnk_OtrasRetenciones.Top - 25)
                Else
                    ' Example: Lbl_IGTF at Top 450 with advances off ends at Top 400.
                    Txt_IGTF.Location = New Point(Txt_IGTF.Left, Txt_IGTF.Top - 50)
                    Txt_IGTF1.Location = New Point(Txt_IGTF1.Left, Txt_IGTF1.Top - 50)
                    Txt_IGTF2.Location = New Point(Txt_IGTF2.Left, Txt_IGTF2.Top - 50)
                    Lbl_IGTF.Location = New Point(Lbl_IGTF.Left, Lbl_IGTF.Top - 50)
                    Lnk_IGTF.Location = New Point(Lnk_IGTF.Left, Lnk_IGTF.Top - 50)

                    Txt_OtrasRetenciones.Location = New Point(Txt_OtrasRetenciones.Left, Txt_OtrasRetenciones.Top - 50)
                    Txt_OtrasRetenciones1.Location = New Point(Txt_OtrasRetenciones1.Left, Txt_OtrasRetenciones1.Top - 50)
                    Txt_OtrasRetenciones2.Location = New Point(Txt_OtrasRetenciones2.Left, Txt_OtrasRetenciones2.Top - 50)
                    Lbl_OtrasRetenciones.Location = New Point(Lbl_OtrasRetenciones.Left, Lbl_OtrasRetenciones.Top - 50)
                    Lnk_OtrasRetenciones.Location = New Point(Lnk_OtrasRetenciones.Left, Lnk_OtrasRetenciones.Top - 50)
                End If


            End If
            '#######################################################################


        Else


            ' With pesos shown, only the advance row can drop out above IGTF. Here the advance
            ' controls rise with the rest instead of being pushed right. Each of the rows after it
            ' rises a single 25 px row, so the rows keep their designer order.
            If ConfigPOS.Modulos.ManejaSaldoAfavor = False Then
                Txt_Anticipo.Visible = False
                Txt_Anticipo1.Visible = False
                Txt_Anticipo2.Visible = False
                Lbl_Anticipos.Visible = False
                Lnk_Anticipo.Visible = False

                Txt_Anticipo.Location = New Point(Txt_Anticipo.Left, Txt_Anticipo.Top - 25)
                Txt_Egresos.Location = New Point(Txt_Egresos.Left, Txt_Egresos.Top - 25)
                Txt_Reintegros.Location = New Point(Txt_Reintegros.Left, Txt_Reintegros.Top - 25)
                Txt_PaseBoveda.Location = New Point(Txt_PaseBoveda.Left, Txt_PaseBoveda.Top - 25)
                Txt_Anticipo1.Location = New Point(Txt_Anticipo1.Left, Txt_Anticipo1.Top - 25)
                Txt_Egresos1.Location = New Point(Txt_Egresos1.Left, Txt_Egresos1.Top - 25)
                Txt_Reintegros1.Location = New Point(Txt_Reintegros1.Left, Txt_Reintegros1.Top - 25)
                Txt_PaseBoveda1.Location = New Point(Txt_PaseBoveda1.Left, Txt_PaseBoveda1.Top - 25)
                Txt_Anticipo2.Location = New Point(Txt_Anticipo2.Left, Txt_Anticipo2.Top - 25)
                Txt_Egresos2.Location = New Point(Txt_Egresos2.Left, Txt_Egresos2.Top - 25)
                Txt_Reintegros2.Location = New Point(Txt_Reintegros2.Left, Txt_Reintegros2.Top - 25)
                Txt_PaseBoveda2.Location = New Point(Txt_PaseBoveda2.Left, Txt_PaseBoveda2.Top - 25)
                Lbl_Anticipos.Location = New Point(Lbl_Anticipos.Left, Lbl_Anticipos.Top - 25)
                Lbl_Egresos.Location = New Point(Lbl_Egresos.Left, Lbl_Egresos.Top - 25)
                Lbl_Reintegros.Location = New Point(Lbl_Reintegros.Left, Lbl_Reintegros.Top - 25)
                Lbl_PaseABoveda.Location = New Point(Lbl_PaseABoveda.Left, Lbl_PaseABoveda.Top - 25)
                Lnk_Anticipo.Location = New Point(Lnk_Anticipo.Left, Lnk_Anticipo.Top - 25)
                lnk_egresos.Location = New Point(lnk_egresos.Left, lnk_egresos.Top - 25)
                Lnk_Reintegros.Location = New Point(Lnk_Reintegros.Left, Lnk_Reintegros.Top - 25)
                Lnk_PaseaBoveda.Location = New Point(Lnk_PaseaBoveda.Left, Lnk_PaseaBoveda.Top - 25)
            End If

            ' With IGTF off and pesos shown, the IGTF boxes are pushed right as in the other
            ' branch. The IGTF label and link move up one row; the other-withholdings row moves
            ' up one row, or two when advances are hidden too.
            If ConfigEmpresa.IGTF = False Then
                Lbl_IGTF.Visible = False
                Txt_IGTF.Visible = False
                Txt_IGTF1.Visible = False
                Txt_IGTF2.Visible = False
                Lnk_IGTF.Visible = False

                Txt_IGTF.Enabled = False
                Txt_IGTF1.Enabled = False
                Txt_IGTF2.Enabled = False
                Lnk_IGTF.Enabled = False

                Txt_IGTF.Location = New Point(Txt_IGTF.Left + 2000, Txt_IGTF.Top)
                Txt_IGTF1.Location = New Point(Txt_IGTF1.Left + 1700, Txt_IGTF1.Top)
                Txt_IGTF2.Location = New Point(Txt_IGTF2.Left + 1500, Txt_IGTF2.Top)
                Lbl_IGTF.Location = New Point(Lbl_IGTF.Left, Lbl_IGTF.Top - 25)
                Lnk_IGTF.Location = New Point(Lnk_IGTF.Left, Lnk_IGTF.Top - 25)

                Dim Subida As Integer = If(ConfigPOS.Modulos.ManejaSaldoAfavor, 25, 50)
                Txt_OtrasRetenciones.Location = New Point(Txt_OtrasRetenciones.Left, Txt_OtrasRetenciones.Top - Subida)
                Txt_OtrasRetenciones1.Location = New Point(Txt_OtrasRetenciones1.Left, Txt_OtrasRetenciones1.Top - Subida)
                Txt_OtrasRetenciones2.Location = New Point(Txt_OtrasRetenciones2.Left, Txt_OtrasRetenciones2.Top - Subida)
                Lbl_OtrasRetenciones.Location = New Point(Lbl_OtrasRetenciones.Left, Lbl_OtrasRetenciones.Top - Subida)
                Lnk_OtrasRetenciones.Location = New Point(Lnk_OtrasRetenciones.Left, Lnk_OtrasRetenciones.Top - Subida)
            Else

                ' With IGTF shown, its row and Txt_OtrasRetenciones rise one row only when the
                ' advance row above them was removed. With advances on, nothing above them
                ' changed, so they stay where the designer put them.
                If ConfigPOS.Modulos.ManejaSaldoAfavor = False Then
                    Txt_IGTF.Location = New Point(Txt_IGTF.Left, Txt_IGTF.Top - 25)
                    Txt_IGTF1.Location = New Point(Txt_IGTF1.Left, Txt_IGTF1.Top - 25)
                    Txt_IGTF2.Location = New Point(Txt_IGTF2.Left, Txt_IGTF2.Top - 25)
                    Lbl_IGTF.Location = New Point(Lbl_IGTF.Left, Lbl_IGTF.Top - 25)
                    Lnk_IGTF.Location = New Point(Lnk_IGTF.Left, Lnk_IGTF.Top - 25)

                    Txt_OtrasRetenciones.Location = New Point(Txt_OtrasRetenciones.Left, Txt_OtrasRetenciones.Top - 25)
                    Txt_OtrasRetenciones1.Location = New Point(Txt_OtrasRetenciones1.Left, Txt_OtrasRetenciones1.Top - 25)
                    Txt_OtrasRetenciones2.Location = New Point(Txt_OtrasRetenciones2.Left, Txt_OtrasRetenciones2.Top - 25)
                    Lbl_OtrasRetenciones.Location = New Point(Lbl_OtrasRetenciones.Left, Lbl_OtrasRetenciones.Top - 25)
                    Lnk_OtrasRetenciones.Location = New Point(Lnk_OtrasRetenciones.Left, Lnk_OtrasRetenciones.Top - 25)
                End If

            End If

        End If


        ' Estimates the row count as the number of visible text boxes in Panel1 divided by three,
        ' one per column. The quotient is a Double and CInt rounds it to the nearest integer, with
        ' halves going to even; for example, 61 boxes give 20 rows. In WinForms, Visible reads
        ' False while any parent is hidden, so the result depends on the form's state when this
        ' runs.
        Dim cantidadFilas As Integer = CInt(Panel1.Controls.OfType(Of TextBox).Where(Function(Txts) Txts.Visible = True).Select(Function(Txts) Txts.Name).Count / 3)

        Dim sumaAltoCamposTexto As Integer
        ' Adds up each visible box's height divided by three, which approximates the height of one
        ' column. Example: 60 boxes of 20 px give 60 × 20 / 3 = 400. With 20 rows, the target
        ' panel height is then 400 + 20 + 10 = 430 px.
        sumaAltoCamposTexto = CInt((From c As TextBox In Panel1.Controls.OfType(Of TextBox).Where(Function(Txts) Txts.Visible = True).Select(Function(Txts) Txts) Select c.Height / 3).Sum)

        '3As' =  Es el espacio que queda libre entre todas las filas

        If pantalla.Bounds.Size.Height > 768 Then
            ' On screens taller than 768 px, the panel is resized only when the content needs at
            ' most 514 px. Taller content keeps the designer height. Within that limit the panel
            ' may grow or shrink, and MaximumSize pins it at the new height.
            If sumaAltoCamposTexto + cantidadFilas + 10 > 514 Then
                'Nada que ajustar
            Else
                Dim tamanago As New Size
                ' Only the height changes. The width goes through a string conversion and comes
                ' back as the same integer.
                tamanago.Width = CInt(Panel1.Bounds.Width.ToString)
                tamanago.Height = sumaAltoCamposTexto + cantidadFilas + 10
                Panel1.Size = tamanago
                Panel1.MaximumSize = tamanago
            End If
        Else
            ' On screens of 768 px or less, the panel is only ever shrunk, to the computed height.
            ' Content that needs more than the current panel height leaves the panel as designed.
            If (sumaAltoCamposTexto + cantidadFilas + 10) < Panel1.Size.Height Then
                Dim tamanago As New Size
                tamanago.Width = CInt(Panel1.Bounds.Width.ToString)
                tamanago.Height = sumaAltoCamposTexto + cantidadFilas + 10
                Panel1.Size = tamanago
                Panel1.MaximumSize = tamanago
            End If

        End If

        ' On taller screens, the form height becomes the panel height plus a fixed 326 px. Setting
        ' maximum, minimum and current size to the same value locks it. Example: a 430 px panel
        ' gives a 756 px form.
        If pantalla.Bounds.Size.Height > 768 Then

            Dim tamanago As Size = Panel1.Size
            Me.MaximumSize = New Size(Me.Width, tamanago.Height + 326)
            Me.MinimumSize = New Size(Me.Width, tamanago.Height + 326)
            Me.Size = New Size(Me.Width, tamanago.Height + 326)

        End If

        '###################################################################

        Txt_SubTotalArqueoT.Location = New Point(Txt_SubTotalArqueoT.Left, Panel1.Bottom + 3)
        ' The subtotal boxes sit 3 px under the resized panel, and each later row is placed from
        ' the Bottom of a control just moved. These steps must therefore follow the panel and form
        ' resizing and keep their order. Txt_cierre is stacked under the theoretical-total column.
        Txt_SubTotalArqueo1.Location = New Point(Txt_SubTotalArqueo1.Left, Panel1.Bottom + 3)
        Txt_SubTotalArqueo2.Location = New Point(Txt_SubTotalArqueo2.Left, Panel1.Bottom + 3)
        Txt_TotalArqueoTeorico.Location = New Point(Txt_TotalArqueoTeorico.Left, Txt_SubTotalArqueoT.Bottom + 2)
        Txt_TotalArqueo1.Location = New Point(Txt_TotalArqueo1.Left, Txt_SubTotalArqueo1.Bottom + 2)
        Txt_TotalArqueo2.Location = New Point(Txt_TotalArqueo2.Left, Txt_SubTotalArqueo2.Bottom + 2)
        Txt_cierre.Location = New Point(Txt_cierre.Left, Txt_TotalArqueoTeorico.Bottom + 2)
        ' The labels use 8 px gaps between rows, not the 2 px used between boxes, so Lbl_Total
        ' sits below Lbl_SubTotal's Bottom plus 8.
        Lbl_SubTotal.Location = New Point(Lbl_SubTotal.Left, Panel1.Bottom + 3)
        Lbl_Total.Location = New Point(Lbl_Total.Left, Lbl_SubTotal.Bottom + 8)
        Lbl_Cierre.Location = New Point(Lbl_Cierre.Left, Lbl_Total.Bottom + 8)
        ' Label1 and Label2 take the closing label's Top, so they line up on the last row under
        ' the panel.
        Label1.Location = New Point(Label1.Left, Lbl_Cierre.Top)
        Label2.Location = New Point(Label2.Left, Lbl_Cierre.Top)

    End Sub

End Class
