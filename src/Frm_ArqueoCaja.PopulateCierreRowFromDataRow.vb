' Copies a cash-closing summary from one DataRow into another and converts amounts into the
' currency picked on the form. PopulateCierreRowFromDataRow first fills the header columns from
' the form's labels and text boxes and from Globales. It then copies each monetary column from
' SourceRow, multiplied by one shared factor. CalculoMontosOM is a separate helper that divides a
' local amount by a rate chosen from cmb_Moneda. Both methods read the rates held in
' Globales.ConfigPOS.TasaCambio, so those rates must be loaded before either runs.
Imports DevComponents.DotNetBar
Imports System.Drawing
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data
Imports System.Data.SqlClient
Partial Public Class Frm_ArqueoCaja
    Inherits System.Windows.Forms.Form

#Region "Funciones"

    ''' <summary>
    ''' Writes into RowCIERRE in place and returns nothing. The caller owns the row and decides when
    ''' to add it to its table or save it. Every column named here must exist in both rows. A
    ''' missing name makes DataRow.Item throw ArgumentException, and the row is then left partly
    ''' filled.
    ''' </summary>
    Private Sub PopulateCierreRowFromDataRow(RowCIERRE As DataRow, SourceRow As DataRow,
                                  TasaMultiplicacion As Decimal, Fecha As Date)
        ' Shared scaling helper for every amount below. CDec turns the boxed column value into
        ' Decimal before the multiply. For example, a stored 250.00 with TasaMultiplicacion 2
        ' gives 500.00, and with 1 it comes through unchanged. CDec cannot convert DBNull.Value
        ' and throws InvalidCastException, so every amount column read here must hold a value, not
        ' null.
        Dim Monto = Function(ByVal i As Object) As Decimal
                        Return CDec(i) * TasaMultiplicacion
                    End Function
        With RowCIERRE
            ' Header values are taken from the form as text. Each one is converted to the target
            ' column's type when it is assigned, so text that won't parse into that type makes the
            ' assignment fail.
            .Item("NroCierre") = Lbl_NumCierre.Text
            .Item("NroTurno") = Globales.NroTurno
            .Item("FechaCierre") = Fecha
            .Item("Facturas") = Txt_facturas.Text
            .Item("Notas") = Txt_nc.Text
            .Item("Comentario") = Txt_Comentarios.Text
            .Item("CodCaja") = Globales.ConfigCaja.CodCaja
            .Item("CodApertura") = Globales.CodApertura
            ' NCorteZ receives the same label text as NroCierre, so the two columns always match
            ' in rows built here.
            .Item("NCorteZ") = Lbl_NumCierre.Text
            .Item("CodVendedorPOS") = Globales.CodigoVendedorPOS
            .Item("FacturasCredito") = Txt_TotalFactCredito.Text
            ' The stored rate is always the USD rate from configuration. It does not depend on
            ' TasaMultiplicacion, so this column is not scaled with the amounts.
            .Item("TasaDeCambio") = Globales.ConfigPOS.TasaCambio.TasaUsd
            ' From here on, most amounts come as a base column plus columns suffixed 1 and 2. Each
            ' of the three is read and scaled on its own, and a new group has to be added in all
            ' three forms on both rows.
            .Item("Efectivo") = Monto(SourceRow("Efectivo"))
            .Item("Efectivo1") = Monto(SourceRow("Efectivo1"))
            .Item("Efectivo2") = Monto(SourceRow("Efectivo2"))
            .Item("Cheque") = Monto(SourceRow("Cheque"))
            .Item("Cheque1") = Monto(SourceRow("Cheque1"))
            .Item("Cheque2") = Monto(SourceRow("Cheque2"))
            .Item("Debito") = Monto(SourceRow("Debito"))
            .Item("Debito1") = Monto(SourceRow("Debito1"))
            .Item("Debito2") = Monto(SourceRow("Debito2"))
            .Item("Credito") = Monto(SourceRow("Credito"))
            .Item("Credito1") = Monto(SourceRow("Credito1"))
            .Item("Credito2") = Monto(SourceRow("Credito2"))
            .Item("TALim") = Monto(SourceRow("TALim"))
            .Item("TALim1") = Monto(SourceRow("TALim1"))
            .Item("TALim2") = Monto(SourceRow("TALim2"))
            .Item("TiAlim") = Monto(SourceRow("TiAlim"))
            .Item("TiAlim1") = Monto(SourceRow("TiAlim1"))
            .Item("TiAlim2") = Monto(SourceRow("TiAlim2"))
            .Item("Transferencia") = Monto(SourceRow("Transferencia"))
            .Item("Transferencia1") = Monto(SourceRow("Transferencia1"))
            .Item("Transferencia2") = Monto(SourceRow("Transferencia2"))
            .Item("Dolares") = Monto(SourceRow("Dolares"))
            .Item("Dolares1") = Monto(SourceRow("Dolares1"))
            .Item("Dolares2") = Monto(SourceRow("Dolares2"))
            .Item("TransferenciaUSD") = Monto(SourceRow("TransferenciaUSD"))
            .Item("TransferenciaUSD1") = Monto(SourceRow("TransferenciaUSD1"))
            .Item("TransferenciaUSD2") = Monto(SourceRow("TransferenciaUSD2"))
            .Item("TarjetaUSD") = Monto(SourceRow("TarjetaUSD"))
            .Item("TarjetaUSD1") = Monto(SourceRow("TarjetaUSD1"))
            .Item("TarjetaUSD2") = Monto(SourceRow("TarjetaUSD2"))
            .Item("Euros") = Monto(SourceRow("Euros"))
            .Item("Euros1") = Monto(SourceRow("Euros1"))
            .Item("Euros2") = Monto(SourceRow("Euros2"))
            .Item("TransferenciaEuros") = Monto(SourceRow("TransferenciaEuros"))
            .Item("TransferenciaEuros1") = Monto(SourceRow("TransferenciaEuros1"))
            .Item("TransferenciaEuros2") = Monto(SourceRow("TransferenciaEuros2"))
            .Item("TarjetaEuros") = Monto(SourceRow("TarjetaEuros"))
            .Item("TarjetaEuros1") = Monto(SourceRow("TarjetaEuros1"))
            .Item("TarjetaEuros2") = Monto(SourceRow("TarjetaEuros2"))
            .Item("Pesos") = Monto(SourceRow("Pesos"))
            .Item("Pesos1") = Monto(SourceRow("Pesos1"))
            .Item("Pesos2") = Monto(SourceRow("Pesos2"))
            .Item("TransferenciaPesos") = Monto(SourceRow("TransferenciaPesos"))
            .Item("TransferenciaPesos1") = Monto(SourceRow("TransferenciaPesos1"))
            .Item("TransferenciaPesos2") = Monto(SourceRow("TransferenciaPesos2"))
            .Item("TarjetaPesos") = Monto(SourceRow("TarjetaPesos"))
            .Item("TarjetaPesos1") = Monto(SourceRow("TarjetaPesos1"))
            .Item("TarjetaPesos2") = Monto(SourceRow("TarjetaPesos2"))
            .Item("NC") = Monto(SourceRow("NC"))
            .Item("NC1") = Monto(SourceRow("NC1"))
            .Item("NC2") = Monto(SourceRow("NC2"))
            .Item("Egresos") = Monto(SourceRow("Egresos"))
            .Item("Egresos1") = Monto(SourceRow("Egresos1"))
            .Item("Egresos2") = Monto(SourceRow("Egresos2"))
            .Item("Retenciones") = Monto(SourceRow("Retenciones"))
            .Item("Retenciones1") = Monto(SourceRow("Retenciones1"))
            .Item("Retenciones2") = Monto(SourceRow("Retenciones2"))
            .Item("TotalPagoNotaCredito") = Monto(SourceRow("TotalPagoNotaCredito"))
            .Item("TotalPagoNotaCredito1") = Monto(SourceRow("TotalPagoNotaCredito1"))
            .Item("TotalPagoNotaCredito2") = Monto(SourceRow("TotalPagoNotaCredito2"))
            .Item("VueltoEfectivo") = Monto(SourceRow("VueltoEfectivo"))
            .Item("VueltoEfectivo1") = Monto(SourceRow("VueltoEfectivo1"))
            .Item("VueltoEfectivo2") = Monto(SourceRow("VueltoEfectivo2"))
            .Item("VueltoEfectivoUSD") = Monto(SourceRow("VueltoEfectivoUSD"))
            .Item("VueltoEfectivoUSD1") = Monto(SourceRow("VueltoEfectivoUSD1"))
            .Item("VueltoEfectivoUSD2") = Monto(SourceRow("VueltoEfectivoUSD2"))
            .Item("VueltoEfectivoEUR") = Monto(SourceRow("VueltoEfectivoEUR"))
            .Item("VueltoEfectivoEUR1") = Monto(SourceRow("VueltoEfectivoEUR1"))
            .Item("VueltoEfectivoEUR2") = Monto(SourceRow("VueltoEfectivoEUR2"))
            .Item("VueltoEfectivoCOP") = Monto(SourceRow("VueltoEfectivoCOP"))
            .Item("VueltoEfectivoCOP1") = Monto(SourceRow("VueltoEfectivoCOP1"))
            .Item("VueltoEfectivoCOP2") = Monto(SourceRow("VueltoEfectivoCOP2"))
            .Item("VueltoOFP") = Monto(SourceRow("VueltoOFP"))
            ' DataColumnCollection first looks for an exact name match and then falls back to a
            ' case-insensitive one. This lowercase name therefore still resolves as long as only
            ' one column matches it when case is ignored.
            .Item("vueltoOFP1") = Monto(SourceRow("vueltoOFP1"))
            .Item("VueltoOFP2") = Monto(SourceRow("VueltoOFP2"))
            .Item("Sobrante") = Monto(SourceRow("Sobrante"))
            .Item("Sobrante1") = Monto(SourceRow("Sobrante1"))
            .Item("Sobrante2") = Monto(SourceRow("Sobrante2"))
            .Item("PaseaBoveda") = Monto(SourceRow("PaseaBoveda"))
            .Item("PaseaBoveda1") = Monto(SourceRow("PaseaBoveda1"))
            .Item("PaseaBoveda2") = Monto(SourceRow("PaseaBoveda2"))
            ' IGTF is read as a single column with no 1 or 2 variant. Only the base value is
            ' copied.
            .Item("IGTF") = Monto(SourceRow("IGTF"))
            .Item("TotalMerchant") = Monto(SourceRow("TotalMerchant"))
            .Item("TotalMerchant1") = Monto(SourceRow("TotalMerchant1"))
            .Item("TotalMerchant2") = Monto(SourceRow("TotalMerchant2"))
            .Item("TotalMegaSoft") = Monto(SourceRow("TotalMegaSoft"))
            .Item("TotalMegaSoft1") = Monto(SourceRow("TotalMegaSoft1"))
            .Item("TotalMegaSoft2") = Monto(SourceRow("TotalMegaSoft2"))
            .Item("TotalPagoMovil") = Monto(SourceRow("TotalPagoMovil"))
            .Item("TotalPagoMovil1") = Monto(SourceRow("TotalPagoMovil1"))
            .Item("TotalPagoMovil2") = Monto(SourceRow("TotalPagoMovil2"))
            .Item("TotalAnticipos") = Monto(SourceRow("TotalAnticipos"))
            .Item("TotalAnticipos1") = Monto(SourceRow("TotalAnticipos1"))
            .Item("TotalAnticipos2") = Monto(SourceRow("TotalAnticipos2"))
            ' These change and fund columns also exist only in base form, unlike the neighbouring
            ' groups.
            .Item("VueltoPagoMovil") = Monto(SourceRow("VueltoPagoMovil"))
            .Item("VueltoMerchant") = Monto(SourceRow("VueltoMerchant"))
            .Item("VueltoTransferencia") = Monto(SourceRow("VueltoTransferencia"))
            .Item("VueltoTransferenciaOM") = Monto(SourceRow("VueltoTransferenciaOM"))
            .Item("FondoDeCaja") = Monto(SourceRow("FondoDeCaja"))
            .Item("TotalFacturaCredito") = Monto(SourceRow("TotalFacturaCredito"))
            .Item("TotalFacturaCredito1") = Monto(SourceRow("TotalFacturaCredito1"))
            .Item("TotalFacturaCredito2") = Monto(SourceRow("TotalFacturaCredito2"))
            .Item("TotalReintegros") = Monto(SourceRow("TotalReintegros"))
            .Item("TotalReintegros") = Monto(SourceRow("TotalReintegros"))
            .Item("TotalReintegros1") = Monto(SourceRow("TotalReintegros1"))
            .Item("TotalReintegros2") = Monto(SourceRow("TotalReintegros2"))
            ' TotalFacturaContado has no suffixed variants. It is copied once, while
            ' TotalFacturaCredito above has all three.
            .Item("TotalFacturaContado") = Monto(SourceRow("TotalFacturaContado"))
            .Item("TotalCashea") = Monto(SourceRow("TotalCashea"))
            .Item("TotalCashea1") = Monto(SourceRow("TotalCashea1"))
            .Item("TotalCashea2") = Monto(SourceRow("TotalCashea2"))
            .Item("TotalGiftCard") = Monto(SourceRow("TotalGiftCard"))
            .Item("TotalGiftCard1") = Monto(SourceRow("TotalGiftCard1"))
            .Item("TotalGiftCard2") = Monto(SourceRow("TotalGiftCard2"))
            .Item("OtrasRetenciones") = Monto(SourceRow("OtrasRetenciones"))
            .Item("OtrasRetenciones1") = Monto(SourceRow("OtrasRetenciones1"))
            .Item("OtrasRetenciones2") = Monto(SourceRow("OtrasRetenciones2"))
            .Item("TotalWallet") = Monto(SourceRow("TotalWallet"))
            .Item("TotalWallet1") = Monto(SourceRow("TotalWallet1"))
            .Item("TotalWallet2") = Monto(SourceRow("TotalWallet2"))
            .Item("TotalCupon") = Monto(SourceRow("TotalCupon"))
            .Item("TotalCupon1") = Monto(SourceRow("TotalCupon1"))
            .Item("TotalCupon2") = Monto(SourceRow("TotalCupon2"))
            .Item("TotalPagoPtosFidelidad") = Monto(SourceRow("TotalPagoPtosFidelidad"))
            .Item("TotalPagoPtosFidelidad1") = Monto(SourceRow("TotalPagoPtosFidelidad1"))
            .Item("TotalPagoPtosFidelidad2") = Monto(SourceRow("TotalPagoPtosFidelidad2"))

            .Item("TotalBeneficioCorp") = Monto(SourceRow("TotalBeneficioCorp"))
            .Item("TotalBeneficioCorp1") = Monto(SourceRow("TotalBeneficioCorp1"))
            .Item("TotalBeneficioCorp2") = Monto(SourceRow("TotalBeneficioCorp2"))

            .Item("TotalPagoEcommerce") = Monto(SourceRow("TotalPagoEcommerce"))
            .Item("TotalPagoEcommerce1") = Monto(SourceRow("TotalPagoEcommerce1"))
            .Item("TotalPagoEcommerce2") = Monto(SourceRow("TotalPagoEcommerce2"))

            .Item("TotalOtrasFormasPago") = Monto(SourceRow("TotalOtrasFormasPago"))
            .Item("TotalOtrasFormasPago1") = Monto(SourceRow("TotalOtrasFormasPago1"))
            .Item("TotalOtrasFormasPago2") = Monto(SourceRow("TotalOtrasFormasPago2"))

            .Item("TotalBioPago") = Monto(SourceRow("TotalBioPago"))
            .Item("TotalBioPago1") = Monto(SourceRow("TotalBioPago1"))
            .Item("TotalBioPago2") = Monto(SourceRow("TotalBioPago2"))

            ' The totals are copied and scaled, not recomputed from the parts. Multiplying by one
            ' factor is linear, so a source total that equals the sum of its parts still does
            ' afterwards, apart from Decimal rounding. For example, 100 + 50 = 150, and scaled by
            ' 2 this gives 200 + 100 = 300.
            .Item("Total") = Monto(SourceRow("Total"))
            .Item("Total1") = Monto(SourceRow("Total1"))
            .Item("Total2") = Monto(SourceRow("Total2"))
            ' TotalCierre is only read in base form; no TotalCierre1 or TotalCierre2 is used.
            .Item("TotalCierre") = Monto(SourceRow("TotalCierre"))

        End With
    End Sub

    ''' <summary>
    ''' Turns an amount in the local currency into the currency selected in cmb_Moneda by dividing
    ''' by that currency's configured rate. Any selection other than USD, EUR or COP returns the
    ''' amount unchanged. A rate of zero makes the Decimal division throw DivideByZeroException.
    ''' </summary>
    Private Function CalculoMontosOM(Monto As Decimal) As Decimal

        ' The USD test reads SelectedValue, while the EUR and COP tests compare the displayed
        ' Text. Which branch runs therefore depends on both the bound value and the caption. For
        ' example, with TasaUsd 36, an amount of 3600 returns 100.
        If cmb_Moneda.SelectedValue = "USD" Then
            Return Monto / Globales.ConfigPOS.TasaCambio.TasaUsd
        ElseIf cmb_Moneda.Text = "EUR" Then
            ' EUR works like USD but uses TasaEuro. For example, 4000 with a TasaEuro of 40
            ' returns 100.
            Return Monto / Globales.ConfigPOS.TasaCambio.TasaEuro
        ElseIf cmb_Moneda.Text = "COP" Then
            ' COP is derived through USD. The amount is first divided by TasaUsd and then
            ' multiplied by TasaPesos. For example, 3600 / 36 = 100, and 100 × 4000 = 400000.
            ' Dividing first keeps the intermediate value in USD, but it can carry Decimal
            ' rounding into the multiply.
            Return (Monto / Globales.ConfigPOS.TasaCambio.TasaUsd) * Globales.ConfigPOS.TasaCambio.TasaPesos
        Else
            ' Reached for the local currency, or for any value the earlier tests did not match,
            ' including an empty selection.
            Return Monto
        End If

    End Function

#End Region

End Class
