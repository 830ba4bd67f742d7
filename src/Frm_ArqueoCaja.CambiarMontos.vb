' Refreshes the cash-count form's displayed amounts from the single closing row held in
' DataArqueo's "CIERRE" table. CambiarMontos reads columns of row 0, passes each value through
' CalculoMontosOM and writes the result, formatted with two decimals, into the matching text box.
' Most payment kinds come as three columns, named with no suffix, "1" and "2", and each lands in
' the text box with the same suffix; a few amounts are single or paired columns. The method only
' writes to the screen and leaves DataArqueo unchanged, so the boxes show the row as it stood when
' the call was made.
Imports System.Data.SqlClient
Imports KLK_ComponentesVisuales
Imports InterconectadosLib
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Imports GReaderApi

Partial Public Class Frm_ArqueoCaja
    Inherits System.Windows.Forms.Form

#Region "VARIABLES"

#End Region

#Region "FUNCIONES"

#End Region

#Region "CODIGO"
#Region "VIEJO"
    ''' <summary>
    ''' Overwrites every listed text box in one pass, replacing any text already in them. DataArqueo
    ''' must hold a "CIERRE" table with at least one row and every column named below. If the table
    ''' is absent, Tables returns Nothing and the first line throws a NullReferenceException. If the
    ''' table has no rows, Rows(0) throws an IndexOutOfRangeException. If a column is absent, Item
    ''' throws an ArgumentException. In each case the boxes before the failing line are already
    ''' updated and those after it are untouched.
    ''' </summary>
    Private Sub CambiarMontos()
        ' Each line takes the same path: the raw Object from the row goes to CalculoMontosOM, and
        ' FormatNumber turns its result into text with exactly two decimals, grouped by the
        ' current culture. For example, a result of 1234.5 shows as "1,234.50" under an en-US
        ' culture.
        Txt_Efectivo.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Efectivo")), 2)
        Txt_Efectivo1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Efectivo1")), 2)
        Txt_Efectivo2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Efectivo2")), 2)

        ' Dollar, euro and peso rows follow the same three-column pattern as cash. No currency
        ' conversion happens in this method; any conversion is whatever CalculoMontosOM applies.
        Txt_Dolares.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Dolares")), 2)
        Txt_Dolares1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Dolares1")), 2)
        Txt_Dolares2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Dolares2")), 2)

        Txt_Euros.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Euros")), 2)
        Txt_Euros1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Euros1")), 2)
        Txt_Euros2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Euros2")), 2)

        Txt_Pesos.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Pesos")), 2)
        Txt_Pesos1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Pesos1")), 2)
        Txt_Pesos2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Pesos2")), 2)

        Txt_TarjDebito.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Debito")), 2)
        Txt_TarjDebito1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Debito1")), 2)
        Txt_TarjDebito2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Debito2")), 2)

        Txt_TarjCredito.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Credito")), 2)
        Txt_TarjCredito1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Credito1")), 2)
        Txt_TarjCredito2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Credito2")), 2)

        Txt_TarjetaUSD.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TarjetaUSD")), 2)
        Txt_TarjetaUSD1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TarjetaUSD1")), 2)
        Txt_TarjetaUSD2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TarjetaUSD2")), 2)

        Txt_Transferencia.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Transferencia")), 2)
        Txt_Transferencia1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Transferencia1")), 2)
        Txt_Transferencia2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Transferencia2")), 2)

        Txt_TransferenciaUSD.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TransferenciaUSD")), 2)
        Txt_TransferenciaUSD1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TransferenciaUSD1")), 2)
        Txt_TransferenciaUSD2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TransferenciaUSD2")), 2)

        ' Control names and column names do not always match. Txt_Merchant reads "TotalMerchant"
        ' and Txt_Megasoft reads "TotalMegaSoft"; further down, Txt_NotaCredito reads "NC" and
        ' Txt_PaseBoveda reads "PaseaBoveda". When adding a row, copy the column name from the
        ' table, not from the control.
        Txt_Merchant.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalMerchant")), 2)
        Txt_Merchant1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalMerchant1")), 2)
        Txt_Merchant2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalMerchant2")), 2)

        Txt_Megasoft.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalMegaSoft")), 2)
        Txt_Megasoft1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalMegaSoft1")), 2)
        Txt_Megasoft2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalMegaSoft2")), 2)

        Txt_PagoMovil.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalPagoMovil")), 2)
        Txt_PagoMovil1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalPagoMovil1")), 2)
        Txt_PagoMovil2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalPagoMovil2")), 2)

        Txt_Cashea.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalCashea")), 2)
        Txt_Cashea1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalCashea1")), 2)
        Txt_Cashea2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalCashea2")), 2)

        Txt_GiftCard.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalGiftCard")), 2)
        Txt_GiftCard1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalGiftCard1")), 2)
        Txt_GiftCard2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalGiftCard2")), 2)

        Txt_PagoNotaCred.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalPagoNotaCredito")), 2)
        Txt_PagoNotaCred1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalPagoNotaCredito1")), 2)
        Txt_PagoNotaCred2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalPagoNotaCredito2")), 2)

        Txt_NotaCredito.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("NC")), 2)
        ' The lowercase txt_nc1 and txt_nc2, and later txt_fc and txt_ret, are the suffixed
        ' partners of their capitalised base boxes. Visual Basic resolves identifiers without
        ' regard to case, so only the spelling of the name matters.
        txt_nc1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("NC1")), 2)
        txt_nc2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("NC2")), 2)

        Txt_FactCredito.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalFacturaCredito")), 2)
        txt_fc1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalFacturaCredito1")), 2)
        txt_fc2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalFacturaCredito2")), 2)

        Txt_Retenciones.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Retenciones")), 2)
        txt_ret1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Retenciones1")), 2)
        txt_ret2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Retenciones2")), 2)

        Txt_Egresos.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Egresos")), 2)
        Txt_Egresos1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Egresos1")), 2)
        Txt_Egresos2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Egresos2")), 2)

        Txt_PaseBoveda.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("PaseaBoveda")), 2)
        Txt_PaseBoveda1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("PaseaBoveda1")), 2)
        Txt_PaseBoveda2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("PaseaBoveda2")), 2)

        ' The IGTF column is read twice: as is for the first box, and multiplied by -1 for the
        ' third. The multiplication is applied to the raw Object value before CalculoMontosOM
        ' receives it.
        Txt_IGTF.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("IGTF")), 2)
        ' IGTF has a single column: it has no counted amount, and its difference is the amount
        ' negated, as CargarMontosparaArqueo shows it.
        Txt_IGTF1.Text = FormatNumber(CalculoMontosOM(0), 2)
        Txt_IGTF2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("IGTF") * -1), 2)

        ' The subtotal boxes are filled straight from the "Total" columns rather than summed from
        ' the boxes above. They therefore agree with those boxes only as far as the stored totals
        ' do.
        Txt_SubTotalArqueoT.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Total")), 2)
        Txt_SubTotalArqueo1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Total1")), 2)
        Txt_SubTotalArqueo2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Total2")), 2)

        ' The closing total is a single column, so it has no suffixed boxes.
        Txt_cierre.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalCierre")), 2)

        ' The change amounts, the surplus and the opening fund (read from "FondoDeCaja") are
        ' single values with no suffixed counterparts.
        Txt_VueltoEfectivo.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("VueltoEfectivo")), 2)
        Txt_VueltoEfectivoUSD.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("VueltoEfectivoUSD")), 2)
        Txt_VueltoEfectivoEUR.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("VueltoEfectivoEUR")), 2)
        Txt_VueltoEfectivoCOP.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("VueltoEfectivoCOP")), 2)
        Txt_VueltoPagoMovil.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("VueltoPagoMovil")), 2)
        Txt_VueltoMerchant.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("VueltoMerchant")), 2)
        Txt_VueltoTransferencia.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("VueltoTransferencia")), 2)
        Txt_VueltoTransferenciaOM.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("VueltoTransferenciaOM")), 2)
        Txt_Sobrante.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Sobrante")), 2)
        Txt_MontoApertura.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("FondoDeCaja")), 2)
        ' Unlike its neighbours, this box is fed from the form's MontoReintegroDifNotaCredito
        ' member rather than from the row. It shows whatever that member held when CambiarMontos
        ' ran, so it does not follow changes made only to the table.
        Txt_ReiPagoNC.Text = FormatNumber(CalculoMontosOM(MontoReintegroDifNotaCredito), 2)

        'TRANSFERENCIAS EN EUROS Y PESOS
        Txt_transEUROS.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TransferenciaEuros")), 2)
        ' Euro and peso transfers come in two columns, the base and "1". There is no "2" column or
        ' box for either.
        Txt_transEUROS1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TransferenciaEuros1")), 2)
        Txt_transPESOS.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TransferenciaPesos")), 2)
        Txt_transPESOS1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TransferenciaPesos1")), 2)
        'Anticipos
        Txt_Anticipo.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalAnticipos")), 2)
        ' Advances and, below them, refunds return to the three-column pattern.
        Txt_Anticipo1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalAnticipos1")), 2)
        Txt_Anticipo2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalAnticipos2")), 2)
        'Reintegro
        Txt_Reintegros.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalReintegros")), 2)
        Txt_Reintegros1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalReintegros1")), 2)
        Txt_Reintegros2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalReintegros2")), 2)
        'Facturas de Contado Cobradas
        Txt_CobradoFacturasContado.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalFacturaContado")), 2)
        ' Other retentions use three columns, while the paid cash invoices box just above has only
        ' one.
        Txt_OtrasRetenciones.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("OtrasRetenciones")), 2)
        Txt_OtrasRetenciones1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("OtrasRetenciones1")), 2)
        Txt_OtrasRetenciones2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("OtrasRetenciones2")), 2)

        ' The wallet, coupon, loyalty-points, corporate-benefit, e-commerce, other-methods and
        ' BioPago rows all use the three-column pattern. A new payment kind shown the same way
        ' needs three matching columns in "CIERRE" and three boxes.
        Txt_Wallet.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalWallet")), 2)
        Txt_Wallet1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalWallet1")), 2)
        Txt_Wallet2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalWallet2")), 2)

        Txt_Cupon.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalCupon")), 2)
        Txt_Cupon1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalCupon1")), 2)
        Txt_Cupon2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalCupon2")), 2)

        Txt_PagoPtosFidelidad.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalPagoPtosFidelidad")), 2)
        Txt_PagoPtosFidelidad1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalPagoPtosFidelidad1")), 2)
        Txt_PagoPtosFidelidad2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalPagoPtosFidelidad2")), 2)

        Txt_BeneficioCorporativo.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalBeneficioCorp")), 2)
        Txt_BeneficioCorporativo1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalBeneficioCorp1")), 2)
        Txt_BeneficioCorporativo2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalBeneficioCorp2")), 2)

        Txt_PagosEcommerce.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalPagoEcommerce")), 2)
        Txt_PagosEcommerce1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalPagoEcommerce1")), 2)
        Txt_PagosEcommerce2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalPagoEcommerce2")), 2)

        Txt_OtrasFormasPago.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalOtrasFormasPago")), 2)
        Txt_OtrasFormasPago1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalOtrasFormasPago1")), 2)
        Txt_OtrasFormasPago2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalOtrasFormasPago2")), 2)

        Txt_BioPago.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalBioPago")), 2)
        Txt_BioPago1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalBioPago1")), 2)
        Txt_BioPago2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalBioPago2")), 2)

        ' Donations end the method as a single value. Nothing after this line recomputes or checks
        ' the totals shown above, so the screen reflects the row's stored figures as they are.
        Txt_Donaciones.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0).Item("Donaciones")), 2)
    End Sub
#End Region

#End Region

End Class
