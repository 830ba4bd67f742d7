' Fills the cash-count form from two datasets. DataMontos supplies the expected amounts per
' payment method, along with egresses, vault transfers, advances, opening float, refunds and
' transaction counters, and DataMontosArqueo supplies the counted amounts. Most payment methods
' use three text boxes: the plain name holds the expected amount, the name ending in 1 the counted
' amount, and the name ending in 2 the counted-minus-expected difference. Every amount is written
' as two-decimal text, and later steps parse that text back, so the boxes are the shared state
' between blocks and their order matters. Option Strict Off is what lets the code add DataRow
' items directly and assign them to Text properties without explicit conversions.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports EVSAZA.Globales
Imports System.ComponentModel


Partial Public Class Frm_ArqueoCaja
    Inherits Form


    ''' <summary>
    ''' Loads every amount and counter onto the form and then calls SumaArqueoTeorico and
    ''' SumaArqueo. They run last so that they see the boxes in their final state, including the
    ''' opening-float adjustment. Any exception stops the filling at that point. Boxes already
    ''' written keep their new text, and the rest keep whatever they held before.
    ''' </summary>
    Private Sub CargarMontosparaArqueo()
        ' A single Try covers the whole load, so a missing named table, a DBNull where no check
        ' exists, or unparsable box text all end in the message box in the Catch.
        Try

            ' Despite its name, this ends up holding the sum of egresses whose type code is not
            ' "04". That total is shown as the egress amount in all three egress columns.
            Dim MontoTotalEnCaja As Decimal = 0
            ' Sum and count of egresses with type code "04". They are kept apart from the other
            ' egresses and shown in their own reimbursement box.
            Dim montoegresosPagoNC As Decimal = 0
            Dim NumEgresosPagoNC As Integer = 0
            Dim Numegresos As Integer = 0
            ' Once the dataset has any table at all, the code expects every named table it reads
            ' below to be present. A missing name yields Nothing from the table collection, and
            ' the first .Rows call then throws into the Catch.
            If DataMontos.Tables.Count > 0 Then

                ' Only the first row of "Montos" is read. The change amounts, the counted column
                ' and the first set of differences all sit inside this check, so without a
                ' "Montos" row none of them are refreshed.
                If DataMontos.Tables("Montos").Rows.Count > 0 Then
                    Txt_CobradoFacturasContado.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoFacturaContado"), 2)
                    Txt_Efectivo.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoEfectivo"), 2)
                    Txt_TarjDebito.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoTarjetadebito"), 2)
                    Txt_TarjCredito.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoTarjetacredito"), 2)
                    Txt_TransferenciaUSD.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoTransDolares"), 2)
                    Txt_Dolares.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoDolares"), 2)
                    Txt_TarjetaUSD.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoTarjetaOM"), 2)
                    Txt_transEUROS.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoTransEUROS"), 2)
                    Txt_Euros.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoEUROS"), 2)
                    Txt_transPESOS.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoTransPESOS"), 2)
                    Txt_Pesos.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoPESOS"), 2)
                    Txt_Transferencia.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoTransferencia"), 2)

                    ' The configuration flag decides which column feeds the note-payment box:
                    ' client advance payments when the module handles balances in favour,
                    ' credit-note payments otherwise. The same switch is applied to its counter at
                    ' the bottom.
                    If Globales.ConfigPOS.Modulos.ManejaSaldoAfavor Then
                        Txt_PagoNotaCred.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoPagoAnticipoCliente"), 2)
                    Else
                        Txt_PagoNotaCred.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoPagoNotaCredito"), 2)
                    End If

                    Txt_Merchant.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoMerchant"), 2)
                    Txt_Megasoft.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoTransferenciaMerchant"), 2)
                    Txt_PagoMovil.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoPagoMovil"), 2)

                    Txt_BioPago.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoBioPago"), 2)
                    Txt_Cashea.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoCashea"), 2)

                    Txt_GiftCard.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoGiftCard"), 2)

                    Txt_OtrasRetenciones.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoOtrasRetenciones"), 2)

                    Txt_Wallet.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoWallet"), 2)

                    Txt_Cupon.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoCupon"), 2)

                    Txt_PagoPtosFidelidad.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoPagoPtosFidelidad"), 2)

                    Txt_BeneficioCorporativo.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoBeneficioCorp"), 2)

                    Txt_PagosEcommerce.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoPagoEcommerce"), 2)

                    Txt_OtrasFormasPago.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoOtrasFormaPago"), 2)

                    ' Adds the foreign-currency pieces (dollars in cash and transfer, OM card,
                    ' euros and pesos in cash and transfer) into one figure. The addition is
                    ' late-bound on Object values, which works only because Option Strict is Off.
                    Dim suma As Decimal = DataMontos.Tables("Montos").Rows(0).Item("MontoDolaresE") + DataMontos.Tables("Montos").Rows(0).Item("MontoDolaresT") + DataMontos.Tables("Montos").Rows(0).Item("TarjetaOMUsd") + DataMontos.Tables("Montos").Rows(0).Item("MontoEurosE") + DataMontos.Tables("Montos").Rows(0).Item("MontoEurosT") + DataMontos.Tables("Montos").Rows(0).Item("MontoPesosE") + DataMontos.Tables("Montos").Rows(0).Item("MontoPesosT")
                    Txt_OM.Text = FormatNumber(suma, 2)

                    'Nota de credito 
                    If IsDBNull(DataMontos.Tables("Montos").Rows(0).Item("MontoNotadecredito")) Then
                        Txt_NotaCredito.Text =
                        FormatNumber(0, 2)
                    Else
                        Txt_NotaCredito.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoNotadecredito"), 2)
                    End If

                    'Factura de credito 
                    If IsDBNull(DataMontos.Tables("Montos").Rows(0).Item("MontoFacturaCredito")) Then
                        Txt_FactCredito.Text =
                        FormatNumber(0, 2)
                    Else
                        Txt_FactCredito.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoFacturaCredito"), 2)
                    End If
                    If IsDBNull(DataMontos.Tables("Montos").Rows(0).Item("MontoRetenido")) Then
                        Txt_Retenciones.Text =
                        FormatNumber(0, 2)
                    Else
                        Txt_Retenciones.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoRetenido"), 2)
                    End If

                    ' IGTF has no counted box. Its difference is derived from this value alone
                    ' further down.
                    Txt_IGTF.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("IGTF"), 2)

                    ' Change amounts are shown for information only. They have no counted or
                    ' difference column here, and when "Vueltos" has no row the boxes keep their
                    ' previous text.
                    If DataMontos.Tables("Vueltos").Rows.Count > 0 Then
                        Txt_VueltoEfectivo.Text = FormatNumber(DataMontos.Tables("Vueltos").Rows(0).Item("MontoVueltoEfectivo"), 2)
                        Txt_VueltoEfectivoUSD.Text = FormatNumber(DataMontos.Tables("Vueltos").Rows(0).Item("MontoVueltoUSD"), 2)
                        Txt_VueltoEfectivoEUR.Text = FormatNumber(DataMontos.Tables("Vueltos").Rows(0).Item("MontoVueltoEUR"), 2)
                        Txt_VueltoEfectivoCOP.Text = FormatNumber(DataMontos.Tables("Vueltos").Rows(0).Item("MontoVueltoCOP"), 2)
                        Txt_VueltoPagoMovil.Text = FormatNumber(DataMontos.Tables("Vueltos").Rows(0).Item("MontoVueltoPagoMovil"), 2)
                        Txt_VueltoMerchant.Text = FormatNumber(DataMontos.Tables("Vueltos").Rows(0).Item("MontoVueltoMerchant"), 2)
                        Txt_VueltoTransferencia.Text = FormatNumber(DataMontos.Tables("Vueltos").Rows(0).Item("MontoVueltoTransferencia"), 2)
                        Txt_VueltoTransferenciaOM.Text = FormatNumber(DataMontos.Tables("Vueltos").Rows(0).Item("MontoVueltoTransferenciaOM"), 2)
                        Txt_Sobrante.Text = FormatNumber(DataMontos.Tables("Vueltos").Rows(0).Item("MontoSobrantes"), 2)
                        Txt_Donaciones.Text = FormatNumber(DataMontos.Tables("Vueltos").Rows(0).Item("MontoDonaciones"), 2)

                    End If


                    ' The first table of DataMontosArqueo feeds the counted column. With no row,
                    ' the counted boxes keep whatever text they already had, and the differences
                    ' below are computed against that text.
                    If DataMontosArqueo.Tables(0).Rows.Count > 0 Then
                        Txt_Efectivo1.Text = FormatNumber(DataMontosArqueo.Tables(0).Rows(0).Item("MontoEfectivo"), 2)
                        Txt_Dolares1.Text = FormatNumber(DataMontosArqueo.Tables(0).Rows(0).Item("MontoDolares"), 2)
                        Txt_Euros1.Text = FormatNumber(DataMontosArqueo.Tables(0).Rows(0).Item("MontoEUROS"), 2)
                        Txt_Pesos1.Text = FormatNumber(DataMontosArqueo.Tables(0).Rows(0).Item("MontoPESOS"), 2)
                        Txt_TarjDebito1.Text = FormatNumber(DataMontosArqueo.Tables(0).Rows(0).Item("MontoTarjetadebito"), 2)
                        Txt_TarjCredito1.Text = FormatNumber(DataMontosArqueo.Tables(0).Rows(0).Item("MontoTarjetacredito"), 2)
                        Txt_TarjetaUSD1.Text = FormatNumber(DataMontosArqueo.Tables(0).Rows(0).Item("TarjetaOM"), 2)
                        Txt_Transferencia1.Text = FormatNumber(DataMontosArqueo.Tables(0).Rows(0).Item("MontoTransferencia"), 2)
                        Txt_TransferenciaUSD1.Text = FormatNumber(DataMontosArqueo.Tables(0).Rows(0).Item("MontoTransDolares"), 2)
                        Txt_transEUROS1.Text = FormatNumber(DataMontosArqueo.Tables(0).Rows(0).Item("MontoTransEUROS"), 2)
                        Txt_transPESOS1.Text = FormatNumber(DataMontosArqueo.Tables(0).Rows(0).Item("MontoTransPESOS"), 2)
                        Txt_Merchant1.Text = FormatNumber(DataMontosArqueo.Tables(0).Rows(0).Item("MontoMerchant"), 2)
                        ' The counted column reads "MontoMegaSoft", while the expected Megasoft
                        ' box at the top was filled from "MontoTransferenciaMerchant". The two
                        ' datasets use different column names for this method.
                        Txt_Megasoft1.Text = FormatNumber(DataMontosArqueo.Tables(0).Rows(0).Item("MontoMegaSoft"), 2)
                        Txt_PagoMovil1.Text = FormatNumber(DataMontosArqueo.Tables(0).Rows(0).Item("MontoPagoMovil"), 2)
                        Txt_Cashea1.Text = FormatNumber(DataMontosArqueo.Tables(0).Rows(0).Item("MontoCashea"), 2)
                        Txt_GiftCard1.Text = FormatNumber(DataMontosArqueo.Tables(0).Rows(0).Item("MontoGiftCard"), 2)
                        Txt_Wallet1.Text = FormatNumber(DataMontosArqueo.Tables(0).Rows(0).Item("MontoWallet"), 2)
                        Txt_Cupon1.Text = FormatNumber(DataMontosArqueo.Tables(0).Rows(0).Item("MontoCupon"), 2)
                        Txt_PagoPtosFidelidad1.Text = FormatNumber(DataMontosArqueo.Tables(0).Rows(0).Item("MontoPagoPtosFidelidad"), 2)
                        Txt_BeneficioCorporativo1.Text = FormatNumber(DataMontosArqueo.Tables(0).Rows(0).Item("MontoBeneficioCorp"), 2)
                        Txt_PagosEcommerce1.Text = FormatNumber(DataMontosArqueo.Tables(0).Rows(0).Item("MontoPagoEcommerce"), 2)
                        Txt_OtrasFormasPago1.Text = FormatNumber(DataMontosArqueo.Tables(0).Rows(0).Item("MontoOtrasFormaPago"), 2)
                        Txt_BioPago1.Text = FormatNumber(DataMontosArqueo.Tables(0).Rows(0).Item("MontoBioPago"), 2)
                        Txt_OtrasRetenciones1.Text = FormatNumber(DataMontosArqueo.Tables(0).Rows(0).Item("MontoOtrasRetenciones"), 2)
                        Txt_PagoNotaCred1.Text = FormatNumber(DataMontosArqueo.Tables(0).Rows(0).Item("MontoPagoNotaCredito"), 2)
                        txt_nc1.Text = FormatNumber(DataMontosArqueo.Tables(0).Rows(0).Item("MontoNotadecredito"), 2)
                        txt_fc1.Text = FormatNumber(DataMontosArqueo.Tables(0).Rows(0).Item("MontoFacturaCredito"), 2)
                        txt_ret1.Text = FormatNumber(DataMontosArqueo.Tables(0).Rows(0).Item("Retenciones"), 2)
                        ' This counted egress value is overwritten below whenever the "Egresos"
                        ' table has rows.
                        Txt_Egresos1.Text = FormatNumber(DataMontosArqueo.Tables(0).Rows(0).Item("Egresos"), 2)
                    End If

                    ' Each difference is counted minus expected, parsed back from the formatted
                    ' box text with CDbl under the current culture. Example: counted 1,250.00 and
                    ' expected 1,200.00 give 50.00; a shortfall comes out negative. The four cash
                    ' currencies are recomputed after the opening float is added further down.
                    Txt_Efectivo2.Text = FormatNumber(CDbl(Txt_Efectivo1.Text) - CDbl(Txt_Efectivo.Text), 2)
                    Txt_Dolares2.Text = FormatNumber(CDbl(Txt_Dolares1.Text) - CDbl(Txt_Dolares.Text), 2)
                    Txt_Euros2.Text = FormatNumber(CDbl(Txt_Euros1.Text) - CDbl(Txt_Euros.Text), 2)
                    Txt_Pesos2.Text = FormatNumber(CDbl(Txt_Pesos1.Text) - CDbl(Txt_Pesos.Text), 2)
                    Txt_TarjDebito2.Text = FormatNumber(CDbl(Txt_TarjDebito1.Text) - CDbl(Txt_TarjDebito.Text), 2)
                    Txt_TarjCredito2.Text = FormatNumber(CDbl(Txt_TarjCredito1.Text) - CDbl(Txt_TarjCredito.Text), 2)
                    Txt_TarjetaUSD2.Text = FormatNumber(CDbl(Txt_TarjetaUSD1.Text) - CDbl(Txt_TarjetaUSD.Text), 2)
                    Txt_Transferencia2.Text = FormatNumber(CDbl(Txt_Transferencia1.Text) - CDbl(Txt_Transferencia.Text), 2)
                    Txt_TransferenciaUSD2.Text = FormatNumber(CDbl(Txt_TransferenciaUSD1.Text) - CDbl(Txt_TransferenciaUSD.Text), 2)
                    Txt_transEUROS2.Text = FormatNumber(CDbl(Txt_transEUROS1.Text) - CDbl(Txt_transEUROS.Text), 2)
                    Txt_transPESOS2.Text = FormatNumber(CDbl(Txt_transPESOS1.Text) - CDbl(Txt_transPESOS.Text), 2)
                    Txt_Merchant2.Text = FormatNumber(CDbl(Txt_Merchant1.Text) - CDbl(Txt_Merchant.Text), 2)
                    Txt_Megasoft2.Text = FormatNumber(CDbl(Txt_Megasoft1.Text) - CDbl(Txt_Megasoft.Text), 2)
                    Txt_PagoMovil2.Text = FormatNumber(CDbl(Txt_PagoMovil1.Text) - CDbl(Txt_PagoMovil.Text), 2)
                    Txt_BioPago2.Text = FormatNumber(CDbl(Txt_BioPago1.Text) - CDbl(Txt_BioPago.Text), 2)
                    Txt_Cashea2.Text = FormatNumber(CDbl(Txt_Cashea1.Text) - CDbl(Txt_Cashea.Text), 2)

                    ' Differences for note payments, credit notes, credit invoices and retentions
                    ' follow the same counted-minus-expected rule, pairing the lower-case txt_…1
                    ' boxes with the expected boxes above.
                    Txt_PagoNotaCred2.Text = FormatNumber(CDbl(Txt_PagoNotaCred1.Text) - CDbl(Txt_PagoNotaCred.Text), 2)
                    txt_nc2.Text = FormatNumber(CDbl(txt_nc1.Text) - CDbl(Txt_NotaCredito.Text), 2)
                    txt_fc2.Text = FormatNumber(CDbl(txt_fc1.Text) - CDbl(Txt_FactCredito.Text), 2)
                    txt_ret2.Text = FormatNumber(CDbl(txt_ret1.Text) - CDbl(Txt_Retenciones.Text), 2)
                    ' With no counted IGTF, the difference is just the expected IGTF negated, for
                    ' example 25.00 becomes -25.00. The Decimal result is assigned straight to
                    ' Text without FormatNumber.
                    Txt_IGTF2.Text = Decimal.Multiply(CDec(Txt_IGTF.Text), -1)

                End If

                ' Egresses are split by type code: "04" goes to the reimbursement box, and every
                ' other code goes to the general egress boxes.
                If DataMontos.Tables("Egresos").Rows.Count > 0 Then
                    ' Select is used only as an existence check before the LINQ sums. Sum and
                    ' Count on an empty match would also yield 0, so the totals above stay at 0
                    ' when no row matches.
                    Dim pagoNC = DataMontos.Tables("Egresos").Select("CodtipoEgreso = '04'")
                    If pagoNC.Length > 0 Then
                        ' Field(Of Decimal) requires a non-null Monto; a DBNull amount in a
                        ' matching row throws into the Catch.
                        montoegresosPagoNC = (From c In DataMontos.Tables("Egresos") Where c.Field(Of String)("CodtipoEgreso") = "04" Select c.Field(Of Decimal)("Monto")).Sum
                        NumEgresosPagoNC = (From c In DataMontos.Tables("Egresos") Where c.Field(Of String)("CodtipoEgreso") = "04").Count
                    End If
                    pagoNC = DataMontos.Tables("Egresos").Select("CodtipoEgreso <> '04'")
                    If pagoNC.Length > 0 Then
                        MontoTotalEnCaja = (From c In DataMontos.Tables("Egresos") Where c.Field(Of String)("CodtipoEgreso") <> "04" Select c.Field(Of Decimal)("Monto")).Sum
                        Numegresos = (From c In DataMontos.Tables("Egresos") Where c.Field(Of String)("CodtipoEgreso") <> "04").Count
                    End If
                    Txt_Egresos.Text = FormatNumber(MontoTotalEnCaja, 2)
                    ' The counted egress box is set to the same computed total, replacing the
                    ' value read from DataMontosArqueo. The difference box below is also set to
                    ' that total rather than to a subtraction.
                    Txt_Egresos1.Text = FormatNumber(MontoTotalEnCaja, 2)
                    Txt_ReiPagoNC.Text = FormatNumber(montoegresosPagoNC, 2)
                    ' The "04" total is also kept in the form-level MontoReintegroDifNotaCredito,
                    ' so other code in the form can use it after this method returns.
                    MontoReintegroDifNotaCredito = FormatNumber(montoegresosPagoNC, 2)

                    Txt_Egresos2.Text = FormatNumber(MontoTotalEnCaja, 2)
                End If

                ' Only the first row of the vault table is read, and a DBNull amount is shown as
                ' 0.00.
                If DataMontos.Tables("Boveda").Rows.Count > 0 Then

                    If IsDBNull(DataMontos.Tables("Boveda").Rows(0).Item("Monto")) Then
                        Txt_PaseBoveda.Text =
                        FormatNumber(0, 2)
                    Else
                        Txt_PaseBoveda.Text = FormatNumber(DataMontos.Tables("Boveda").Rows(0).Item("Monto"), 2)
                    End If
                End If

                ' The same advance amount is written to both the expected and the counted box.
                ' Example: 150.00 in both gives a difference of 0.00. A DBNull amount zeroes both
                ' boxes.
                If DataMontos.Tables("Anticipos").Rows.Count > 0 Then
                    If IsDBNull(DataMontos.Tables("Anticipos").Rows(0).Item("Monto")) Then
                        Txt_Anticipo.Text =
                        FormatNumber(0, 2)
                        Txt_Anticipo1.Text =
                        FormatNumber(0, 2)
                    Else
                        Txt_Anticipo.Text = FormatNumber(DataMontos.Tables("Anticipos").Rows(0).Item("Monto"), 2)
                        Txt_Anticipo1.Text = FormatNumber(DataMontos.Tables("Anticipos").Rows(0).Item("Monto"), 2)
                    End If

                    Txt_Anticipo2.Text = FormatNumber(CDbl(Txt_Anticipo1.Text) - CDbl(Txt_Anticipo.Text), 2)

                End If

                ' The opening float is added to the expected cash of each currency. This has to
                ' come after the first difference pass, which is why the four cash differences are
                ' recomputed here. Example: expected cash 1,000.00 plus a float of 200.00 gives
                ' 1,200.00; against a count of 1,250.00 the difference becomes 50.00.
                If DataMontos.Tables("FondoDeCaja").Rows.Count > 0 Then
                    Txt_MontoApertura.Text = FormatNumber(DataMontos.Tables("FondoDeCaja").Rows(0).Item("TotalMontoApertura"), 2)
                    ' Each float amount is first rounded to two decimals through FormatNumber and
                    ' CDbl, then added to the current box value, which is parsed back from its
                    ' text.
                    Txt_Efectivo.Text = FormatNumber(Convert.ToDouble(CDec(Txt_Efectivo.Text)) + CDbl(FormatNumber(DataMontos.Tables("FondoDeCaja").Rows(0).Item("MontoEfectivo"), 2)), 2)
                    Txt_Dolares.Text = FormatNumber(Convert.ToDouble(CDec(Txt_Dolares.Text)) + CDbl(FormatNumber(DataMontos.Tables("FondoDeCaja").Rows(0).Item("MontoUSD"), 2)), 2)
                    Txt_Euros.Text = FormatNumber(Convert.ToDouble(CDec(Txt_Euros.Text)) + CDbl(FormatNumber(DataMontos.Tables("FondoDeCaja").Rows(0).Item("MontoEUR"), 2)), 2)
                    Txt_Pesos.Text = FormatNumber(Convert.ToDouble(CDec(Txt_Pesos.Text)) + CDbl(FormatNumber(DataMontos.Tables("FondoDeCaja").Rows(0).Item("MontoCOP"), 2)), 2)

                    ' Without this recomputation, the cash differences would still compare against
                    ' the expected amount before the float was added.
                    Txt_Efectivo2.Text = FormatNumber(CDbl(Txt_Efectivo1.Text) - CDbl(Txt_Efectivo.Text), 2)
                    Txt_Dolares2.Text = FormatNumber(CDbl(Txt_Dolares1.Text) - CDbl(Txt_Dolares.Text), 2)
                    Txt_Euros2.Text = FormatNumber(CDbl(Txt_Euros1.Text) - CDbl(Txt_Euros.Text), 2)
                    Txt_Pesos2.Text = FormatNumber(CDbl(Txt_Pesos1.Text) - CDbl(Txt_Pesos.Text), 2)

                End If

                ' Refunds are copied unchanged into all three columns. Their difference box
                ' therefore shows the refund total and not a subtraction.
                If DataMontos.Tables("Reintegros").Rows.Count > 0 Then
                    Txt_Reintegros.Text = FormatNumber(DataMontos.Tables("Reintegros").Rows(0).Item("MontoTotalReintegros"), 2)
                    Txt_Reintegros1.Text = FormatNumber(DataMontos.Tables("Reintegros").Rows(0).Item("MontoTotalReintegros"), 2)
                    Txt_Reintegros2.Text = FormatNumber(DataMontos.Tables("Reintegros").Rows(0).Item("MontoTotalReintegros"), 2)
                End If

                ' The counters are transaction counts, not amounts. They fill a few plain boxes
                ' and a set of link labels that show each count in parentheses.
                If DataMontos.Tables("Contadores").Rows.Count > 0 Then
                    Txt_facturas.Text = DataMontos.Tables("Contadores").Rows(0).Item("TotalTrans")
                    Txt_TotalFactCredito.Text = DataMontos.Tables("Contadores").Rows(0).Item("TotalFactCredito")
                    Txt_nc.Text = DataMontos.Tables("Contadores").Rows(0).Item("TotalNotas")

                    lnk_FactCont.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalTrans") & ")"
                    lnk_FactCred.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalFactCredito") & ")"
                    lnk_nc.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalNotas") & ")"
                    lnk_retenciones.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalRet") & ")"

                    ' For the cash currencies, the link shows the payment count plus the
                    ' opening-float count, added late-bound. Example: 12 cash payments and 1 float
                    ' entry display "(13)".
                    lnk_efectivo.Text = (String.Format("({0})", (DataMontos.Tables("Contadores").Rows(0).Item("TotalEfectivo") + DataMontos.Tables("Contadores").Rows(0).Item("TotalFondoCajaEfectivo"))))

                    lnk_tdeb.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalTarjetaD") & ")"

                    lnk_tcred.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalTarjetaC") & ")"

                    lnk_Dolares.Text = (String.Format("({0})", (DataMontos.Tables("Contadores").Rows(0).Item("TotalDOLARES") + DataMontos.Tables("Contadores").Rows(0).Item("TotalFondoCajaUSD"))))

                    lnk_transUSD.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalTronsDOLARES") & ")"

                    lnk_tarjUSD.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalTajetaOM") & ")"

                    lnk_Euro.Text = (String.Format("({0})", (DataMontos.Tables("Contadores").Rows(0).Item("TotalEUROS") + DataMontos.Tables("Contadores").Rows(0).Item("TotalFondoCajaEUR"))))

                    lnk_transEUROS.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalTronsEUROS") & ")"

                    lnk_Pesos.Text = (String.Format("({0})", (DataMontos.Tables("Contadores").Rows(0).Item("TotalPESOS") + DataMontos.Tables("Contadores").Rows(0).Item("TotalFondoCajaCOP"))))

                    lnk_transPESOS.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalTronsPESOS") & ")"

                    lnl_transf.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalTransferencia") & ")"

                    ' The same configuration switch as for the note-payment amount selects which
                    ' counter goes with it.
                    If Globales.ConfigPOS.Modulos.ManejaSaldoAfavor Then
                        lnk_pcnc.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalPagoAnticipoCliente") & ")"
                    Else
                        lnk_pcnc.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalPagoNotaCredito") & ")"
                    End If

                    Lnk_Anticipo.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalAnticipos") & ")"

                    Lnk_Cashea.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalCashea") & ")"

                    Lnk_GiftCard.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalGiftCard") & ")"


                    Lnk_Wallet.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalWallet") & ")"

                    Lnk_Cupon.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalCupon") & ")"

                    Lnk_PagoPtosFidelidad.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalPagoPtosFidelidad") & ")"

                    Lnk_BeneficioCorporativo.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalBeneficioCorp") & ")"

                    Lnk_PagosEcommerce.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalPagoEcommerce") & ")"

                    Lnk_OtrasFormasPago.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalOtrasFormaPago") & ")"

                    ' The two egress links use the counts computed above from the "Egresos" table,
                    ' not columns of the counters row. They show (0) when that table had no
                    ' matching rows.
                    lnk_egresos.Text = "(" & Numegresos & ")"
                    lnk_ReiPagoNC.Text = "(" & NumEgresosPagoNC & ")"
                    Lnk_PaseaBoveda.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalPaseaBoveda") & ")"

                    Lnk_VueltoEfectivo.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalVueltoEfectivo") & ")"
                    Lnk_VueltoEfectivoUSD.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalVueltoEfectivoUSD") & ")"
                    Lnk_VueltoEfectivoEUR.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalVueltoEfectivoEUR") & ")"
                    Lnk_VueltoEfectivoCOP.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalVueltoEfectivoCOP") & ")"
                    Lnk_VueltoPagoM.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalVueltoPagoMovil") & ")"
                    Lnk_VueltoTranf.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalVueltoTransferencia") & ")"
                    Lnk_VueltoTransfOM.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalVueltoTransferenciaOM") & ")"
                    Lnk_Sobrante.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalSobrante") & ")"
                    Lnk_IGTF.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalIGTF") & ")"

                    lnk_merchant.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalMerchant") & ")"
                    lnk_megaSoft.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalTransferenciaMerchant") & ")"

                    Lnk_pagoMovil.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalPagoMovil") & ")"

                    Lnk_BioPago.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalBioPago") & ")"

                    Lnk_Anticipo.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalAnticipos") & ")"

                    Lnk_Reintegros.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalReintegros") & ")"


                End If
                ' Totals are computed only after every box and the float adjustment are in place:
                ' first the expected side, then the counted side.
                SumaArqueoTeorico()
                SumaArqueo()
            Else

                ' Without any table in DataMontos, only the listed expected boxes, counters and
                ' egresses are reset to zero. Counted boxes, differences and the other expected
                ' boxes keep their text, and only the expected total is recomputed.
                Txt_facturas.Text = 0
                Txt_nc.Text = 0
                Txt_Efectivo.Text = FormatNumber(0, 2)
                Txt_Dolares.Text = FormatNumber(0, 2)
                Txt_Euros.Text = FormatNumber(0, 2)
                Txt_Pesos.Text = FormatNumber(0, 2)
                Txt_TarjDebito.Text = FormatNumber(0, 2)
                Txt_TarjCredito.Text = FormatNumber(0, 2)
                Txt_TarjetaUSD.Text = FormatNumber(0, 2)
                Txt_Transferencia.Text = FormatNumber(0, 2)
                Txt_TransferenciaUSD.Text = FormatNumber(0, 2)
                Txt_transEUROS.Text = FormatNumber(0, 2)
                Txt_transPESOS.Text = FormatNumber(0, 2)
                Txt_Merchant.Text = FormatNumber(0, 2)
                Txt_Megasoft.Text = FormatNumber(0, 2)
                Txt_PagoMovil.Text = FormatNumber(0, 2)
                Txt_BioPago.Text = FormatNumber(0, 2)
                Txt_Cashea.Text = FormatNumber(0, 2)
                Txt_GiftCard.Text = FormatNumber(0, 2)
                Txt_Wallet.Text = FormatNumber(0, 2)
                Txt_PagoNotaCred.Text = FormatNumber(0, 2)
                Txt_NotaCredito.Text = FormatNumber(0, 2)
                Txt_FactCredito.Text = FormatNumber(0, 2)
                Txt_Retenciones.Text = FormatNumber(0, 2)

                Txt_VueltoEfectivo.Text = FormatNumber(0, 2)
                Txt_VueltoEfectivoUSD.Text = FormatNumber(0, 2)
                Txt_VueltoEfectivoEUR.Text = FormatNumber(0, 2)
                Txt_VueltoEfectivoCOP.Text = FormatNumber(0, 2)
                Txt_VueltoMerchant.Text = FormatNumber(0, 2)

                Txt_Egresos.Text = FormatNumber(0, 2)
                SumaArqueoTeorico()

            End If
        Catch ex As Exception
            ' Err.Description carries the message of the exception just caught. It is shown to the
            ' user, and the method then returns without rethrowing.
            FrmMensaje_SoloAceptar.Show(Err.Description, "Informacion del Sistema")
        End Try
    End Sub

End Class
