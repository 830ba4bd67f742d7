' Copies the cash-count form's closing figures into a data row. PopulateCierreRow takes a DataRow
' from the caller and writes one column for each form value. Identifiers come from labels and the
' shared Globales settings, and amounts come from the form's text boxes. Almost every amount
' passes through a local converter that rounds it to whole units before storing, so those columns
' hold Decimals with no fractional part. The method only sets values: adding the row to its table
' or saving it is left to the caller, and the text boxes must already hold their final figures
' when it runs.
Partial Public Class Frm_ArqueoCaja
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills RowCIERRE in place and returns nothing, with Fecha becoming FechaCierre. Every column
    ''' name used here must exist in the row's table, because DataRow.Item throws on an unknown
    ''' name. Each value is also converted to its column's type on assignment. If any step throws,
    ''' the columns set before it keep their new values, since nothing is undone.
    ''' </summary>
    Private Sub PopulateCierreRow(ByVal RowCIERRE As DataRow, ByVal TasaCambio As Decimal, ByVal Fecha As Date)
        ' Turns a value into a whole-number Decimal by formatting it with zero decimals and
        ' reading the string back. For example, text "1234.56" formats as "1,235" under a culture
        ' with comma grouping, and CDec reads that back as 1235. Text that cannot be read as a
        ' number makes the call throw.
        Dim TotalSinDecimales As Func(Of Object, Decimal) = _
                                    Function(ByVal valor As Object) As Decimal
                                        ' Formatting and parsing both follow the current culture,
                                        ' so the group separators FormatNumber inserts are the
                                        ' ones CDec expects. A value that is already whole, such
                                        ' as 500, passes through unchanged.
                                        Return CDec(FormatNumber(valor, 0))
                                    End Function

        With RowCIERRE
            ' The closing-number label fills both NroCierre here and NCorteZ below, so both
            ' columns always carry the same text.
            .Item("NroCierre") = Lbl_NumCierre.Text
            ' Turn, register, opening and seller codes come from the shared Globales state, so
            ' that state must already be set for the current session when this runs.
            .Item("NroTurno") = Globales.NroTurno
            .Item("FechaCierre") = Fecha
            ' Facturas, Notas, Comentario and FacturasCredito take the raw text without rounding,
            ' and any conversion is left to the column's type.
            .Item("Facturas") = Txt_facturas.Text
            .Item("Notas") = Txt_nc.Text
            .Item("Comentario") = Txt_Comentarios.Text
            .Item("CodCaja") = Globales.ConfigCaja.CodCaja
            .Item("CodApertura") = Globales.CodApertura
            .Item("NCorteZ") = Lbl_NumCierre.Text
            .Item("CodVendedorPOS") = Globales.CodigoVendedorPOS
            .Item("FacturasCredito") = Txt_TotalFactCredito.Text
            ' The exchange rate is stored as it is in the global POS settings, so unlike the
            ' amounts below it keeps its decimals.
            .Item("TasaDeCambio") = Globales.ConfigPOS.TasaCambio.TasaUsd
            ' Amounts come in trios: the base column and the columns suffixed 1 and 2 each read
            ' their own text box, and each value is rounded to whole units.
            .Item("Efectivo") = TotalSinDecimales(Txt_Efectivo.Text)
            .Item("Efectivo1") = TotalSinDecimales(Txt_Efectivo1.Text)
            .Item("Efectivo2") = TotalSinDecimales(Txt_Efectivo2.Text)
            ' Cheque columns are always written as zero. The same fixed zero is used for the TALim
            ' and TiAlim trios, for card payments in euros and pesos, and for the VueltoOFP trio.
            .Item("Cheque") = TotalSinDecimales(0)
            .Item("Cheque1") = TotalSinDecimales(0)
            .Item("Cheque2") = TotalSinDecimales(0)
            .Item("Debito") = TotalSinDecimales(Txt_TarjDebito.Text)
            .Item("Debito1") = TotalSinDecimales(Txt_TarjDebito1.Text)
            .Item("Debito2") = TotalSinDecimales(Txt_TarjDebito2.Text)
            .Item("Credito") = TotalSinDecimales(Txt_TarjCredito.Text)
            .Item("Credito1") = TotalSinDecimales(Txt_TarjCredito1.Text)
            .Item("Credito2") = TotalSinDecimales(Txt_TarjCredito2.Text)
            .Item("TALim") = TotalSinDecimales(0)
            .Item("TALim1") = TotalSinDecimales(0)
            .Item("TALim2") = TotalSinDecimales(0)
            .Item("TiAlim") = TotalSinDecimales(0)
            .Item("TiAlim1") = TotalSinDecimales(0)
            .Item("TiAlim2") = TotalSinDecimales(0)
            .Item("Transferencia") = TotalSinDecimales(Txt_Transferencia.Text)
            .Item("Transferencia1") = TotalSinDecimales(Txt_Transferencia1.Text)
            .Item("Transferencia2") = TotalSinDecimales(Txt_Transferencia2.Text)
            .Item("Dolares") = TotalSinDecimales(Txt_Dolares.Text)
            .Item("Dolares1") = TotalSinDecimales(Txt_Dolares1.Text)
            .Item("Dolares2") = TotalSinDecimales(Txt_Dolares2.Text)
            .Item("TransferenciaUSD") = TotalSinDecimales(Txt_TransferenciaUSD.Text)
            .Item("TransferenciaUSD1") = TotalSinDecimales(Txt_TransferenciaUSD1.Text)
            .Item("TransferenciaUSD2") = TotalSinDecimales(Txt_TransferenciaUSD2.Text)
            .Item("TarjetaUSD") = TotalSinDecimales(Txt_TarjetaUSD.Text)
            .Item("TarjetaUSD1") = TotalSinDecimales(Txt_TarjetaUSD1.Text)
            .Item("TarjetaUSD2") = TotalSinDecimales(Txt_TarjetaUSD2.Text)
            .Item("Euros") = TotalSinDecimales(Txt_Euros.Text)
            .Item("Euros1") = TotalSinDecimales(Txt_Euros1.Text)
            .Item("Euros2") = TotalSinDecimales(Txt_Euros2.Text)
            .Item("TransferenciaEuros") = TotalSinDecimales(Txt_transEUROS.Text)
            .Item("TransferenciaEuros1") = TotalSinDecimales(Txt_transEUROS1.Text)
            .Item("TransferenciaEuros2") = TotalSinDecimales(Txt_transEUROS2.Text)
            .Item("TarjetaEuros") = TotalSinDecimales(0)
            .Item("TarjetaEuros1") = TotalSinDecimales(0)
            .Item("TarjetaEuros2") = TotalSinDecimales(0)
            .Item("Pesos") = TotalSinDecimales(Txt_Pesos.Text)
            .Item("Pesos1") = TotalSinDecimales(Txt_Pesos1.Text)
            .Item("Pesos2") = TotalSinDecimales(Txt_Pesos2.Text)
            .Item("TransferenciaPesos") = TotalSinDecimales(Txt_transPESOS.Text)
            .Item("TransferenciaPesos1") = TotalSinDecimales(Txt_transPESOS1.Text)
            .Item("TransferenciaPesos2") = TotalSinDecimales(Txt_transPESOS2.Text)
            .Item("TarjetaPesos") = TotalSinDecimales(0)
            .Item("TarjetaPesos1") = TotalSinDecimales(0)
            .Item("TarjetaPesos2") = TotalSinDecimales(0)
            .Item("NC") = TotalSinDecimales(Txt_NotaCredito.Text)
            .Item("NC1") = TotalSinDecimales(txt_nc1.Text)
            .Item("NC2") = TotalSinDecimales(txt_nc2.Text)
            .Item("Egresos") = TotalSinDecimales(Txt_Egresos.Text)
            .Item("Egresos1") = TotalSinDecimales(Txt_Egresos1.Text)
            .Item("Egresos2") = TotalSinDecimales(Txt_Egresos2.Text)
            .Item("Retenciones") = TotalSinDecimales(Txt_Retenciones.Text)
            .Item("Retenciones1") = TotalSinDecimales(txt_ret1.Text)
            .Item("Retenciones2") = TotalSinDecimales(txt_ret2.Text)
            .Item("TotalPagoNotaCredito") = TotalSinDecimales(Txt_PagoNotaCred.Text)
            .Item("TotalPagoNotaCredito1") = TotalSinDecimales(Txt_PagoNotaCred1.Text)
            .Item("TotalPagoNotaCredito2") = TotalSinDecimales(Txt_PagoNotaCred2.Text)
            ' For each change-given amount and for Sobrante, the base and 1 columns both read the
            ' same single text box and the 2 column is fixed at zero. This differs from the
            ' three-box trios elsewhere in the row.
            .Item("VueltoEfectivo") = TotalSinDecimales(Txt_VueltoEfectivo.Text)
            .Item("VueltoEfectivo1") = TotalSinDecimales(Txt_VueltoEfectivo.Text)
            .Item("VueltoEfectivo2") = TotalSinDecimales(0)
            .Item("VueltoEfectivoUSD") = TotalSinDecimales(Txt_VueltoEfectivoUSD.Text)
            .Item("VueltoEfectivoUSD1") = TotalSinDecimales(Txt_VueltoEfectivoUSD.Text)
            .Item("VueltoEfectivoUSD2") = TotalSinDecimales(0)
            .Item("VueltoEfectivoEUR") = TotalSinDecimales(Txt_VueltoEfectivoEUR.Text)
            .Item("VueltoEfectivoEUR1") = TotalSinDecimales(Txt_VueltoEfectivoEUR.Text)
            .Item("VueltoEfectivoEUR2") = TotalSinDecimales(0)
            .Item("VueltoEfectivoCOP") = TotalSinDecimales(Txt_VueltoEfectivoCOP.Text)
            .Item("VueltoEfectivoCOP1") = TotalSinDecimales(Txt_VueltoEfectivoCOP.Text)
            .Item("VueltoEfectivoCOP2") = TotalSinDecimales(0)
            .Item("VueltoOFP") = TotalSinDecimales(0)
            .Item("vueltoOFP1") = TotalSinDecimales(0)
            .Item("VueltoOFP2") = TotalSinDecimales(0)
            .Item("Sobrante") = TotalSinDecimales(Txt_Sobrante.Text)
            .Item("Sobrante1") = TotalSinDecimales(Txt_Sobrante.Text)
            .Item("Sobrante2") = TotalSinDecimales(0)
            .Item("PaseaBoveda") = TotalSinDecimales(Txt_PaseBoveda.Text)
            .Item("PaseaBoveda1") = TotalSinDecimales(Txt_PaseBoveda1.Text)
            .Item("PaseaBoveda2") = TotalSinDecimales(Txt_PaseBoveda2.Text)
            ' IGTF, the change columns from VueltoPagoMovil to VueltoTransferenciaOM, FondoDeCaja,
            ' TotalFacturaContado and Donaciones each have a single column, with no 1 or 2
            ' variants.
            .Item("IGTF") = TotalSinDecimales(Txt_IGTF.Text)
            .Item("TotalMerchant") = TotalSinDecimales(Txt_Merchant.Text)
            .Item("TotalMerchant1") = TotalSinDecimales(Txt_Merchant1.Text)
            .Item("TotalMerchant2") = TotalSinDecimales(Txt_Merchant2.Text)
            .Item("TotalMegaSoft") = TotalSinDecimales(Txt_Megasoft.Text)
            .Item("TotalMegaSoft1") = TotalSinDecimales(Txt_Megasoft1.Text)
            .Item("TotalMegaSoft2") = TotalSinDecimales(Txt_Megasoft2.Text)
            .Item("TotalPagoMovil") = TotalSinDecimales(Txt_PagoMovil.Text)
            .Item("TotalPagoMovil1") = TotalSinDecimales(Txt_PagoMovil1.Text)
            .Item("TotalPagoMovil2") = TotalSinDecimales(Txt_PagoMovil2.Text)
            .Item("TotalAnticipos") = TotalSinDecimales(Txt_Anticipo.Text)
            .Item("TotalAnticipos1") = TotalSinDecimales(Txt_Anticipo1.Text)
            .Item("TotalAnticipos2") = TotalSinDecimales(Txt_Anticipo2.Text)
            .Item("VueltoPagoMovil") = TotalSinDecimales(Txt_VueltoPagoMovil.Text)
            .Item("VueltoMerchant") = TotalSinDecimales(Txt_VueltoMerchant.Text)
            .Item("VueltoTransferencia") = TotalSinDecimales(Txt_VueltoTransferencia.Text)
            .Item("VueltoTransferenciaOM") = TotalSinDecimales(Txt_VueltoTransferenciaOM.Text)
            ' The cash fund is taken from the opening-amount text box.
            .Item("FondoDeCaja") = TotalSinDecimales(Txt_MontoApertura.Text)
            .Item("TotalFacturaCredito") = TotalSinDecimales(Txt_FactCredito.Text)
            .Item("TotalFacturaCredito1") = TotalSinDecimales(txt_fc1.Text)
            .Item("TotalFacturaCredito2") = TotalSinDecimales(txt_fc2.Text)
            .Item("TotalReintegros") = TotalSinDecimales(Txt_Reintegros.Text)
            .Item("TotalReintegros") = TotalSinDecimales(Txt_Reintegros.Text)
            .Item("TotalReintegros1") = TotalSinDecimales(Txt_Reintegros1.Text)
            .Item("TotalReintegros2") = TotalSinDecimales(Txt_Reintegros2.Text)
            .Item("TotalFacturaContado") = TotalSinDecimales(Txt_CobradoFacturasContado.Text)
            .Item("TotalCashea") = TotalSinDecimales(Txt_Cashea.Text)
            .Item("TotalCashea1") = TotalSinDecimales(Txt_Cashea1.Text)
            .Item("TotalCashea2") = TotalSinDecimales(Txt_Cashea2.Text)
            .Item("TotalGiftCard") = TotalSinDecimales(Txt_GiftCard.Text)
            .Item("TotalGiftCard1") = TotalSinDecimales(Txt_GiftCard1.Text)
            .Item("TotalGiftCard2") = TotalSinDecimales(Txt_GiftCard2.Text)
            .Item("OtrasRetenciones") = TotalSinDecimales(Txt_OtrasRetenciones.Text)
            .Item("OtrasRetenciones1") = TotalSinDecimales(Txt_OtrasRetenciones1.Text)
            .Item("OtrasRetenciones2") = TotalSinDecimales(Txt_OtrasRetenciones2.Text)
            .Item("TotalWallet") = TotalSinDecimales(Txt_Wallet.Text)
            .Item("TotalWallet1") = TotalSinDecimales(Txt_Wallet1.Text)
            .Item("TotalWallet2") = TotalSinDecimales(Txt_Wallet2.Text)
            .Item("TotalCupon") = TotalSinDecimales(Txt_Cupon.Text)
            .Item("TotalCupon1") = TotalSinDecimales(Txt_Cupon1.Text)
            .Item("TotalCupon2") = TotalSinDecimales(Txt_Cupon2.Text)
            .Item("TotalPagoPtosFidelidad") = TotalSinDecimales(Txt_PagoPtosFidelidad.Text)
            .Item("TotalPagoPtosFidelidad1") = TotalSinDecimales(Txt_PagoPtosFidelidad1.Text)
            .Item("TotalPagoPtosFidelidad2") = TotalSinDecimales(Txt_PagoPtosFidelidad2.Text)
            .Item("TotalBeneficioCorp") = TotalSinDecimales(Txt_BeneficioCorporativo.Text)
            .Item("TotalBeneficioCorp1") = TotalSinDecimales(Txt_BeneficioCorporativo1.Text)
            .Item("TotalBeneficioCorp2") = TotalSinDecimales(Txt_BeneficioCorporativo2.Text)
            .Item("TotalPagoEcommerce") = TotalSinDecimales(Txt_PagosEcommerce.Text)
            .Item("TotalPagoEcommerce1") = TotalSinDecimales(Txt_PagosEcommerce1.Text)
            .Item("TotalPagoEcommerce2") = TotalSinDecimales(Txt_PagosEcommerce2.Text)
            .Item("TotalOtrasFormasPago") = TotalSinDecimales(Txt_OtrasFormasPago.Text)
            .Item("TotalOtrasFormasPago1") = TotalSinDecimales(Txt_OtrasFormasPago1.Text)
            .Item("TotalOtrasFormasPago2") = TotalSinDecimales(Txt_OtrasFormasPago2.Text)
            .Item("TotalBioPago") = TotalSinDecimales(Txt_BioPago.Text)
            .Item("TotalBioPago1") = TotalSinDecimales(Txt_BioPago1.Text)
            .Item("TotalBioPago2") = TotalSinDecimales(Txt_BioPago2.Text)
            .Item("Donaciones") = TotalSinDecimales(Txt_Donaciones.Text)
            ' The totals are copied from the form's subtotal and closing text boxes rather than
            ' summed from the columns above. They match those columns only if the form computed
            ' them from the same figures before this call.
            .Item("Total") = TotalSinDecimales(Txt_SubTotalArqueoT.Text)
            .Item("Total1") = TotalSinDecimales(Txt_SubTotalArqueo1.Text)
            .Item("Total2") = TotalSinDecimales(Txt_SubTotalArqueo2.Text)
            .Item("TotalCierre") = TotalSinDecimales(Txt_cierre.Text)
        End With

    End Sub
End Class
