' Copies a source data row into a cash-closing row, formats the opening amounts shown on the form,
' and converts an amount into the currency picked in a combo box. PopulateCierreRowFromDataRow
' fills header columns from form controls and form fields. It then fills every amount column from
' SourceRow, passing each value through SQL_Conexion.NumberToRound and multiplying it by one
' shared rate. FormatearMontosCargaInicial rewrites tagged text boxes in Panel1 as two-decimal
' numbers. CalculoMontosOM divides or scales a base amount using the exchange rates held in
' ConfigPOS.TasaCambio.
Imports System.Data.SqlClient

Partial Public Class Frm_ArqueoCaja_X
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills RowCIERRE in place and returns nothing; the caller creates the row, adds it to its
    ''' table and saves it. SourceRow must contain every amount column named below, and RowCIERRE
    ''' must contain those plus the header columns. The DataRow indexer throws ArgumentException on
    ''' any missing name, so adding a column here means adding it to both schemas.
    ''' </summary>
    Private Sub PopulateCierreRowFromDataRow(ByVal RowCIERRE As DataRow, ByVal SourceRow As DataRow, ByVal TasaMultiplicacion As Decimal, ByVal Fecha As Date)
        ' Every amount column below goes through this one lambda, which captures
        ' TasaMultiplicacion, so all amounts are scaled by the same factor. For example, if
        ' NumberToRound returns 100 and TasaMultiplicacion is 36.5, the stored value is 3650. A
        ' rate of 1 stores the NumberToRound result unchanged.
        Dim CastLambda = Function(Valor As Object) SQL_Conexion.NumberToRound(Valor) * TasaMultiplicacion
        ' Header columns come from labels, text boxes and form-level fields, not from SourceRow,
        ' so TasaMultiplicacion never scales them. Text box values are assigned as strings, and
        ' the DataTable converts them to each column's type on assignment.
        RowCIERRE("NroCierre") = Lbl_NumCierre.Text
        RowCIERRE("NroTurno") = NroTurno
        RowCIERRE("FechaCierre") = Fecha
        RowCIERRE("Facturas") = Txt_facturas.Text
        RowCIERRE("Notas") = Txt_nc.Text
        RowCIERRE("Comentario") = Txt_Comentarios.Text
        RowCIERRE("CodCaja") = ConfigCaja.CodCaja
        RowCIERRE("CodApertura") = CodApertura
        ' NCorteZ receives NroCierreX, so the column name and the source field name differ by
        ' design of this mapping.
        RowCIERRE("NCorteZ") = NroCierreX
        RowCIERRE("CodVendedorPOS") = CodigoVendedorPOS
        RowCIERRE("FacturasCredito") = Txt_TotalFactCredito.Text
        ' The USD rate is stored as-is, separate from TasaMultiplicacion, so the row keeps the
        ' rate that was current when it was filled.
        RowCIERRE("TasaDeCambio") = ConfigPOS.TasaCambio.TasaUsd
        ' From here, most payment kinds come as a base column plus variants suffixed 1 and 2. Each
        ' variant is copied from the source column of the same name and scaled independently, so
        ' the three values are not derived from one another here.
        RowCIERRE("Efectivo") = CastLambda(SourceRow("Efectivo"))
        RowCIERRE("Efectivo1") = CastLambda(SourceRow("Efectivo1"))
        RowCIERRE("Efectivo2") = CastLambda(SourceRow("Efectivo2"))
        RowCIERRE("Cheque") = CastLambda(SourceRow("Cheque"))
        RowCIERRE("Cheque1") = CastLambda(SourceRow("Cheque1"))
        RowCIERRE("Cheque2") = CastLambda(SourceRow("Cheque2"))
        RowCIERRE("Debito") = CastLambda(SourceRow("Debito"))
        RowCIERRE("Debito1") = CastLambda(SourceRow("Debito1"))
        RowCIERRE("Debito2") = CastLambda(SourceRow("Debito2"))
        RowCIERRE("Credito") = CastLambda(SourceRow("Credito"))
        RowCIERRE("Credito1") = CastLambda(SourceRow("Credito1"))
        RowCIERRE("Credito2") = CastLambda(SourceRow("Credito2"))
        RowCIERRE("TALim") = CastLambda(SourceRow("TALim"))
        RowCIERRE("TALim1") = CastLambda(SourceRow("TALim1"))
        RowCIERRE("TALim2") = CastLambda(SourceRow("TALim2"))
        RowCIERRE("TiAlim") = CastLambda(SourceRow("TiAlim"))
        RowCIERRE("TiAlim1") = CastLambda(SourceRow("TiAlim1"))
        RowCIERRE("TiAlim2") = CastLambda(SourceRow("TiAlim2"))
        RowCIERRE("Transferencia") = CastLambda(SourceRow("Transferencia"))
        RowCIERRE("Transferencia1") = CastLambda(SourceRow("Transferencia1"))
        RowCIERRE("Transferencia2") = CastLambda(SourceRow("Transferencia2"))
        RowCIERRE("Dolares") = CastLambda(SourceRow("Dolares"))
        RowCIERRE("Dolares1") = CastLambda(SourceRow("Dolares1"))
        RowCIERRE("Dolares2") = CastLambda(SourceRow("Dolares2"))
        RowCIERRE("TransferenciaUSD") = CastLambda(SourceRow("TransferenciaUSD"))
        RowCIERRE("TransferenciaUSD1") = CastLambda(SourceRow("TransferenciaUSD1"))
        RowCIERRE("TransferenciaUSD2") = CastLambda(SourceRow("TransferenciaUSD2"))
        RowCIERRE("TarjetaUSD") = CastLambda(SourceRow("TarjetaUSD"))
        RowCIERRE("TarjetaUSD1") = CastLambda(SourceRow("TarjetaUSD1"))
        RowCIERRE("TarjetaUSD2") = CastLambda(SourceRow("TarjetaUSD2"))
        RowCIERRE("Euros") = CastLambda(SourceRow("Euros"))
        RowCIERRE("Euros1") = CastLambda(SourceRow("Euros1"))
        RowCIERRE("Euros2") = CastLambda(SourceRow("Euros2"))
        RowCIERRE("TransferenciaEuros") = CastLambda(SourceRow("TransferenciaEuros"))
        RowCIERRE("TransferenciaEuros1") = CastLambda(SourceRow("TransferenciaEuros1"))
        RowCIERRE("TransferenciaEuros2") = CastLambda(SourceRow("TransferenciaEuros2"))
        RowCIERRE("TarjetaEuros") = CastLambda(SourceRow("TarjetaEuros"))
        RowCIERRE("TarjetaEuros1") = CastLambda(SourceRow("TarjetaEuros1"))
        RowCIERRE("TarjetaEuros2") = CastLambda(SourceRow("TarjetaEuros2"))
        RowCIERRE("Pesos") = CastLambda(SourceRow("Pesos"))
        RowCIERRE("Pesos1") = CastLambda(SourceRow("Pesos1"))
        RowCIERRE("Pesos2") = CastLambda(SourceRow("Pesos2"))
        RowCIERRE("TransferenciaPesos") = CastLambda(SourceRow("TransferenciaPesos"))
        RowCIERRE("TransferenciaPesos1") = CastLambda(SourceRow("TransferenciaPesos1"))
        RowCIERRE("TransferenciaPesos2") = CastLambda(SourceRow("TransferenciaPesos2"))
        RowCIERRE("TarjetaPesos") = CastLambda(SourceRow("TarjetaPesos"))
        RowCIERRE("TarjetaPesos1") = CastLambda(SourceRow("TarjetaPesos1"))
        RowCIERRE("TarjetaPesos2") = CastLambda(SourceRow("TarjetaPesos2"))
        RowCIERRE("NC") = CastLambda(SourceRow("NC"))
        RowCIERRE("NC1") = CastLambda(SourceRow("NC1"))
        RowCIERRE("NC2") = CastLambda(SourceRow("NC2"))
        RowCIERRE("Egresos") = CastLambda(SourceRow("Egresos"))
        RowCIERRE("Egresos1") = CastLambda(SourceRow("Egresos1"))
        RowCIERRE("Egresos2") = CastLambda(SourceRow("Egresos2"))
        RowCIERRE("Retenciones") = CastLambda(SourceRow("Retenciones"))
        RowCIERRE("Retenciones1") = CastLambda(SourceRow("Retenciones1"))
        RowCIERRE("Retenciones2") = CastLambda(SourceRow("Retenciones2"))
        RowCIERRE("TotalPagoNotaCredito") = CastLambda(SourceRow("TotalPagoNotaCredito"))
        RowCIERRE("TotalPagoNotaCredito1") = CastLambda(SourceRow("TotalPagoNotaCredito1"))
        RowCIERRE("TotalPagoNotaCredito2") = CastLambda(SourceRow("TotalPagoNotaCredito2"))
        RowCIERRE("VueltoEfectivo") = CastLambda(SourceRow("VueltoEfectivo"))
        RowCIERRE("VueltoEfectivo1") = CastLambda(SourceRow("VueltoEfectivo1"))
        RowCIERRE("VueltoEfectivo2") = CastLambda(SourceRow("VueltoEfectivo2"))
        RowCIERRE("VueltoEfectivoUSD") = CastLambda(SourceRow("VueltoEfectivoUSD"))
        RowCIERRE("VueltoEfectivoUSD1") = CastLambda(SourceRow("VueltoEfectivoUSD1"))
        RowCIERRE("VueltoEfectivoUSD2") = CastLambda(SourceRow("VueltoEfectivoUSD2"))
        RowCIERRE("VueltoEfectivoEUR") = CastLambda(SourceRow("VueltoEfectivoEUR"))
        RowCIERRE("VueltoEfectivoEUR1") = CastLambda(SourceRow("VueltoEfectivoEUR1"))
        RowCIERRE("VueltoEfectivoEUR2") = CastLambda(SourceRow("VueltoEfectivoEUR2"))
        RowCIERRE("VueltoEfectivoCOP") = CastLambda(SourceRow("VueltoEfectivoCOP"))
        RowCIERRE("VueltoEfectivoCOP1") = CastLambda(SourceRow("VueltoEfectivoCOP1"))
        RowCIERRE("VueltoEfectivoCOP2") = CastLambda(SourceRow("VueltoEfectivoCOP2"))
        RowCIERRE("VueltoOFP") = CastLambda(SourceRow("VueltoOFP"))
        ' DataColumnCollection resolves names case-insensitively when there is no exact-case
        ' match, so this lowercase name still reaches the column if the table has no separate
        ' column spelled that way.
        RowCIERRE("vueltoOFP1") = CastLambda(SourceRow("vueltoOFP1"))
        RowCIERRE("VueltoOFP2") = CastLambda(SourceRow("VueltoOFP2"))
        RowCIERRE("Sobrante") = CastLambda(SourceRow("Sobrante"))
        RowCIERRE("Sobrante1") = CastLambda(SourceRow("Sobrante1"))
        RowCIERRE("Sobrante2") = CastLambda(SourceRow("Sobrante2"))
        RowCIERRE("PaseaBoveda") = CastLambda(SourceRow("PaseaBoveda"))
        RowCIERRE("PaseaBoveda1") = CastLambda(SourceRow("PaseaBoveda1"))
        RowCIERRE("PaseaBoveda2") = CastLambda(SourceRow("PaseaBoveda2"))
        ' IGTF, the single Vuelto columns further down, FondoDeCaja and TotalFacturaContado have
        ' no 1 and 2 variants, so each maps one column to one column.
        RowCIERRE("IGTF") = CastLambda(SourceRow("IGTF"))
        RowCIERRE("TotalMerchant") = CastLambda(SourceRow("TotalMerchant"))
        RowCIERRE("TotalMerchant1") = CastLambda(SourceRow("TotalMerchant1"))
        RowCIERRE("TotalMerchant2") = CastLambda(SourceRow("TotalMerchant2"))
        RowCIERRE("TotalMegaSoft") = CastLambda(SourceRow("TotalMegaSoft"))
        RowCIERRE("TotalMegaSoft1") = CastLambda(SourceRow("TotalMegaSoft1"))
        RowCIERRE("TotalMegaSoft2") = CastLambda(SourceRow("TotalMegaSoft2"))
        RowCIERRE("TotalPagoMovil") = CastLambda(SourceRow("TotalPagoMovil"))
        RowCIERRE("TotalPagoMovil1") = CastLambda(SourceRow("TotalPagoMovil1"))
        RowCIERRE("TotalPagoMovil2") = CastLambda(SourceRow("TotalPagoMovil2"))
        RowCIERRE("TotalAnticipos") = CastLambda(SourceRow("TotalAnticipos"))
        RowCIERRE("TotalAnticipos1") = CastLambda(SourceRow("TotalAnticipos1"))
        RowCIERRE("TotalAnticipos2") = CastLambda(SourceRow("TotalAnticipos2"))
        RowCIERRE("VueltoPagoMovil") = CastLambda(SourceRow("VueltoPagoMovil"))
        RowCIERRE("VueltoMerchant") = CastLambda(SourceRow("VueltoMerchant"))
        RowCIERRE("VueltoTransferencia") = CastLambda(SourceRow("VueltoTransferencia"))
        RowCIERRE("VueltoTransferenciaOM") = CastLambda(SourceRow("VueltoTransferenciaOM"))
        RowCIERRE("FondoDeCaja") = CastLambda(SourceRow("FondoDeCaja"))
        RowCIERRE("TotalFacturaCredito") = CastLambda(SourceRow("TotalFacturaCredito"))
        RowCIERRE("TotalFacturaCredito1") = CastLambda(SourceRow("TotalFacturaCredito1"))
        RowCIERRE("TotalFacturaCredito2") = CastLambda(SourceRow("TotalFacturaCredito2"))
        RowCIERRE("TotalReintegros") = CastLambda(SourceRow("TotalReintegros"))
        RowCIERRE("TotalReintegros") = CastLambda(SourceRow("TotalReintegros"))
        RowCIERRE("TotalReintegros1") = CastLambda(SourceRow("TotalReintegros1"))
        RowCIERRE("TotalReintegros2") = CastLambda(SourceRow("TotalReintegros2"))
        RowCIERRE("TotalFacturaContado") = CastLambda(SourceRow("TotalFacturaContado"))
        RowCIERRE("TotalCashea") = CastLambda(SourceRow("TotalCashea"))
        RowCIERRE("TotalCashea1") = CastLambda(SourceRow("TotalCashea1"))
        RowCIERRE("TotalCashea2") = CastLambda(SourceRow("TotalCashea2"))
        RowCIERRE("TotalGiftCard") = CastLambda(SourceRow("TotalGiftCard"))
        RowCIERRE("TotalGiftCard1") = CastLambda(SourceRow("TotalGiftCard1"))
        RowCIERRE("TotalGiftCard2") = CastLambda(SourceRow("TotalGiftCard2"))
        RowCIERRE("OtrasRetenciones") = CastLambda(SourceRow("OtrasRetenciones"))
        RowCIERRE("OtrasRetenciones1") = CastLambda(SourceRow("OtrasRetenciones1"))
        RowCIERRE("OtrasRetenciones2") = CastLambda(SourceRow("OtrasRetenciones2"))
        RowCIERRE("TotalWallet") = CastLambda(SourceRow("TotalWallet"))
        RowCIERRE("TotalWallet1") = CastLambda(SourceRow("TotalWallet1"))
        RowCIERRE("TotalWallet2") = CastLambda(SourceRow("TotalWallet2"))
        RowCIERRE("TotalCupon") = CastLambda(SourceRow("TotalCupon"))
        RowCIERRE("TotalCupon1") = CastLambda(SourceRow("TotalCupon1"))
        RowCIERRE("TotalCupon2") = CastLambda(SourceRow("TotalCupon2"))
        RowCIERRE("TotalPagoPtosFidelidad") = CastLambda(SourceRow("TotalPagoPtosFidelidad"))
        RowCIERRE("TotalPagoPtosFidelidad1") = CastLambda(SourceRow("TotalPagoPtosFidelidad1"))
        RowCIERRE("TotalPagoPtosFidelidad2") = CastLambda(SourceRow("TotalPagoPtosFidelidad2"))
        RowCIERRE("TotalBeneficioCorp") = CastLambda(SourceRow("TotalBeneficioCorp"))
        RowCIERRE("TotalBeneficioCorp1") = CastLambda(SourceRow("TotalBeneficioCorp1"))
        RowCIERRE("TotalBeneficioCorp2") = CastLambda(SourceRow("TotalBeneficioCorp2"))
        RowCIERRE("TotalPagoEcommerce") = CastLambda(SourceRow("TotalPagoEcommerce"))
        RowCIERRE("TotalPagoEcommerce1") = CastLambda(SourceRow("TotalPagoEcommerce1"))
        RowCIERRE("TotalPagoEcommerce2") = CastLambda(SourceRow("TotalPagoEcommerce2"))
        RowCIERRE("TotalOtrasFormasPago") = CastLambda(SourceRow("TotalOtrasFormasPago"))
        RowCIERRE("TotalOtrasFormasPago1") = CastLambda(SourceRow("TotalOtrasFormasPago1"))
        RowCIERRE("TotalOtrasFormasPago2") = CastLambda(SourceRow("TotalOtrasFormasPago2"))
        RowCIERRE("TotalBioPago") = CastLambda(SourceRow("TotalBioPago"))
        RowCIERRE("TotalBioPago1") = CastLambda(SourceRow("TotalBioPago1"))
        RowCIERRE("TotalBioPago2") = CastLambda(SourceRow("TotalBioPago2"))
        ' The totals are copied and scaled like any other column, not recomputed from the parts
        ' above. SourceRow must therefore already hold totals that match its own components.
        RowCIERRE("Total") = CastLambda(SourceRow("Total"))
        RowCIERRE("Total1") = CastLambda(SourceRow("Total1"))
        RowCIERRE("Total2") = CastLambda(SourceRow("Total2"))
        RowCIERRE("TotalCierre") = CastLambda(SourceRow("TotalCierre"))
    End Sub

    ''' <summary>
    ''' Reformats the opening amount and the tagged amount boxes to two decimals for display.
    ''' FormatNumber groups digits by the current culture, so under en-US, "1234.5" becomes
    ''' "1,234.50". Text that cannot convert to a number makes FormatNumber throw
    ''' InvalidCastException.
    ''' </summary>
    Private Sub FormatearMontosCargaInicial()
        Txt_MontoApertura.Text = FormatNumber(Txt_MontoApertura.Text, 2)

        Dim Tbxs = Panel1.Controls.OfType(Of TextBox)
        ' Only direct children of Panel1 are visited; text boxes inside nested containers are left
        ' untouched.
        For Each controlTxt As TextBox In Panel1.Controls.OfType(Of TextBox)
            ' Only boxes tagged "D", "T" or "A" are formatted, and other tags are skipped.
            ' Tag.ToString is called on every TextBox in the panel, so each one needs a
            ' non-Nothing Tag. VB's Or evaluates all three comparisons, not just the first that
            ' matches.
            If controlTxt.Tag.ToString = "D" Or controlTxt.Tag.ToString = "T" Or controlTxt.Tag.ToString = "A" Then
                controlTxt.Text = FormatNumber(controlTxt.Text, 2)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Converts Monto, taken to be in the base currency, into the currency shown in cmb_Moneda. The
    ''' comparisons are exact string matches on the combo text. Any text other than "USD", "EUR" or
    ''' "COP", including an empty selection, returns Monto unchanged.
    ''' </summary>
    Private Function CalculoMontosOM(ByVal Monto As Decimal) As Decimal
        Dim MontoDevuelto As Decimal
        If cmb_Moneda.Text = "USD" Then
            ' This divides by the USD rate: with TasaUsd = 36.5, a Monto of 365 returns 10. A zero
            ' rate makes the division throw.
            MontoDevuelto = Monto / ConfigPOS.TasaCambio.TasaUsd
        ElseIf cmb_Moneda.Text = "EUR" Then
            MontoDevuelto = Monto / ConfigPOS.TasaCambio.TasaEuro
        ElseIf cmb_Moneda.Text = "COP" Then
            ' Pesos are reached through dollars: the amount is first converted to USD and then
            ' multiplied by the pesos rate. With Monto = 365, TasaUsd = 36.5 and TasaPesos = 4000,
            ' the result is (365 / 36.5) * 4000 = 40000.
            MontoDevuelto = (Monto / ConfigPOS.TasaCambio.TasaUsd) * ConfigPOS.TasaCambio.TasaPesos
        Else
            MontoDevuelto = Monto
        End If

        Return MontoDevuelto
    End Function

End Class
