' Computes the cash-count totals of the closing form from its text boxes and stores them in the
' CIERRE table. SumaArqueoTeorico fills the theoretical subtotal and total, and SumaArqueo later
' reads those back from the boxes. SumaTeoricoImpresora separately sums three invoice boxes.
' SumaArqueo builds two counted totals, decides whether the close is positive or negative, and
' stores the totals in Bs in CIERRE row 0 according to the chosen currency.
' ActualizarTotalesCierreRow then derives rows 0 to 3 from row 0 using the configured rates.
' Figures pass between steps as text rounded to two decimals and are parsed back with CDec.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevComponents.DotNetBar2
Imports EVSAZA.Frm_ArqueoCaja

Partial Public Class Frm_ArqueoCaja
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Writes only Txt_TotalCierreX_Fisico and touches no other box or table; an empty or
    ''' non-numeric box makes CDec throw before anything is written.
    ''' </summary>
    Private Sub SumaTeoricoImpresora()
        Dim Indice As Integer
        If cmb_Moneda.Text = "Bs" Then
            Indice = 0
        Else
            Indice = 1
        End If
        ' The result is Txt_CobradoFacturasContado + Txt_FactCredito - Txt_NotaCredito, rounded to
        ' two decimals; for example 1,000 + 250 - 50 shows 1,200.00.
        Txt_TotalCierreX_Fisico.Text = FormatNumber(CDec(Txt_CobradoFacturasContado.Text) + CDec(Txt_FactCredito.Text) - CDec(Txt_NotaCredito.Text), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

    End Sub
    ''' <summary>
    ''' Computes the theoretical subtotal and total that SumaArqueo later reads back from their
    ''' boxes, so SumaArqueo sees current figures only after this has run. In the subtotal, Egresos
    ''' and Reintegros are the only terms subtracted, and IGTF and every other box are added.
    ''' </summary>
    Private Sub SumaArqueoTeorico()
        'Suma Arqueo Teorico
        Txt_SubTotalArqueoT.Text = FormatNumber(CDec(Txt_Efectivo.Text) + CDec(Txt_Dolares.Text) + CDec(Txt_Euros.Text) + CDec(Txt_Pesos.Text) + CDec(Txt_TarjDebito.Text) + CDec(Txt_TarjCredito.Text) + CDec(Txt_TarjetaUSD.Text) + CDec(Txt_Transferencia.Text) + CDec(Txt_TransferenciaUSD.Text) + CDec(Txt_transEUROS.Text) + CDec(Txt_transPESOS.Text) - CDec(Txt_Egresos.Text) - CDec(Txt_Reintegros.Text) + CDec(Txt_IGTF.Text) + CDec(Txt_Merchant.Text) + CDec(Txt_Megasoft.Text) + CDec(Txt_PagoMovil.Text) + CDec(Txt_BioPago.Text) + CDec(Txt_Cashea.Text), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

        ' The opening amount comes off only after the subtotal has been rounded and written; for
        ' example, a subtotal of 5,300.00 with an opening of 300 gives 5,000.00.
        Txt_TotalArqueoTeorico.Text = FormatNumber(CDec(Txt_SubTotalArqueoT.Text) - CDec(Txt_MontoApertura.Text), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
        ' Txt_cierre starts equal to the theoretical total, and every branch of the sign test in
        ' SumaArqueo replaces it.
        Txt_cierre.Text = Txt_TotalArqueoTeorico.Text
    End Sub
    ''' <summary>
    ''' Builds the counted totals, decides over or short, and writes the closing totals into the
    ''' CIERRE table. Any exception, such as CDec on a non-numeric box, ends the method and goes on
    ''' to the caller, so the close (Btn_Guardar_Click) shows it and stops. Boxes and rows not yet
    ''' reached keep their old values.
    ''' </summary>
    Private Sub SumaArqueo()
        Try
            Dim Indice As Integer
            If cmb_Moneda.Text = "Bs" Then
                Indice = 0
            ElseIf cmb_Moneda.Text = "USD" Then
                Indice = 1
            ElseIf cmb_Moneda.Text = "EUR" Then
                Indice = 2
            ElseIf cmb_Moneda.Text = "COP" Then
                Indice = 3
            Else
                Indice = 1
            End If
            ' In the first counted subtotal, Egresos1 is the only term subtracted, and there is no
            ' Reintegros or IGTF term, unlike the theoretical sum.
            Txt_SubTotalArqueo1.Text = FormatNumber(CDec(Txt_Efectivo1.Text) + CDec(Txt_Dolares1.Text) + CDec(Txt_Euros1.Text) + CDec(Txt_Pesos1.Text) + CDec(Txt_TarjDebito1.Text) + CDec(Txt_TarjCredito1.Text) + CDec(Txt_TarjetaUSD1.Text) + CDec(Txt_Transferencia1.Text) + CDec(Txt_TransferenciaUSD1.Text) + CDec(Txt_transEUROS1.Text) + CDec(Txt_transPESOS1.Text) - CDec(Txt_Egresos1.Text) + CDec(Txt_Merchant1.Text) + CDec(Txt_Megasoft1.Text) + CDec(Txt_PagoMovil1.Text) + CDec(Txt_BioPago1.Text) + CDec(Txt_Cashea1.Text), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            ' The second counted subtotal adds Egresos2 and Reintegros2 and subtracts the shared
            ' Txt_IGTF box rather than a box of its own set.
            Txt_SubTotalArqueo2.Text = FormatNumber(CDec(Txt_Efectivo2.Text) + CDec(Txt_Dolares2.Text) + CDec(Txt_Euros2.Text) + CDec(Txt_Pesos2.Text) + CDec(Txt_TarjDebito2.Text) + CDec(Txt_TarjCredito2.Text) + CDec(Txt_TarjetaUSD2.Text) + CDec(Txt_Transferencia2.Text) + CDec(Txt_TransferenciaUSD2.Text) + CDec(Txt_transEUROS2.Text) + CDec(Txt_transPESOS2.Text) + CDec(Txt_Egresos2.Text) + CDec(Txt_Reintegros2.Text) - CDec(Txt_IGTF.Text) + CDec(Txt_Merchant2.Text) + CDec(Txt_Megasoft2.Text) + CDec(Txt_PagoMovil2.Text) + CDec(Txt_BioPago2.Text) + CDec(Txt_Cashea2.Text), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

            ' Re-derives the theoretical total from Txt_SubTotalArqueoT as SumaArqueoTeorico last
            ' wrote it, since this method never recomputes that subtotal itself.
            Txt_TotalArqueoTeorico.Text = FormatNumber(CDec(Txt_SubTotalArqueoT.Text) - CDec(Txt_MontoApertura.Text), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            ' Only the first counted total has the opening amount removed; Total2 on the next line
            ' is just its subtotal reformatted.
            Txt_TotalArqueo1.Text = FormatNumber(CDec(Txt_SubTotalArqueo1.Text) - CDec(Txt_MontoApertura.Text), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            Txt_TotalArqueo2.Text = FormatNumber(CDec(Txt_SubTotalArqueo2.Text), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

            '06072023
            Dim Vueltos As Decimal = 0
            ' With the flag set, the same Vueltos sum is added to both the theoretical and the
            ' first counted total, so the comparison below keeps its outcome. For example,
            ' theoretical 1,000 and counted 980 with 20 in change become 1,020 and 1,000, which is
            ' still short.
            If Globales.ConfigPOS.RestarVueltosArqueo = True Then
                Vueltos = CDec(Txt_VueltoPagoMovil.Text) + CDec(Txt_VueltoMerchant.Text) + CDec(Txt_VueltoTransferencia.Text) + CDec(Txt_VueltoTransferenciaOM.Text)
                Txt_TotalArqueoTeorico.Text = FormatNumber(CDec(Txt_SubTotalArqueoT.Text) - CDec(Txt_MontoApertura.Text) + Vueltos, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                Txt_TotalArqueo1.Text = FormatNumber(CDec(Txt_SubTotalArqueo1.Text) - CDec(Txt_MontoApertura.Text) + Vueltos, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                ' A digit count of -1 tells FormatNumber to use the regional default number of
                ' decimals instead of two.
                Txt_TotalArqueo2.Text = FormatNumber(CDec(Txt_SubTotalArqueo2.Text), -1, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            Else
                ' These match the values computed before the flag test, so with the flag off the
                ' boxes end as they were.
                Txt_TotalArqueoTeorico.Text = FormatNumber(CDec(Txt_SubTotalArqueoT.Text) - CDec(Txt_MontoApertura.Text), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                Txt_TotalArqueo1.Text = FormatNumber(CDec(Txt_SubTotalArqueo1.Text) - CDec(Txt_MontoApertura.Text), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            End If

            ' The test compares the first counted total with the theoretical one, yet the closing
            ' amount is always built from Total2. When Total1 is greater, Total2 is added to the
            ' theoretical total. Otherwise a non-negative Total2 is subtracted, and a negative one
            ' has its absolute value subtracted.
            If CDec(Txt_TotalArqueo1.Text) > CDec(Txt_TotalArqueoTeorico.Text) Then
                Txt_cierre.Text = FormatNumber(CDec(Txt_TotalArqueo2.Text) + CDec(Txt_TotalArqueoTeorico.Text), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                Label2.Text = "Positivo"
                Label2.ForeColor = Color.Green
            Else
                ' For example, with theoretical 1,000 and Total2 -50, the sign is flipped to 50.00
                ' and the close becomes 950.00. Total2 is then flipped back, so its box still
                ' shows -50.00 while the label reads Negativo.
                If CDec(Txt_TotalArqueo2.Text) < 0 Then
                    Txt_TotalArqueo2.Text = FormatNumber(CDec(Txt_TotalArqueo2.Text) * (-1), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    Txt_cierre.Text = FormatNumber(CDec(Txt_TotalArqueoTeorico.Text) - CDec(Txt_TotalArqueo2.Text), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    Txt_TotalArqueo2.Text = FormatNumber(CDec(Txt_TotalArqueo2.Text) * (-1), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    Label2.Text = "Negativo"
                    Label2.ForeColor = Color.Red
                Else
                    ' For example, theoretical 1,000 and Total2 30 give a close of 970.00 labelled
                    ' Positivo.
                    Txt_cierre.Text = FormatNumber(CDec(Txt_TotalArqueoTeorico.Text) - CDec(Txt_TotalArqueo2.Text), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    Label2.Text = "Positivo"
                    Label2.ForeColor = Color.Green
                End If
            End If


            ' Nothing is written when the DataSet has no tables or CIERRE has no rows. Past that
            ' check, rows 1 to 3 are indexed directly, so CIERRE needs at least four rows or the
            ' index error ends the method.
            If DataArqueo.Tables.Count > 0 Then
                If DataArqueo.Tables("CIERRE").Rows.Count > 0 Then
                    ' Row 0 holds the totals in Bs: Bs amounts are copied as they are, and other
                    ' currencies are multiplied into Bs by their rate.
                    If cmb_Moneda.Text = "Bs" Then
                        DataArqueo.Tables("CIERRE").Rows(0).Item("Total") = CDec(Txt_TotalArqueoTeorico.Text)
                        DataArqueo.Tables("CIERRE").Rows(0).Item("Total1") = CDec(Txt_TotalArqueo1.Text)
                        DataArqueo.Tables("CIERRE").Rows(0).Item("Total2") = CDec(Txt_TotalArqueo2.Text)
                        DataArqueo.Tables("CIERRE").Rows(0).Item("TotalCierre") = CDec(Txt_cierre.Text)
                        ' Row 0 must be filled before these calls because each call reads row 0;
                        ' this first call divides row 0 by 1 and leaves it unchanged.
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(0), 1, "Bs")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(1), Globales.ConfigPOS.TasaCambio.TasaUsd, "USD")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(2), Globales.ConfigPOS.TasaCambio.TasaEuro, "EUR")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(3), Globales.ConfigPOS.TasaCambio.TasaPesos, "COP")
                    ElseIf cmb_Moneda.Text = "USD" Then

                        ' For example, 100 USD at a TasaUsd of 40 stores 4,000.
                        DataArqueo.Tables("CIERRE").Rows(0).Item("Total") = CDec(Txt_TotalArqueoTeorico.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd
                        DataArqueo.Tables("CIERRE").Rows(0).Item("Total1") = CDec(Txt_TotalArqueo1.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd
                        DataArqueo.Tables("CIERRE").Rows(0).Item("Total2") = CDec(Txt_TotalArqueo2.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd
                        DataArqueo.Tables("CIERRE").Rows(0).Item("TotalCierre") = CDec(Txt_cierre.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(0), 1, "Bs")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(1), Globales.ConfigPOS.TasaCambio.TasaUsd, "USD")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(2), Globales.ConfigPOS.TasaCambio.TasaEuro, "EUR")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(3), Globales.ConfigPOS.TasaCambio.TasaPesos, "COP")
                    ElseIf cmb_Moneda.Text = "EUR" Then

                        DataArqueo.Tables("CIERRE").Rows(0).Item("Total") = CDec(Txt_TotalArqueoTeorico.Text) * Globales.ConfigPOS.TasaCambio.TasaEuro
                        DataArqueo.Tables("CIERRE").Rows(0).Item("Total1") = CDec(Txt_TotalArqueo1.Text) * Globales.ConfigPOS.TasaCambio.TasaEuro
                        DataArqueo.Tables("CIERRE").Rows(0).Item("Total2") = CDec(Txt_TotalArqueo2.Text) * Globales.ConfigPOS.TasaCambio.TasaEuro
                        DataArqueo.Tables("CIERRE").Rows(0).Item("TotalCierre") = CDec(Txt_cierre.Text) * Globales.ConfigPOS.TasaCambio.TasaEuro
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(0), 1, "Bs")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(1), Globales.ConfigPOS.TasaCambio.TasaUsd, "USD")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(2), Globales.ConfigPOS.TasaCambio.TasaEuro, "EUR")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(3), Globales.ConfigPOS.TasaCambio.TasaPesos, "COP")
                    ElseIf cmb_Moneda.Text = "COP" Then

                        ' COP reaches dollars through TasaPesos and then Bs through TasaUsd; for
                        ' example, 200,000 at a TasaPesos of 4,000 and a TasaUsd of 40 stores
                        ' 2,000.
                        DataArqueo.Tables("CIERRE").Rows(0).Item("Total") = CDec(Txt_TotalArqueoTeorico.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd / Globales.ConfigPOS.TasaCambio.TasaPesos
                        DataArqueo.Tables("CIERRE").Rows(0).Item("Total1") = CDec(Txt_TotalArqueo1.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd / Globales.ConfigPOS.TasaCambio.TasaPesos
                        DataArqueo.Tables("CIERRE").Rows(0).Item("Total2") = CDec(Txt_TotalArqueo2.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd / Globales.ConfigPOS.TasaCambio.TasaPesos
                        DataArqueo.Tables("CIERRE").Rows(0).Item("TotalCierre") = CDec(Txt_cierre.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd / Globales.ConfigPOS.TasaCambio.TasaPesos
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(0), 1, "Bs")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(1), Globales.ConfigPOS.TasaCambio.TasaUsd, "USD")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(2), Globales.ConfigPOS.TasaCambio.TasaEuro, "EUR")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(3), Globales.ConfigPOS.TasaCambio.TasaPesos, "COP")
                    Else

                        ' Any other currency text is converted with the USD rate, the same as the
                        ' USD branch.
                        DataArqueo.Tables("CIERRE").Rows(0).Item("Total") = CDec(Txt_TotalArqueoTeorico.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd
                        DataArqueo.Tables("CIERRE").Rows(0).Item("Total1") = CDec(Txt_TotalArqueo1.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd
                        DataArqueo.Tables("CIERRE").Rows(0).Item("Total2") = CDec(Txt_TotalArqueo2.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd
                        DataArqueo.Tables("CIERRE").Rows(0).Item("TotalCierre") = CDec(Txt_cierre.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(0), 1, "Bs")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(1), Globales.ConfigPOS.TasaCambio.TasaUsd, "USD")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(2), Globales.ConfigPOS.TasaCambio.TasaEuro, "EUR")
                        ActualizarTotalesCierreRow(DataArqueo.Tables("CIERRE").Rows(3), Globales.ConfigPOS.TasaCambio.TasaPesos, "COP")


                    End If
                End If
            End If

        Catch ex As Exception
            ' Throw with no argument rethrows the same exception with its original stack trace
            ' intact.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the four totals of CIERRE row 0 into RowCIERRE, each divided by TasaCambio. The
    ''' source is always row 0, never the row passed in. Example: Total 20,000 with rate 40 stores
    ''' 500. COP goes through dollars, as CalculoMontosOM does, since its rate is pesos per
    ''' dollar.
    ''' </summary>
    Private Sub ActualizarTotalesCierreRow(RowCIERRE As DataRow, TasaCambio As Decimal, Moneda As String)
        ' Decimal division by a zero rate throws DivideByZeroException, which reaches the caller
        ' of SumaArqueo the same way; a DBNull in row 0 fails in CDec.
        Dim Calcular As New Func(Of Object, Decimal)(Function(x As Object) As Decimal
                                                         ' For COP the Bs figure is divided by TasaUsd and
                                                         ' then multiplied by the pesos rate, the inverse of
                                                         ' row 0's conversion: 2,000 / 40 * 4,000 gives
                                                         ' 200,000.
                                                         If Moneda = "COP" Then Return CDec(x) / Globales.ConfigPOS.TasaCambio.TasaUsd * TasaCambio
                                                         Return CDec(x) / TasaCambio
                                                     End Function)

        ' All four targets are read from row 0, so passing row 0 itself with rate 1 rewrites each
        ' value with itself.
        RowCIERRE("Total") = Calcular(DataArqueo.Tables("CIERRE").Rows(0).Item("Total"))
        RowCIERRE("Total1") = Calcular(DataArqueo.Tables("CIERRE").Rows(0).Item("Total1"))
        RowCIERRE("Total2") = Calcular(DataArqueo.Tables("CIERRE").Rows(0).Item("Total2"))
        RowCIERRE("TotalCierre") = Calcular(DataArqueo.Tables("CIERRE").Rows(0).Item("TotalCierre"))
    End Sub
End Class
