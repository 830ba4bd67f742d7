' Fills one DataRow with a cash-register closing: identifiers and the closing date come from form
' labels, globals and the caller, and each amount is read from the form's text boxes. Every amount
' goes through one local lambda that passes it to Funciones.CDblTalla along with the caller's
' TasaCambio. Nothing is computed or checked here, so the totals and subtotals shown on the form
' must be final before the method is called. Most amounts fill a base column plus the same name
' with suffix 1 and suffix 2, each usually from its own text box.
Partial Public Class Frm_ArqueoCaja_X
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The caller owns the row and supplies it, and the row's table must already have every column
    ''' named below. A missing name makes the DataRow indexer throw an ArgumentException, leaving
    ''' the columns before it already written and the rest untouched. Fecha is taken as given, so
    ''' the caller decides which moment the closing records.
    ''' </summary>
    Private Sub PopulateCierreRow(RowCIERRE As DataRow, TasaCambio As Decimal, Fecha As Date)

        ' The parameter texto has no declared type, so one lambda accepts both the Text strings
        ' and the integer 0 used for unused columns. It captures TasaCambio, so every amount below
        ' is converted with the same rate.
        Dim TextToDbl = Function(texto) Funciones.CDblTalla(texto, TasaCambio)

        ' These identification fields are assigned without going through TextToDbl. Form text and
        ' global values go in as they stand, and the row's column types decide how they are
        ' stored.
        RowCIERRE("NroCierre") = Lbl_NumCierre.Text
        RowCIERRE("NroTurno") = Globales.NroTurno
        RowCIERRE("FechaCierre") = Fecha
        RowCIERRE("Facturas") = Txt_facturas.Text
        RowCIERRE("Notas") = Txt_nc.Text
        RowCIERRE("Comentario") = Txt_Comentarios.Text
        RowCIERRE("CodCaja") = Globales.ConfigCaja.CodCaja
        RowCIERRE("CodApertura") = Globales.CodApertura
        ' NCorteZ is filled from the form member NroCierreX, not from Lbl_NumCierre, so the two
        ' numbers can be set independently.
        RowCIERRE("NCorteZ") = NroCierreX
        RowCIERRE("CodVendedorPOS") = Globales.CodigoVendedorPOS
        RowCIERRE("FacturasCredito") = Txt_TotalFactCredito.Text
        ' The stored rate is read from Globales.ConfigPOS.TasaCambio.TasaUsd, not from the
        ' TasaCambio parameter. This column does not necessarily match the rate the amounts were
        ' converted with.
        RowCIERRE("TasaDeCambio") = Globales.ConfigPOS.TasaCambio.TasaUsd
        ' Each base column and its 1 and 2 variants come from three separate text boxes. For
        ' example, Dolares, Dolares1 and Dolares2 each take their own Txt_Dolares box.
        RowCIERRE("Efectivo") = TextToDbl(Txt_Efectivo.Text)
        RowCIERRE("Efectivo1") = TextToDbl(Txt_Efectivo1.Text)
        RowCIERRE("Efectivo2") = TextToDbl(Txt_Efectivo2.Text)
        ' Unused payment columns still receive a value through TextToDbl(0) instead of being left
        ' unset. They therefore hold whatever the conversion yields for 0, under the same rate as
        ' the other amounts.
        RowCIERRE("Cheque") = TextToDbl(0)
        RowCIERRE("Cheque1") = TextToDbl(0)
        RowCIERRE("Cheque2") = TextToDbl(0)
        RowCIERRE("Debito") = TextToDbl(Txt_TarjDebito.Text)
        RowCIERRE("Debito1") = TextToDbl(Txt_TarjDebito1.Text)
        RowCIERRE("Debito2") = TextToDbl(Txt_TarjDebito2.Text)
        RowCIERRE("Credito") = TextToDbl(Txt_TarjCredito.Text)
        RowCIERRE("Credito1") = TextToDbl(Txt_TarjCredito1.Text)
        RowCIERRE("Credito2") = TextToDbl(Txt_TarjCredito2.Text)
        RowCIERRE("TALim") = TextToDbl(0)
        RowCIERRE("TALim1") = TextToDbl(0)
        RowCIERRE("TALim2") = TextToDbl(0)
        RowCIERRE("TiAlim") = TextToDbl(0)
        RowCIERRE("TiAlim1") = TextToDbl(0)
        RowCIERRE("TiAlim2") = TextToDbl(0)
        RowCIERRE("Transferencia") = TextToDbl(Txt_Transferencia.Text)
        RowCIERRE("Transferencia1") = TextToDbl(Txt_Transferencia1.Text)
        RowCIERRE("Transferencia2") = TextToDbl(Txt_Transferencia2.Text)
        RowCIERRE("Dolares") = TextToDbl(Txt_Dolares.Text)
        RowCIERRE("Dolares1") = TextToDbl(Txt_Dolares1.Text)
        RowCIERRE("Dolares2") = TextToDbl(Txt_Dolares2.Text)
        RowCIERRE("TransferenciaUSD") = TextToDbl(Txt_TransferenciaUSD.Text)
        RowCIERRE("TransferenciaUSD1") = TextToDbl(Txt_TransferenciaUSD1.Text)
        RowCIERRE("TransferenciaUSD2") = TextToDbl(Txt_TransferenciaUSD2.Text)
        RowCIERRE("TarjetaUSD") = TextToDbl(Txt_TarjetaUSD.Text)
        RowCIERRE("TarjetaUSD1") = TextToDbl(Txt_TarjetaUSD1.Text)
        RowCIERRE("TarjetaUSD2") = TextToDbl(Txt_TarjetaUSD2.Text)
        RowCIERRE("Euros") = TextToDbl(Txt_Euros.Text)
        RowCIERRE("Euros1") = TextToDbl(Txt_Euros1.Text)
        RowCIERRE("Euros2") = TextToDbl(Txt_Euros2.Text)
        RowCIERRE("TransferenciaEuros") = TextToDbl(Txt_transEUROS.Text)
        RowCIERRE("TransferenciaEuros1") = TextToDbl(Txt_transEUROS1.Text)
        RowCIERRE("TransferenciaEuros2") = TextToDbl(Txt_transEUROS2.Text)
        RowCIERRE("TarjetaEuros") = TextToDbl(0)
        RowCIERRE("TarjetaEuros1") = TextToDbl(0)
        RowCIERRE("TarjetaEuros2") = TextToDbl(0)
        RowCIERRE("Pesos") = TextToDbl(Txt_Pesos.Text)
        RowCIERRE("Pesos1") = TextToDbl(Txt_Pesos1.Text)
        RowCIERRE("Pesos2") = TextToDbl(Txt_Pesos2.Text)
        RowCIERRE("TransferenciaPesos") = TextToDbl(Txt_transPESOS.Text)
        RowCIERRE("TransferenciaPesos1") = TextToDbl(Txt_transPESOS1.Text)
        RowCIERRE("TransferenciaPesos2") = TextToDbl(Txt_transPESOS2.Text)
        RowCIERRE("TarjetaPesos") = TextToDbl(0)
        RowCIERRE("TarjetaPesos1") = TextToDbl(0)
        RowCIERRE("TarjetaPesos2") = TextToDbl(0)
        RowCIERRE("NC") = TextToDbl(Txt_NotaCredito.Text)
        RowCIERRE("NC1") = TextToDbl(txt_nc1.Text)
        RowCIERRE("NC2") = TextToDbl(txt_nc2.Text)
        RowCIERRE("Egresos") = TextToDbl(Txt_Egresos.Text)
        RowCIERRE("Egresos1") = TextToDbl(Txt_Egresos1.Text)
        RowCIERRE("Egresos2") = TextToDbl(Txt_Egresos2.Text)
        RowCIERRE("Retenciones") = TextToDbl(Txt_Retenciones.Text)
        RowCIERRE("Retenciones1") = TextToDbl(txt_ret1.Text)
        RowCIERRE("Retenciones2") = TextToDbl(txt_ret2.Text)
        RowCIERRE("TotalPagoNotaCredito") = TextToDbl(Txt_PagoNotaCred.Text)
        RowCIERRE("TotalPagoNotaCredito1") = TextToDbl(Txt_PagoNotaCred1.Text)
        RowCIERRE("TotalPagoNotaCredito2") = TextToDbl(Txt_PagoNotaCred2.Text)
        ' For change-given columns, the base and suffix-1 columns read the same text box, and
        ' suffix 2 gets the converted 0. For example, VueltoEfectivo and VueltoEfectivo1 both
        ' store the converted Txt_VueltoEfectivo value, while VueltoEfectivo2 stores TextToDbl(0).
        RowCIERRE("VueltoEfectivo") = TextToDbl(Txt_VueltoEfectivo.Text)
        RowCIERRE("VueltoEfectivo1") = TextToDbl(Txt_VueltoEfectivo.Text)
        RowCIERRE("VueltoEfectivo2") = TextToDbl(0)
        RowCIERRE("VueltoEfectivoUSD") = TextToDbl(Txt_VueltoEfectivoUSD.Text)
        RowCIERRE("VueltoEfectivoUSD1") = TextToDbl(Txt_VueltoEfectivoUSD.Text)
        RowCIERRE("VueltoEfectivoUSD2") = TextToDbl(0)
        RowCIERRE("VueltoEfectivoEUR") = TextToDbl(Txt_VueltoEfectivoEUR.Text)
        RowCIERRE("VueltoEfectivoEUR1") = TextToDbl(Txt_VueltoEfectivoEUR.Text)
        RowCIERRE("VueltoEfectivoEUR2") = TextToDbl(0)
        RowCIERRE("VueltoEfectivoCOP") = TextToDbl(Txt_VueltoEfectivoCOP.Text)
        RowCIERRE("VueltoEfectivoCOP1") = TextToDbl(Txt_VueltoEfectivoCOP.Text)
        RowCIERRE("VueltoEfectivoCOP2") = TextToDbl(0)
        RowCIERRE("VueltoOFP") = TextToDbl(0)
        RowCIERRE("vueltoOFP1") = TextToDbl(0)
        RowCIERRE("VueltoOFP2") = TextToDbl(0)
        ' Sobrante follows the same rule as the change columns: Sobrante1 repeats Txt_Sobrante and
        ' Sobrante2 gets the converted 0.
        RowCIERRE("Sobrante") = TextToDbl(Txt_Sobrante.Text)
        RowCIERRE("Sobrante1") = TextToDbl(Txt_Sobrante.Text)
        RowCIERRE("Sobrante2") = TextToDbl(0)
        RowCIERRE("PaseaBoveda") = TextToDbl(Txt_PaseBoveda.Text)
        RowCIERRE("PaseaBoveda1") = TextToDbl(Txt_PaseBoveda1.Text)
        RowCIERRE("PaseaBoveda2") = TextToDbl(Txt_PaseBoveda2.Text)
        ' IGTF has only a base column, with no 1 or 2 variants.
        RowCIERRE("IGTF") = TextToDbl(Txt_IGTF.Text)
        RowCIERRE("TotalMerchant") = TextToDbl(Txt_Merchant.Text)
        RowCIERRE("TotalMerchant1") = TextToDbl(Txt_Merchant1.Text)
        RowCIERRE("TotalMerchant2") = TextToDbl(Txt_Merchant2.Text)
        RowCIERRE("TotalMegaSoft") = TextToDbl(Txt_Megasoft.Text)
        RowCIERRE("TotalMegaSoft1") = TextToDbl(Txt_Megasoft1.Text)
        RowCIERRE("TotalMegaSoft2") = TextToDbl(Txt_Megasoft2.Text)
        RowCIERRE("TotalPagoMovil") = TextToDbl(Txt_PagoMovil.Text)
        RowCIERRE("TotalPagoMovil1") = TextToDbl(Txt_PagoMovil1.Text)
        RowCIERRE("TotalPagoMovil2") = TextToDbl(Txt_PagoMovil2.Text)
        RowCIERRE("TotalAnticipos") = TextToDbl(Txt_Anticipo.Text)
        RowCIERRE("TotalAnticipos1") = TextToDbl(Txt_Anticipo1.Text)
        RowCIERRE("TotalAnticipos2") = TextToDbl(Txt_Anticipo2.Text)
        ' These change amounts, like FondoDeCaja, TotalFacturaContado and Donaciones further down,
        ' each fill a single column with no 1 or 2 variants.
        RowCIERRE("VueltoPagoMovil") = TextToDbl(Txt_VueltoPagoMovil.Text)
        RowCIERRE("VueltoMerchant") = TextToDbl(Txt_VueltoMerchant.Text)
        RowCIERRE("VueltoTransferencia") = TextToDbl(Txt_VueltoTransferencia.Text)
        RowCIERRE("VueltoTransferenciaOM") = TextToDbl(Txt_VueltoTransferenciaOM.Text)
        ' FondoDeCaja takes the opening amount shown in Txt_MontoApertura, so that box must
        ' already hold the opening figure when this runs.
        RowCIERRE("FondoDeCaja") = TextToDbl(Txt_MontoApertura.Text)
        ' TotalFacturaCredito is converted from Txt_FactCredito. This is separate from
        ' FacturasCredito above, which stores Txt_TotalFactCredito's text without conversion.
        RowCIERRE("TotalFacturaCredito") = TextToDbl(Txt_FactCredito.Text)
        RowCIERRE("TotalFacturaCredito1") = TextToDbl(txt_fc1.Text)
        RowCIERRE("TotalFacturaCredito2") = TextToDbl(txt_fc2.Text)
        RowCIERRE("TotalReintegros") = TextToDbl(Txt_Reintegros.Text)
        RowCIERRE("TotalReintegros") = TextToDbl(Txt_Reintegros.Text)
        RowCIERRE("TotalReintegros1") = TextToDbl(Txt_Reintegros1.Text)
        RowCIERRE("TotalReintegros2") = TextToDbl(Txt_Reintegros2.Text)
        RowCIERRE("TotalFacturaContado") = TextToDbl(Txt_CobradoFacturasContado.Text)
        RowCIERRE("TotalCashea") = TextToDbl(Txt_Cashea.Text)
        RowCIERRE("TotalCashea1") = TextToDbl(Txt_Cashea1.Text)
        RowCIERRE("TotalCashea2") = TextToDbl(Txt_Cashea2.Text)
        RowCIERRE("TotalGiftCard") = TextToDbl(Txt_GiftCard.Text)
        RowCIERRE("TotalGiftCard1") = TextToDbl(Txt_GiftCard1.Text)
        RowCIERRE("TotalGiftCard2") = TextToDbl(Txt_GiftCard2.Text)
        RowCIERRE("OtrasRetenciones") = TextToDbl(Txt_OtrasRetenciones.Text)
        RowCIERRE("OtrasRetenciones1") = TextToDbl(Txt_OtrasRetenciones1.Text)
        RowCIERRE("OtrasRetenciones2") = TextToDbl(Txt_OtrasRetenciones2.Text)
        RowCIERRE("TotalWallet") = TextToDbl(Txt_Wallet.Text)
        RowCIERRE("TotalWallet1") = TextToDbl(Txt_Wallet1.Text)
        RowCIERRE("TotalWallet2") = TextToDbl(Txt_Wallet2.Text)
        RowCIERRE("TotalCupon") = TextToDbl(Txt_Cupon.Text)
        RowCIERRE("TotalCupon1") = TextToDbl(Txt_Cupon1.Text)
        RowCIERRE("TotalCupon2") = TextToDbl(Txt_Cupon2.Text)
        RowCIERRE("TotalPagoPtosFidelidad") = TextToDbl(Txt_PagoPtosFidelidad.Text)
        RowCIERRE("TotalPagoPtosFidelidad1") = TextToDbl(Txt_PagoPtosFidelidad1.Text)
        RowCIERRE("TotalPagoPtosFidelidad2") = TextToDbl(Txt_PagoPtosFidelidad2.Text)
        RowCIERRE("TotalBeneficioCorp") = TextToDbl(Txt_BeneficioCorporativo.Text)
        RowCIERRE("TotalBeneficioCorp1") = TextToDbl(Txt_BeneficioCorporativo1.Text)
        RowCIERRE("TotalBeneficioCorp2") = TextToDbl(Txt_BeneficioCorporativo2.Text)
        RowCIERRE("TotalPagoEcommerce") = TextToDbl(Txt_PagosEcommerce.Text)
        RowCIERRE("TotalPagoEcommerce1") = TextToDbl(Txt_PagosEcommerce1.Text)
        RowCIERRE("TotalPagoEcommerce2") = TextToDbl(Txt_PagosEcommerce2.Text)
        RowCIERRE("TotalOtrasFormasPago") = TextToDbl(Txt_OtrasFormasPago.Text)
        RowCIERRE("TotalOtrasFormasPago1") = TextToDbl(Txt_OtrasFormasPago1.Text)
        RowCIERRE("TotalOtrasFormasPago2") = TextToDbl(Txt_OtrasFormasPago2.Text)
        RowCIERRE("TotalBioPago") = TextToDbl(Txt_BioPago.Text)
        RowCIERRE("TotalBioPago1") = TextToDbl(Txt_BioPago1.Text)
        RowCIERRE("TotalBioPago2") = TextToDbl(Txt_BioPago2.Text)
        RowCIERRE("Donaciones") = TextToDbl(Txt_Donaciones.Text)
        ' The row totals copy the subtotals already displayed on the form rather than summing the
        ' columns above. If a text box is edited without refreshing these subtotals, the stored
        ' totals will not match the stored amounts.
        RowCIERRE("Total") = TextToDbl(Txt_SubTotalArqueoT.Text)
        RowCIERRE("Total1") = TextToDbl(Txt_SubTotalArqueo1.Text)
        RowCIERRE("Total2") = TextToDbl(Txt_SubTotalArqueo2.Text)
        ' TotalCierre is the last column written, taken from Txt_cierre after all the detail
        ' columns are already filled.
        RowCIERRE("TotalCierre") = TextToDbl(Txt_cierre.Text)
    End Sub

End Class
