' Computes the totals of a cash count and writes them back to the CIERRE table. SumaArqueo picks a
' row of CIERRE from the currency chosen in cmb_Moneda and adds up that row's payment columns into
' two subtotals; when CIERRE has no rows, it adds up the matching text boxes instead. From the
' subtotals it derives three totals and a closing figure, and sets Label2 to Positivo or Negativo.
' It then stores those totals in row 0 converted to Bs and calls ActualizarTotalesCierreRow on
' rows 0 to 3, which rebuilds each row from row 0 with the rates in Globales.ConfigPOS.TasaCambio,
' so row 0 must be written before those calls and the table needs four rows. The key handler moves
' focus from the first cash box to the next one on Enter.
Partial Public Class Frm_ArqueoCaja_X
    Inherits Form

    ''' <summary>
    ''' Results pass through text boxes in a fixed chain: subtotals, then totals, then Txt_cierre,
    ''' then the CIERRE rows. Each later step parses the text the earlier one wrote, so reordering
    ''' the blocks would make later steps read stale values. Txt_SubTotalArqueoT and
    ''' Txt_MontoApertura are only read here, never recomputed.
    ''' </summary>
    Private Sub SumaArqueo()
        ' Every step reads back text that FormatNumber rounded to 2 decimals, so values are
        ' rounded at each stage. Any failed conversion jumps to the Catch, which shows it; the
        ' controls and rows changed up to that point keep their new values and the rest are unchanged.
        Try
            ' Index of the CIERRE row for the chosen currency: Bs 0, USD 1, EUR 2, COP 3. Any
            ' other text, including an empty combo, falls back to 1, the same row as USD.
            Dim Moneda As Integer = 0
            If (cmb_Moneda.Text = "Bs") Then
                Moneda = 0
            ElseIf (cmb_Moneda.Text = "USD") Then
                Moneda = 1
            ElseIf (cmb_Moneda.Text = "EUR") Then
                Moneda = 2
            ElseIf (cmb_Moneda.Text = "COP") Then
                Moneda = 3
            Else
                Moneda = 1
            End If
            ' With no tables at all, neither subtotal is recomputed, and the totals below use
            ' whatever Txt_SubTotalArqueo1 and 2 already hold. Tables.Count only checks that some
            ' table exists; if CIERRE itself is absent, Tables("CIERRE") yields Nothing and the
            ' next line throws into the Catch.
            If DataArqueo.Tables.Count > 0 Then
                ' With rows present, Rows(Moneda) must exist. A table with fewer rows than the
                ' index, such as one row while COP is chosen, throws IndexOutOfRangeException and
                ' nothing below runs. CDec of a DBNull column value also throws.
                If DataArqueo.Tables("CIERRE").Rows.Count > 0 Then
                    'Sumas
                    Txt_SubTotalArqueo1.Text = FormatNumber(CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("Efectivo1")) +
                        CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("Dolares1")) +
                        CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("Euros1")) +
                        CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("Pesos1")) +
                        CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("Debito1")) +
                        CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("Credito1")) +
                        CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("TarjetaUSD1")) +
                        CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("Transferencia1")) +
                        CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("TransferenciaUSD1")) +
                        CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("TransferenciaEuros1")) +
                        CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("TransferenciaPesos1")) -
                        CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("Egresos1")) +
                        CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("TotalMerchant1")) +
                            CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("TotalMegaSoft1")) +
                            CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("TotalPagoMovil1")) +
                            CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("TotalBioPago1")) +
                            CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("TotalCashea1")) +
                            CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("OtrasRetenciones1")), 2)

                    ' Set 2 differs from set 1: Egresos2 and TotalReintegros2 are added rather
                    ' than subtracted, and IGTF is the one column taken away. Example: Efectivo2
                    ' 100, Egresos2 10, TotalReintegros2 5, IGTF 3 and the rest zero give a
                    ' subtotal of 112.
                    Txt_SubTotalArqueo2.Text = FormatNumber(CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("Efectivo2")) +
                        CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("Dolares2")) +
                        CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("Euros2")) +
                        CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("Pesos2")) +
                        CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("Debito2")) +
                        CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("Credito2")) +
                        CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("TarjetaUSD2")) +
                        CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("Transferencia2")) +
                        CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("TransferenciaUSD2")) +
                        CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("TransferenciaEuros2")) +
                        CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("TransferenciaPesos2")) +
                        CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("Egresos2")) +
                        CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("TotalReintegros2")) -
                        CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("IGTF")) +
                        CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("TotalMerchant2")) +
                            CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("TotalMegaSoft2")) +
                            CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("TotalPagoMovil2")) +
                            CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("TotalBioPago2")) +
                            CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("TotalCashea2")) +
                            CDec(DataArqueo.Tables("CIERRE").Rows(Moneda)("OtrasRetenciones2")), 2)
                Else
                    'Sumas
                    Txt_SubTotalArqueo1.Text = FormatNumber(CDec(Txt_Efectivo1.Text) +
                        CDec(Txt_Dolares1.Text) +
                        CDec(Txt_Euros1.Text) +
                        CDec(Txt_Pesos1.Text) +
                        CDec(Txt_TarjDebito1.Text) +
                        CDec(Txt_TarjCredito1.Text) +
                        CDec(Txt_TarjetaUSD1.Text) +
                        CDec(Txt_Transferencia1.Text) +
                        CDec(Txt_TransferenciaUSD1.Text) +
                        CDec(Txt_transEUROS1.Text) +
                        CDec(Txt_transPESOS1.Text) -
                        CDec(Txt_Egresos1.Text) +
                        CDec(Txt_Merchant1.Text) +
                            CDec(Txt_Megasoft1.Text) +
                            CDec(Txt_PagoMovil1.Text) +
                            CDec(Txt_BioPago1.Text) +
                            CDec(Txt_Cashea1.Text) +
                            CDec(Txt_OtrasRetenciones1.Text), 2)

                    ' Same formula as the row-based set 2, read from the text boxes. A box left
                    ' blank or non-numeric makes CDec throw, and Txt_SubTotalArqueo1 keeps the
                    ' value written just before.
                    Txt_SubTotalArqueo2.Text = FormatNumber(CDec(Txt_Efectivo2.Text) +
                        CDec(Txt_Dolares2.Text) +
                        CDec(Txt_Euros2.Text) +
                        CDec(Txt_Pesos2.Text) +
                        CDec(Txt_TarjDebito2.Text) +
                        CDec(Txt_TarjCredito2.Text) +
                        CDec(Txt_TarjetaUSD2.Text) +
                        CDec(Txt_Transferencia2.Text) +
                        CDec(Txt_TransferenciaUSD2.Text) +
                        CDec(Txt_transEUROS2.Text) +
                        CDec(Txt_transPESOS2.Text) +
                        CDec(Txt_Egresos2.Text) +
                        CDec(Txt_Reintegros2.Text) -
                        CDec(Txt_IGTF.Text) +
                        CDec(Txt_Merchant2.Text) +
                            CDec(Txt_Megasoft2.Text) +
                            CDec(Txt_PagoMovil2.Text) +
                            CDec(Txt_BioPago2.Text) +
                            CDec(Txt_Cashea2.Text) +
                            CDec(Txt_OtrasRetenciones2.Text), 2)
                End If

            End If

            ' Sum of the four change amounts. It is added back to both the theoretical and the
            ' counted total only when the POS setting RestarVueltosArqueo is on; otherwise it
            ' stays 0 and is unused.
            Dim restavuelto As Decimal = 0
            If Globales.ConfigPOS.RestarVueltosArqueo = True Then
                restavuelto = CDec(Txt_VueltoPagoMovil.Text) +
                    CDec(Txt_VueltoMerchant.Text) +
                    CDec(Txt_VueltoTransferencia.Text) + CDec(Txt_VueltoTransferenciaOM.Text)
                ' Example: subtotal T 1000, opening 200 and change 50 give 850. Both totals
                ' subtract the same opening amount and add the same change, so these cancel out in
                ' the comparison below.
                Txt_TotalArqueoTeorico.Text = FormatNumber((CDec(Txt_SubTotalArqueoT.Text) - CDec(Txt_MontoApertura.Text)) + restavuelto, 2)
                Txt_TotalArqueo1.Text = FormatNumber((CDec(Txt_SubTotalArqueo1.Text) - CDec(Txt_MontoApertura.Text)) + restavuelto, 2)
            Else
                Txt_TotalArqueoTeorico.Text = FormatNumber(CDec(Txt_SubTotalArqueoT.Text) - CDec(Txt_MontoApertura.Text), 2)
                Txt_TotalArqueo1.Text = FormatNumber(CDec(Txt_SubTotalArqueo1.Text) - CDec(Txt_MontoApertura.Text), 2)
            End If
            ' Total 2 is only subtotal 2 rounded; no opening amount or change is applied to it.
            Txt_TotalArqueo2.Text = FormatNumber(CDec(Txt_SubTotalArqueo2.Text), 2)
            ' Only total 1 and the theoretical total decide the branch; total 2 is then combined
            ' with the theoretical total to give Txt_cierre. Example: T 850, total 1 900 and total
            ' 2 40 give a closing of 890, Positivo.
            If CDec(Txt_TotalArqueo1.Text) > CDec(Txt_TotalArqueoTeorico.Text) Then
                Txt_cierre.Text = FormatNumber(CDec(Txt_TotalArqueo2.Text) + CDec(Txt_TotalArqueoTeorico.Text), 2)
                Label2.Text = "Positivo"
                Label2.ForeColor = Color.Green
            Else
                ' Reached when total 1 is at most the theoretical total. In both inner branches
                ' the closing is T minus the absolute value of total 2, and only the label
                ' differs. T 850 with total 2 of -30 gives 820 and Negativo; with total 2 of 40 it
                ' gives 810 and Positivo.
                If CDec(Txt_TotalArqueo2.Text) < 0 Then
                    '--------------------------------------------
                    Txt_TotalArqueo2.Text = FormatNumber(CDec(Txt_TotalArqueo2.Text) * -1, 2)
                    Txt_cierre.Text = FormatNumber(CDec(Txt_TotalArqueoTeorico.Text) - CDec(Txt_TotalArqueo2.Text), 2)
                    ' Flips the sign back so the box shows the negative value again, with the same
                    ' figure to 2 decimals since both flips go through FormatNumber.
                    Txt_TotalArqueo2.Text = FormatNumber(CDec(Txt_TotalArqueo2.Text) * -1, 2)
                    Label2.Text = "Negativo"
                    Label2.ForeColor = Color.Red
                Else
                    '-----
                    Txt_cierre.Text = FormatNumber(CDec(Txt_TotalArqueoTeorico.Text) - CDec(Txt_TotalArqueo2.Text), 2)
                    Label2.Text = "Positivo"
                    Label2.ForeColor = Color.Green
                End If
            End If
            ' Write-back runs only when CIERRE rows exist. Row 0 first gets the four totals in Bs;
            ' then every row, row 0 included, is rewritten from row 0 by
            ' ActualizarTotalesCierreRow. If a row up to Rows(3) is missing, the exception leaves
            ' the rows already written updated and the rest unchanged.
            If DataArqueo.Tables.Count > 0 Then
                If DataArqueo.Tables("CIERRE").Rows.Count > 0 Then
                    If (cmb_Moneda.Text = "Bs") Then
                        ' In Bs the totals are stored as shown, with no rate applied.
                        DataArqueo.Tables("CIERRE").Rows(0)("Total") = CDec(Txt_TotalArqueoTeorico.Text)
                        DataArqueo.Tables("CIERRE").Rows(0)("Total1") = CDec(Txt_TotalArqueo1.Text)
                        DataArqueo.Tables("CIERRE").Rows(0)("Total2") = CDec(Txt_TotalArqueo2.Text)
                        DataArqueo.Tables("CIERRE").Rows(0)("TotalCierre") = CDec(Txt_cierre.Text)
                        ' Actualiza los totales en Bs para cada moneda en las filas correspondientes
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(0), 1, "Bs")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(1), Globales.ConfigPOS.TasaCambio.TasaUsd, "USD")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(2), Globales.ConfigPOS.TasaCambio.TasaEuro, "EUR")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(3), Globales.ConfigPOS.TasaCambio.TasaPesos, "COP")
                    ElseIf (cmb_Moneda.Text = "USD") Then
                        ' Dollar totals become Bs by multiplying by TasaUsd. For example, 100 at
                        ' 36 stores 3600, and the USD row call below divides it back to 100.
                        DataArqueo.Tables("CIERRE").Rows(0)("Total") = CDec(Txt_TotalArqueoTeorico.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd
                        DataArqueo.Tables("CIERRE").Rows(0)("Total1") = CDec(Txt_TotalArqueo1.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd
                        DataArqueo.Tables("CIERRE").Rows(0)("Total2") = CDec(Txt_TotalArqueo2.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd
                        DataArqueo.Tables("CIERRE").Rows(0)("TotalCierre") = CDec(Txt_cierre.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd

                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(0), 1, "Bs")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(1), Globales.ConfigPOS.TasaCambio.TasaUsd, "USD")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(2), Globales.ConfigPOS.TasaCambio.TasaEuro, "EUR")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(3), Globales.ConfigPOS.TasaCambio.TasaPesos, "COP")
                    ElseIf (cmb_Moneda.Text = "EUR") Then
                        DataArqueo.Tables("CIERRE").Rows(0)("Total") = CDec(Txt_TotalArqueoTeorico.Text) * Globales.ConfigPOS.TasaCambio.TasaEuro
                        DataArqueo.Tables("CIERRE").Rows(0)("Total1") = CDec(Txt_TotalArqueo1.Text) * Globales.ConfigPOS.TasaCambio.TasaEuro
                        DataArqueo.Tables("CIERRE").Rows(0)("Total2") = CDec(Txt_TotalArqueo2.Text) * Globales.ConfigPOS.TasaCambio.TasaEuro
                        DataArqueo.Tables("CIERRE").Rows(0)("TotalCierre") = CDec(Txt_cierre.Text) * Globales.ConfigPOS.TasaCambio.TasaEuro

                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(0), 1, "Bs")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(1), Globales.ConfigPOS.TasaCambio.TasaUsd, "USD")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(2), Globales.ConfigPOS.TasaCambio.TasaEuro, "EUR")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(3), Globales.ConfigPOS.TasaCambio.TasaPesos, "COP")
                    ElseIf (cmb_Moneda.Text = "COP") Then
                        ' COP totals go through dollars. With TasaUsd 36 and TasaPesos 4000, a
                        ' total of 7200 stores 64.8 in Bs, and the COP row call turns it back into
                        ' 7200.
                        DataArqueo.Tables("CIERRE").Rows(0)("Total") = CDec(Txt_TotalArqueoTeorico.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd / Globales.ConfigPOS.TasaCambio.TasaPesos
                        DataArqueo.Tables("CIERRE").Rows(0)("Total1") = CDec(Txt_TotalArqueo1.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd / Globales.ConfigPOS.TasaCambio.TasaPesos
                        DataArqueo.Tables("CIERRE").Rows(0)("Total2") = CDec(Txt_TotalArqueo2.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd / Globales.ConfigPOS.TasaCambio.TasaPesos
                        DataArqueo.Tables("CIERRE").Rows(0)("TotalCierre") = CDec(Txt_cierre.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd / Globales.ConfigPOS.TasaCambio.TasaPesos

                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(0), 1, "Bs")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(1), Globales.ConfigPOS.TasaCambio.TasaUsd, "USD")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(2), Globales.ConfigPOS.TasaCambio.TasaEuro, "EUR")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(3), Globales.ConfigPOS.TasaCambio.TasaPesos, "COP")
                    Else
                        ' Any other currency text takes the USD conversion, matching the fallback
                        ' index of 1 chosen at the top.
                        DataArqueo.Tables("CIERRE").Rows(0)("Total") = CDec(Txt_TotalArqueoTeorico.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd
                        DataArqueo.Tables("CIERRE").Rows(0)("Total1") = CDec(Txt_TotalArqueo1.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd
                        DataArqueo.Tables("CIERRE").Rows(0)("Total2") = CDec(Txt_TotalArqueo2.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd
                        DataArqueo.Tables("CIERRE").Rows(0)("TotalCierre") = CDec(Txt_cierre.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd

                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(0), 1, "Bs")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(1), Globales.ConfigPOS.TasaCambio.TasaUsd, "USD")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(2), Globales.ConfigPOS.TasaCambio.TasaEuro, "EUR")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(3), Globales.ConfigPOS.TasaCambio.TasaPesos, "COP")
                    End If
                End If
            End If

        Catch ex As Exception
            ' Every failed parse, missing row or zero rate ends here with only the message shown;
            ' no control or row is reset.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Informacion del Sistema")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the four totals of row 0 into the given row, each divided by TasaCambio. Row 0
    ''' must already hold the Bs totals when this runs. With rate 1 on row 0 it writes back the same
    ''' values. COP goes through dollars, as CalculoMontosOM does, since its rate is pesos per
    ''' dollar.
    ''' </summary>
    Private Sub ActualizarTotalesCierreRow(ByVal RowCIERRE As DataRow, ByVal TasaCambio As Decimal, ByVal Moneda As String)
        ' Realiza la conversión de moneda apropiada para cada columna de totales
        Dim convertToBs = Function(monto As Object) As Decimal
                              ' For COP the Bs amount is turned into dollars with TasaUsd and then
                              ' into pesos with the given rate. A zero TasaUsd or rate throws
                              ' DivideByZeroException, which SumaArqueo's Catch handles.
                              If Moneda = "COP" Then Return CDec(monto) / Globales.ConfigPOS.TasaCambio.TasaUsd * TasaCambio
                              ' Other currencies divide the Bs amount directly by their rate.
                              Return CDec(monto) / TasaCambio
                          End Function

        ' Reads from row 0 of CIERRE, not from RowCIERRE, so every row is derived from row 0.
        ' Example: a row 0 Total of 3600 with rate 36 stores 100 in the target row.
        RowCIERRE("Total") = convertToBs(DataArqueo.Tables("CIERRE").Rows(0)("Total"))
        RowCIERRE("Total1") = convertToBs(DataArqueo.Tables("CIERRE").Rows(0)("Total1"))
        RowCIERRE("Total2") = convertToBs(DataArqueo.Tables("CIERRE").Rows(0)("Total2"))
        ' Results are not rounded, so a row can hold more than 2 decimals; for example, 100
        ' divided by a rate of 36 stores 2.777…
        RowCIERRE("TotalCierre") = convertToBs(DataArqueo.Tables("CIERRE").Rows(0)("TotalCierre"))
    End Sub

    ''' <summary>
    ''' Enter in the first cash box moves focus to the dollars box. SoloNum receives the same event
    ''' first, for every key.
    ''' </summary>
    Private Sub Txt_Efectivo1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Efectivo1.KeyDown
        Globales.SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            ' Marking the key handled stops the text box from processing Enter any further.
            e.Handled = True
            Txt_Dolares1.Focus()
        End If
    End Sub

End Class
