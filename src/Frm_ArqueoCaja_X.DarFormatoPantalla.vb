' Lays out the cash-count form at run time so that it shows only the payment rows the
' configuration enables. It then fits Panel1 and, on tall screens, the window to what remains.
' Three flags drive the layout: the COP interface setting, the saldo-a-favor (anticipo) module and
' the company IGTF setting. A removed row is hidden and, in most branches, pushed far to the
' right. Each row below it moves up 25 pixels for every row removed above it. The panel height
' comes from counting the visible text boxes, and the subtotal, total and closing rows are then
' stacked under the panel's new bottom edge.
Imports System.Drawing.Printing
Imports System.Math
Imports EVSAZA.Globales
Imports System.Net.Mail
Imports MailKit.Net.Smtp
Imports MimeKit
Imports CrystalDecisions.CrystalReports.Engine
Imports KLK_ComponentesVisuales
Imports System.Management
Imports GReaderApi
Imports BarcodeStandard
Imports InterconectadosLib
Imports System.Linq
Imports System.Drawing
Imports System.Runtime.Serialization.Formatters.Binary
Imports Newtonsoft.Json
Imports ConenctorFEL_NORVALOR.Konecta



Partial Public Class Frm_ArqueoCaja_X
    Inherits Form


    ''' <summary>
    ''' Every move here is relative to the control's current Left and Top, so this must run after
    ''' the designer layout is in place, and a second call would shift everything again. A row is a
    ''' triple of text boxes (base, 1 and 2 columns) plus a label and a link. Each branch moves all
    ''' parts of a row by the same amount so they stay aligned.
    ''' </summary>
    Private Sub DarFormatoPantalla()
        'Proceso que me da el tamaño mas ajustado al texto en la pantalla de forma automatica
        Dim pantallaGrande As Screen = Screen.PrimaryScreen
        'Renombrar "Pago con Anticipo" si el cliente maneja el pago con Saldo Anticipado
        If ConfigPOS.Modulos.ManejaSaldoAfavor = True Then
            Lbl_PagoNC.Text = "Pago con Anticipo"
        End If

        ' When COP is false the pesos row is removed and the whole grid below it shifts up. When
        ' it is true, only the anticipo and IGTF rows can be removed.
        Dim COP As Boolean = ConfigPOS.Interfaces.VisibleCOP

        If COP = False Then

            ' The pesos boxes and link are disabled as well as hidden, so they can't take focus or
            ' input. They also drop out of the visible-box count used for the panel height.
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

            Txt_Efectivo.Location = New Point(Txt_Efectivo.Left, Txt_Efectivo.Top)
            Txt_Dolares.Location = New Point(Txt_Dolares.Left, Txt_Dolares.Top)
            Txt_Euros.Location = New Point(Txt_Euros.Left, Txt_Euros.Top)
            ' The pesos box is pushed 2000 pixels right instead of being removed. The column 1 and
            ' column 2 pesos boxes below use 1700 and 1500, and the pesos label and link use 5000.
            Txt_Pesos.Location = New Point(Txt_Pesos.Left + 2000, Txt_Pesos.Top)
            ' Every payment row after pesos moves up 25, one row step, to close the gap the pesos
            ' row leaves. For example, a debit box at Top 100 ends at Top 75.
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
            ' Without saldo a favor the anticipo row is also removed. Its box moves up 25 and
            ' right like pesos, while egresos, reintegros and pase a bóveda below it climb 50 to
            ' close both gaps. Columns 1 and 2, the labels and the links repeat this pattern.
            If ConfigPOS.Modulos.ManejaSaldoAfavor = True Then
                Txt_Anticipo.Location = New Point(Txt_Anticipo.Left, Txt_Anticipo.Top - 25)
                Txt_Egresos.Location = New Point(Txt_Egresos.Left, Txt_Egresos.Top - 25)
                Txt_Reintegros.Location = New Point(Txt_Reintegros.Left, Txt_Reintegros.Top - 25)
                Txt_PaseBoveda.Location = New Point(Txt_PaseBoveda.Left, Txt_PaseBoveda.Top - 25)
            Else
                Txt_Anticipo.Location = New Point(Txt_Anticipo.Left + 2000, Txt_Anticipo.Top - 25)
                Txt_Egresos.Location = New Point(Txt_Egresos.Left, Txt_Egresos.Top - 50)
                Txt_Reintegros.Location = New Point(Txt_Reintegros.Left, Txt_Reintegros.Top - 50)
                Txt_PaseBoveda.Location = New Point(Txt_PaseBoveda.Left, Txt_PaseBoveda.Top - 50)
            End If

            ' Column 1 repeats the base column's moves, except that its pesos box is pushed 1700
            ' instead of 2000.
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
            If ConfigPOS.Modulos.ManejaSaldoAfavor = True Then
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

            ' Column 2 repeats the same moves with a 1500-pixel push for its pesos box, so all
            ' three columns keep the same vertical steps.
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
            If ConfigPOS.Modulos.ManejaSaldoAfavor = True Then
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

            ' The change (vuelto) block has its own COP box, pushed right by 1500. The change rows
            ' under it move up 25, like the payment rows, to fill the space.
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

            ' Labels follow their text boxes row for row, so each caption stays beside its three
            ' amounts. The pesos label is pushed 5000 to the right.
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
            If ConfigPOS.Modulos.ManejaSaldoAfavor = True Then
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
            ' Change-block labels rise 25 with their boxes. The pesos change label was only hidden
            ' above and keeps its place.
            Lbl_VueltoTransf.Location = New Point(Lbl_VueltoTransf.Left, Lbl_VueltoTransf.Top - 25)
            Lbl_VueltoTransfOM.Location = New Point(Lbl_VueltoTransfOM.Left, Lbl_VueltoTransfOM.Top - 25)
            Lbl_VueltoPagoMovil.Location = New Point(Lbl_VueltoPagoMovil.Left, Lbl_VueltoPagoMovil.Top - 25)
            Lbl_VueltoMerchant.Location = New Point(Lbl_VueltoMerchant.Left, Lbl_VueltoMerchant.Top - 25)
            Lbl_Sobrantes.Location = New Point(Lbl_Sobrantes.Left, Lbl_Sobrantes.Top - 25)
            Lbl_Donaciones.Location = New Point(Lbl_Donaciones.Left, Lbl_Donaciones.Top - 25)

            ' Links take the same vertical shifts as the labels and boxes of their rows, so a
            ' clicked link still sits on the row it refers to.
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
            lnk_pagoMovil.Location = New Point(lnk_pagoMovil.Left, lnk_pagoMovil.Top - 25)
            Lnk_BioPago.Location = New Point(Lnk_BioPago.Left, Lnk_BioPago.Top - 25)
            Lnk_Cashea.Location = New Point(Lnk_Cashea.Left, Lnk_Cashea.Top - 25)
            Lnk_GiftCard.Location = New Point(Lnk_GiftCard.Left, Lnk_GiftCard.Top - 25)
            Lnk_Wallet.Location = New Point(Lnk_Wallet.Left, Lnk_Wallet.Top - 25)
            Lnk_Cupon.Location = New Point(Lnk_Cupon.Left, Lnk_Cupon.Top - 25)
            Lnk_PagoPtosFidelidad.Location = New Point(Lnk_PagoPtosFidelidad.Left, Lnk_PagoPtosFidelidad.Top - 25)
            Lnk_BeneficioCorporativo.Location = New Point(Lnk_BeneficioCorporativo.Left, Lnk_BeneficioCorporativo.Top - 25)
            Lnk_PagosEcommerce.Location = New Point(Lnk_PagosEcommerce.Left, Lnk_PagosEcommerce.Top - 25)
            Lnk_OtrasFormasPago.Location = New Point(Lnk_OtrasFormasPago.Left, Lnk_OtrasFormasPago.Top - 25)
            lnk_pcnc.Location = New Point(lnk_pcnc.Left, lnk_pcnc.Top - 25)
            If ConfigPOS.Modulos.ManejaSaldoAfavor = True Then
                Lnk_Anticipo.Location = New Point(Lnk_Anticipo.Left, Lnk_Anticipo.Top - 25)
                lnk_egresos.Location = New Point(lnk_egresos.Left, lnk_egresos.Top - 25)
                Lnk_Reintegros.Location = New Point(Lnk_Reintegros.Left, Lnk_Reintegros.Top - 25)
                Lnk_PaseaBoveda.Location = New Point(Lnk_PaseaBoveda.Left, Lnk_PaseaBoveda.Top - 25)
            Else
                Lnk_Anticipo.Location = New Point(Lnk_Anticipo.Left + 2000, Lnk_Anticipo.Top - 25)
                lnk_egresos.Location = New Point(lnk_egresos.Left, lnk_egresos.Top - 50)
                Lnk_Reintegros.Location = New Point(Lnk_Reintegros.Left, Lnk_Reintegros.Top - 50)
                Lnk_PaseaBoveda.Location = New Point(Lnk_PaseaBoveda.Left, Lnk_PaseaBoveda.Top - 50)
            End If
            ' The change-block links move up 25 with their rows. The COP change link was hidden
            ' above and is not moved.
            Lnk_VueltoMerchant.Location = New Point(Lnk_VueltoMerchant.Left, Lnk_VueltoMerchant.Top - 25)
            Lnk_VueltoPagoM.Location = New Point(Lnk_VueltoPagoM.Left, Lnk_VueltoPagoM.Top - 25)
            Lnk_VueltoTranf.Location = New Point(Lnk_VueltoTranf.Left, Lnk_VueltoTranf.Top - 25)
            Lnk_VueltoTransfOM.Location = New Point(Lnk_VueltoTransfOM.Left, Lnk_VueltoTransfOM.Top - 25)
            Lnk_Sobrante.Location = New Point(Lnk_Sobrante.Left, Lnk_Sobrante.Top - 25)
            Lnk_Donaciones.Location = New Point(Lnk_Donaciones.Left, Lnk_Donaciones.Top - 25)

            ' The anticipo controls are hidden only after all moves, so until this point they were
            ' repositioned like any other row.
            If ConfigPOS.Modulos.ManejaSaldoAfavor = False Then
                Txt_Anticipo.Visible = False
                Txt_Anticipo1.Visible = False
                Txt_Anticipo2.Visible = False
                Lbl_Anticipos.Visible = False
                Lnk_Anticipo.Visible = False
            End If

            'Posicionamos y Ocultamos las retenciones
            If ConfigEmpresa.IGTF = False Then
                ' Without IGTF its boxes are hidden, disabled and pushed right. Its label, link
                ' and the other retention row move up 50, or 75 when the anticipo row is gone too.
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
                ' A retention row at Top 500 lands at 450 when anticipos are kept, or at 425 when
                ' they are not, because IGTF's boxes move right while the rows after them rise.
                Dim Subida As Integer = If(ConfigPOS.Modulos.ManejaSaldoAfavor, 50, 75)
                Lbl_IGTF.Location = New Point(Lbl_IGTF.Left, Lbl_IGTF.Top - Subida)
                Lnk_IGTF.Location = New Point(Lnk_IGTF.Left, Lnk_IGTF.Top - Subida)
                Txt_OtrasRetenciones.Location = New Point(Txt_OtrasRetenciones.Left, Txt_OtrasRetenciones.Top - Subida)
                Txt_OtrasRetenciones1.Location = New Point(Txt_OtrasRetenciones1.Left, Txt_OtrasRetenciones1.Top - Subida)
                Txt_OtrasRetenciones2.Location = New Point(Txt_OtrasRetenciones2.Left, Txt_OtrasRetenciones2.Top - Subida)
                Lbl_OtrasRetenciones.Location = New Point(Lbl_OtrasRetenciones.Left, Lbl_OtrasRetenciones.Top - Subida)
                Lnk_OtrasRetenciones.Location = New Point(Lnk_OtrasRetenciones.Left, Lnk_OtrasRetenciones.Top - Subida)
            Else
                'Recuperamos las posiciones originales de las retenciones si existen
                If ConfigPOS.Modulos.ManejaSaldoAfavor = True Then
                    ' With IGTF kept, its row and the other-retentions row just follow the rows
                    ' above them. They move up 25 for the pesos row, or 50 when the anticipo row
                    ' is gone too.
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

        Else

            ' With pesos shown, only a missing anticipo row changes the payment layout. In each
            ' column, and for labels and links, the anticipo row and the three rows below it rise
            ' 25. The anticipo controls stay in their column and are only hidden.
            If ConfigPOS.Modulos.ManejaSaldoAfavor = False Then

                'Ocultamos el Manejo de Pepal´s Si el Cliente no lo maneja En Parámetros Generales. 10/01/2023

                Txt_Anticipo.Visible = False
                Txt_Anticipo1.Visible = False
                Txt_Anticipo2.Visible = False
                Lbl_Anticipos.Visible = False
                Lnk_Anticipo.Visible = False

                ' Moving the hidden anticipo box up along with egresos keeps all four rows in
                ' step, so egresos takes the anticipo row's old slot.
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

            ' Without IGTF its boxes are hidden, disabled and pushed right. Its label, link and
            ' the other retention row move up 25, or 50 when the anticipo row is gone too.
            If ConfigEmpresa.IGTF = False Then
                ' por ahora voy a esconder el igtf
                Lbl_IGTF.Visible = False
                Txt_IGTF.Visible = False
                Txt_IGTF1.Visible = False
                Txt_IGTF2.Visible = False
                Lnk_IGTF.Visible = False
                Txt_IGTF.Enabled = False
                Txt_IGTF1.Enabled = False
                Txt_IGTF2.Enabled = False
                Lnk_IGTF.Enabled = False
                ' These are the same column-specific pushes used for pesos: 2000, 1700 and 1500
                ' pixels.
                Txt_IGTF.Location = New Point(Txt_IGTF.Left + 2000, Txt_IGTF.Top)
                Txt_IGTF1.Location = New Point(Txt_IGTF1.Left + 1700, Txt_IGTF1.Top)
                Txt_IGTF2.Location = New Point(Txt_IGTF2.Left + 1500, Txt_IGTF2.Top)
                ' A retention row at Top 500 ends at 475 with anticipos kept, or at 450 without
                ' them.
                Dim Subida As Integer = If(ConfigPOS.Modulos.ManejaSaldoAfavor, 25, 50)
                Lbl_IGTF.Location = New Point(Lbl_IGTF.Left, Lbl_IGTF.Top - Subida)
                Lnk_IGTF.Location = New Point(Lnk_IGTF.Left, Lnk_IGTF.Top - Subida)
                Txt_OtrasRetenciones.Location = New Point(Txt_OtrasRetenciones.Left, Txt_OtrasRetenciones.Top - Subida)
                Txt_OtrasRetenciones1.Location = New Point(Txt_OtrasRetenciones1.Left, Txt_OtrasRetenciones1.Top - Subida)
                Txt_OtrasRetenciones2.Location = New Point(Txt_OtrasRetenciones2.Left, Txt_OtrasRetenciones2.Top - Subida)
                Lbl_OtrasRetenciones.Location = New Point(Lbl_OtrasRetenciones.Left, Lbl_OtrasRetenciones.Top - Subida)
                Lnk_OtrasRetenciones.Location = New Point(Lnk_OtrasRetenciones.Left, Lnk_OtrasRetenciones.Top - Subida)
            Else
                'Recuperamos las posiciones originales de las retenciones si existen
                If ConfigPOS.Modulos.ManejaSaldoAfavor = False Then
                    ' With IGTF kept and anticipos on, nothing below the payment rows moves.
                    ' Without anticipos, both retention rows rise 25 to follow the egresos block
                    ' that moved up above them.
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

        ' Each visible row holds three text boxes, so dividing the visible TextBox count by 3
        ' gives the row count, and the Double result is rounded into the Integer. Only TextBoxes
        ' directly in Panel1.Controls are counted. In WinForms, Visible reads True only when the
        ' control's parents are visible too, so the count reflects the form's state at the moment
        ' this runs.
        Dim NumeroControles As Integer = (From Txts In Panel1.Controls.OfType(Of TextBox)()
                                          Where Txts.Visible = True
                                          Select Txts.Name).Count / 3

        ' Sums a third of each visible box's height, which is one box height per row when the
        ' three columns are equally tall. For example, 20 rows of 20-pixel boxes are 60 boxes,
        ' giving TamControles = 400 and NumeroControles = 20. The needed height is 400 + 20 + 10 =
        ' 430: one pixel per row plus 10.
        Dim TamControles As Integer = Aggregate Txts In From Txts In Panel1.Controls.OfType(Of TextBox)()
                                                        Where Txts.Visible = True
                                                        Select Txts
                                      Into Sum(Txts.Height / 3)

        ' On screens taller than 768 pixels the computed height is applied whenever it is at most
        ' 514, so the panel may grow or shrink. Above 514 the designer size stays. Setting
        ' MaximumSize too keeps later layout from stretching the panel past this height.
        If pantallaGrande.Bounds.Size.Height > 768 Then
            If (TamControles + NumeroControles + 10) <= 514 Then
                Dim Sz = New Size
                ' The width stays at the panel's current width; only the height is recomputed.
                Sz.Width = Panel1.Bounds.Width.ToString()
                Sz.Height = TamControles + NumeroControles + 10
                Panel1.Size = Sz
                Panel1.MaximumSize = Sz
            End If
        Else
            ' On screens 768 pixels tall or less the panel can only shrink, because the computed
            ' height is applied just when it is smaller than the current one. With 430 needed and
            ' a 480-pixel panel it becomes 430; with 520 needed it stays at 480.
            If (TamControles + NumeroControles + 10) < Panel1.Size.Height Then
                Dim Sc = New Size
                Sc.Width = Panel1.Bounds.Width.ToString()
                Sc.Height = TamControles + NumeroControles + 10
                Panel1.Size = Sc
                Panel1.MaximumSize = Sc
            End If

        End If

        ' On taller screens the window height is fixed at the panel height plus 326, and width is
        ' kept. Minimum, maximum and size are all equal, so the window can't be resized
        ' vertically. A 430-pixel panel gives a 756-pixel window.
        If pantallaGrande.Bounds.Size.Height > 768 Then
            Dim PanelS As Size = Panel1.Size
            MaximumSize = New Size(Width, PanelS.Height + 326)
            MinimumSize = New Size(Width, PanelS.Height + 326)
            Size = New Size(Width, PanelS.Height + 326)
        End If

        ' The totals block is placed from Panel1's new Bottom, so it must come after the resize
        ' above. Each subtotal box sits 3 pixels under the panel.
        Txt_SubTotalArqueoT.Location = New Point(Txt_SubTotalArqueoT.Left, Panel1.Bottom + 3)
        Txt_SubTotalArqueo1.Location = New Point(Txt_SubTotalArqueo1.Left, Panel1.Bottom + 3)
        Txt_SubTotalArqueo2.Location = New Point(Txt_SubTotalArqueo2.Left, Panel1.Bottom + 3)
        ' Each total box goes 2 pixels below its own column's subtotal and reads the Bottom set
        ' just above, so these lines depend on that order.
        Txt_TotalArqueoTeorico.Location = New Point(Txt_TotalArqueoTeorico.Left, Txt_SubTotalArqueoT.Bottom + 2)
        Txt_TotalArqueo1.Location = New Point(Txt_TotalArqueo1.Left, Txt_SubTotalArqueo1.Bottom + 2)
        Txt_TotalArqueo2.Location = New Point(Txt_TotalArqueo2.Left, Txt_SubTotalArqueo2.Bottom + 2)
        ' The closing box is stacked 2 pixels under the theoretical-total box only, so it follows
        ' that column.
        Txt_cierre.Location = New Point(Txt_cierre.Left, Txt_TotalArqueoTeorico.Bottom + 2)
        ' Captions stack with 8-pixel gaps: the subtotal caption at panel bottom plus 3, the total
        ' caption below it, and the closing caption below that.
        Lbl_SubTotal.Location = New Point(Lbl_SubTotal.Left, Panel1.Bottom + 3)
        Lbl_Total.Location = New Point(Lbl_Total.Left, Lbl_SubTotal.Bottom + 8)
        Lbl_Cierre.Location = New Point(Lbl_Cierre.Left, Lbl_Total.Bottom + 8)
        ' Label1 and Label2 take the closing caption's Top so they line up with that row wherever
        ' the panel height put it.
        Label1.Location = New Point(Label1.Left, Lbl_Cierre.Top)
        Label2.Location = New Point(Label2.Left, Lbl_Cierre.Top)
    End Sub

End Class
