' Recalculates a credit note's totals from the article grid and writes them into the form's
' summary text boxes, in local currency and in USD. Each grid row is first updated in place: three
' discounts, tax, and display totals. The row amounts are also added into running sums. If the
' subtotal is non-zero, the sums are shown and CalcularRetenciones is called. The IGTF portion is
' then worked out from the matching lines of the original invoice in DatosFactura, and the grand
' totals are derived from it. A peso total is computed last from the USD total.
Imports System.Globalization

Partial Public Class Frm_NotaCredito
    Inherits System.Windows.Forms.Form

    Sub SumaNotaCredito()
        Dim MontoSubTotal As Decimal = 0
        Dim MontoIva As Decimal = 0
        Dim MontoDescuento As Decimal = 0
        Dim MontoDescuentoGeneral As Decimal = 0

        Dim MontoSubTotalUSD As Decimal = 0
        Dim MontoIvaUsd As Decimal = 0
        Dim MontoDescuentoUSD As Decimal = 0

        Dim I As Integer
        Dim TotalCantidad As Decimal = 0

        MontoDescuentoGeneral = DatosFactura.Tables("HDR").Rows(0)("MontoDescuento")

        For I = 0 To grd_articulos.RowCount - 1

            'Calculando descuentos 
            grd_articulos.Rows(I).Cells("TotalLineaDespDesc").Value = grd_articulos.Rows(I).Cells("TotalLinea").Value - grd_articulos.Rows(I).Cells("MontoDescuento").Value
            ' The loyalty and payment-form discounts both take their percentage of the amount
            ' after the line discount, not of each other's result. For example, TotalLinea 100 and
            ' MontoDescuento 10 give 90. At 5% loyalty that is 4.5, leaving 85.5. At 2% payment
            ' form that is 1.8 (taken on 90), so TotalDespDescuentos is 83.7.
            grd_articulos.Rows(I).Cells("MontoDescuentoFidel").Value = grd_articulos.Rows(I).Cells("TotalLineaDespDesc").Value * (grd_articulos.Rows(I).Cells("PorcDescFidel").Value / 100)
            grd_articulos.Rows(I).Cells("TotalLineaDespDescFidel").Value = grd_articulos.Rows(I).Cells("TotalLineaDespDesc").Value - grd_articulos.Rows(I).Cells("MontoDescuentoFidel").Value
            grd_articulos.Rows(I).Cells("MontoDescuentoFormPago").Value = grd_articulos.Rows(I).Cells("TotalLineaDespDesc").Value * (grd_articulos.Rows(I).Cells("PorcDescFormPago").Value / 100)
            grd_articulos.Rows(I).Cells("TotalDespDescuentos").Value = grd_articulos.Rows(I).Cells("TotalLineaDespDescFidel").Value - grd_articulos.Rows(I).Cells("MontoDescuentoFormPago").Value

            ' calculo de DESCUENTOS USD
            grd_articulos.Rows(I).Cells("TotalLineaDespDescUsd").Value = grd_articulos.Rows(I).Cells("TotalLineaUSD").Value - grd_articulos.Rows(I).Cells("DescuentoUSD").Value
            ' The USD cascade repeats the local steps on the USD columns, with the same two
            ' percentages. The two currencies are therefore computed independently rather than
            ' converted from each other.
            grd_articulos.Rows(I).Cells("MontoDescuentoFidelUsd").Value = grd_articulos.Rows(I).Cells("TotalLineaDespDescUsd").Value * (grd_articulos.Rows(I).Cells("PorcDescFidel").Value / 100)
            grd_articulos.Rows(I).Cells("TotalLineaDespDescFidelUsd").Value = grd_articulos.Rows(I).Cells("TotalLineaDespDescUsd").Value - grd_articulos.Rows(I).Cells("MontoDescuentoFidelUsd").Value
            grd_articulos.Rows(I).Cells("MontoDescuentoFormPagoUsd").Value = grd_articulos.Rows(I).Cells("TotalLineaDespDescUsd").Value * (grd_articulos.Rows(I).Cells("PorcDescFormPago").Value / 100)
            grd_articulos.Rows(I).Cells("TotalDespDescuentosUsd").Value = grd_articulos.Rows(I).Cells("TotalLineaDespDescFidelUsd").Value - grd_articulos.Rows(I).Cells("MontoDescuentoFormPagoUsd").Value
            '! calculo de DESCUENTOS USD

            'Calculando Impuestos
            If grd_articulos.Rows(I).Cells("PorcImpuesto").Value > 0 Then
                ' A positive tax rate is applied to the fully discounted amount; at 16%, 83.7
                ' gives 13.392. A rate of zero or less marks the line exempt and zeroes both tax
                ' columns.
                grd_articulos.Rows(I).Cells("Exento").Value = 0
                grd_articulos.Rows(I).Cells("MontoImpuesto").Value = grd_articulos.Rows(I).Cells("TotalDespDescuentos").Value * (grd_articulos.Rows(I).Cells("PorcImpuesto").Value / 100)
                grd_articulos.Rows(I).Cells("IVAUSD").Value = grd_articulos.Rows(I).Cells("TotalDespDescuentosUsd").Value * (grd_articulos.Rows(I).Cells("Porcimpuesto").Value / 100)
            Else
                ' The exempt value is quantity times price, so it ignores the discounts applied
                ' above.
                grd_articulos.Rows(I).Cells("Exento").Value = grd_articulos.Rows(I).Cells("Cantidad").Value * grd_articulos.Rows(I).Cells("Precio").Value
                grd_articulos.Rows(I).Cells("MontoImpuesto").Value = 0
                grd_articulos.Rows(I).Cells("IVAUSD").Value = 0
            End If

            ' The subtotal adds the gross TotalLinea, not the discounted amount. Discounts are
            ' summed separately on the next lines and subtracted when the totals are built.
            MontoSubTotal += grd_articulos.Rows(I).Cells("TotalLinea").Value
            MontoIva += grd_articulos.Rows(I).Cells("MontoImpuesto").Value
            MontoDescuento += CDec(grd_articulos.Rows(I).Cells("MontoDescuento").Value) + CDec(grd_articulos.Rows(I).Cells("MontoDescuentoFidel").Value + CDec(grd_articulos.Rows(I).Cells("MontoDescuentoFormPago").Value))

            MontoSubTotalUSD += grd_articulos.Rows(I).Cells("TotalLineaUSD").Value
            MontoIvaUsd += grd_articulos.Rows(I).Cells("IvaUSD").Value
            MontoDescuentoUSD += CDec(grd_articulos.Rows(I).Cells("DescuentoUSD").Value) + CDec(grd_articulos.Rows(I).Cells("MontoDescuentoFidelUsd").Value + CDec(grd_articulos.Rows(I).Cells("MontoDescuentoFormPagoUsd").Value))

            If grd_articulos.Rows(I).Cells("ArtMedible").Value Then
                ' A measurable article adds 1 per line whatever its quantity; any other article
                ' adds its quantity. Rows whose CodCombo is "COMBO" never add to the count.
                If grd_articulos.Rows(I).Cells("CodCombo").Value <> "COMBO" Then TotalCantidad += 1
            Else
                If grd_articulos.Rows(I).Cells("CodCombo").Value <> "COMBO" Then TotalCantidad += grd_articulos.Rows(I).Cells("Cantidad").Value
            End If

            ' These per-line display totals are the discounted amount plus tax, in each currency.
            grd_articulos.Rows(I).Cells("VistaTotalLineaConImp").Value = grd_articulos.Rows(I).Cells("TotalDespDescuentos").Value + (grd_articulos.Rows(I).Cells("Montoimpuesto").Value)
            grd_articulos.Rows(I).Cells("VistaTotalLineaConImpUsd").Value = grd_articulos.Rows(I).Cells("TotalDespDescuentosUsd").Value + (grd_articulos.Rows(I).Cells("IVAUSD").Value)

        Next

        ' With a zero subtotal, every summary box is reset to zero and nothing else runs. The
        ' retention, IGTF, peso and PintarCeldasEspeciales steps are all skipped.
        If MontoSubTotal = 0 Then
            txt_cantidad.Text = 0
            Txt_subtotal.Text = 0D.ToString("C2", Globales.VenezuelaFormat)
            Txt_Descuento.Text = 0D.ToString("C2", Globales.VenezuelaFormat)
            Txt_Iva.Text = 0D.ToString("C2", Globales.VenezuelaFormat)
            Txt_Retencion.Text = 0D.ToString("C2", Globales.VenezuelaFormat)
            Txt_Total.Text = FormatNumber(0, 2)

            Txt_BaseIGTF.Text = 0D.ToString("C2", Globales.VenezuelaFormat)
            Txt_IGTF.Text = 0D.ToString("C2", Globales.VenezuelaFormat)
            Txt_TotalIGTF.Text = FormatNumber(0, 2)

            Txt_subtotalUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
            Txt_DescuentoUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
            Txt_IvaUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
            Txt_RetencionUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
            Txt_TotalUSD.Text = FormatNumber(0, 2)

            Txt_IGTF_USD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
            Txt_TotalIGTF_USD.Text = FormatNumber(0, 2)
            Txt_totalCOP.Text = FormatNumber(0, 2)
        Else
            txt_cantidad.Text = Convert.ToInt32(TotalCantidad)

            Txt_subtotal.Text = MontoSubTotal
            ' FormatNumber rounds to two decimals before the Venezuelan currency format is
            ' applied. Later steps read these boxes back through RemCurSymbol, so the totals use
            ' these rounded values.
            Txt_subtotal.Text = CDec(FormatNumber(MontoSubTotal, 2)).ToString("C2", Globales.VenezuelaFormat)
            Txt_Descuento.Text = CDec(FormatNumber(MontoDescuento, 2)).ToString("C2", Globales.VenezuelaFormat)
            Txt_Iva.Text = CDec(FormatNumber(MontoIva, 2)).ToString("C2", Globales.VenezuelaFormat)

            Txt_subtotalUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, CDec(FormatNumber(MontoSubTotalUSD, 2)))
            Txt_DescuentoUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, CDec(FormatNumber(MontoDescuentoUSD, 2)))
            Txt_IvaUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, CDec(FormatNumber(MontoIvaUsd, 2)))
            Txt_Retencion.Text = 0D.ToString("C2", Globales.VenezuelaFormat)
            Txt_RetencionUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))

            ' This is called before the totals, which subtract TotalRetencion and
            ' TotalRetencion_Usd unless ConfigPOS.SumaRetencionEnPago is set.
            Call CalcularRetenciones(MontoIva, MontoIvaUsd)

            ' IGTF is computed only when both the company and the cash register have it enabled.
            ' Otherwise the Else branch zeroes the IGTF boxes and copies the plain totals into the
            ' IGTF totals.
            If Globales.ConfigEmpresa.IGTF AndAlso Globales.ConfigCaja.IGTFCaja Then
                Dim MontoAplicaIgtf As Decimal = 0
                Dim MontoPorcIgtf As Decimal = 0
                ' A "Financiera" credit note skips the line matching, so MontoAplicaIgtf stays 0
                ' and the IGTF base is zero.
                If Cbo_TipoNotaCredito.Text <> "Financiera" Then
                    ' This is the share of the original invoice total that was subject to IGTF.
                    ' For example, BaseIGTF 500 on a Total of 1000 gives 50.
                    MontoPorcIgtf = (DatosFactura.Tables("HDR").Rows(0)("BaseIGTF") * 100) / DatosFactura.Tables("HDR").Rows(0)("Total")

                    'Calculando las líneas que no fueron anuladas
                    For I = 0 To grd_articulos.RowCount - 1

                        ' Each grid row is compared with every invoice line. Every invoice line
                        ' whose NumLineas equals the row's NumLineaFacturaAfectada adds to the
                        ' base.
                        For i2 = 0 To DatosFactura.Tables("LINE").Rows.Count - 1
                            If grd_articulos.Rows(I).Cells("NumLineaFacturaAfectada").Value = DatosFactura.Tables("LINE").Rows(i2)("NumLineas") Then

                                Dim TotalLinea = CDec(DatosFactura.Tables("LINE").Rows(i2)("TotalLinea"))
                                Dim Desc = CDec(DatosFactura.Tables("LINE").Rows(i2)("MontoDescuento") + DatosFactura.Tables("LINE").Rows(i2)("MontoDescuentoFidel") + DatosFactura.Tables("LINE").Rows(i2)("MontoDescuentoFormPago"))
                                Dim Imp = CDec(DatosFactura.Tables("LINE").Rows(i2)("MontoImpuesto"))

                                ' The VAT retention is taken on the invoice line's tax at the
                                ' invoice's retention percentage, for example 75% of 16 = 12.
                                Dim retencionIva As Decimal = (Imp * PorcRetencionIVAFactura) / 100

                                'estos valores al no tener validacion todavia en nota credito por eso en 0
                                Dim RetencionISLR As Decimal = 0
                                Dim RetencionRRMM As Decimal = 0

                                Dim totalRetenciones As Decimal = retencionIva + RetencionISLR + RetencionRRMM

                                ' The invoice line's net amount is total plus tax, less
                                ' retentions, less its discounts, and only the IGTF share of it is
                                ' kept. It is then prorated by returned over invoiced quantity.
                                ' For example, (100 + (16 − 12)) − 10 = 94, and 50% of that is 47.
                                ' Returning 2 of 4 units adds 23.5.
                                Dim TotalIgtfLinea = (((TotalLinea + (Imp - totalRetenciones)) - Desc) * MontoPorcIgtf) / 100
                                MontoAplicaIgtf += TotalIgtfLinea * CDec(grd_articulos.Rows(I).Cells("Cantidad").Value) / DatosFactura.Tables("LINE").Rows(i2)("Cantidad")
                            End If
                        Next

                    Next
                End If

                ' The IGTF share of the ISLR and RRMM retention amounts is removed, but only when
                ' some base was found.
                If MontoAplicaIgtf > 0 Then
                    MontoAplicaIgtf = MontoAplicaIgtf - ((MontoRetencionISLR * MontoPorcIgtf) / 100)
                    MontoAplicaIgtf = MontoAplicaIgtf - ((MontoRetencionRRMM * MontoPorcIgtf) / 100)
                End If


                ' The base is stored as an unformatted decimal string, and the next line parses it
                ' back with RemCurSymbol.
                Txt_BaseIGTF.Text = MontoAplicaIgtf
                Dim IGTF As Decimal = 0
                Dim IGTFUSd As Decimal = 0

                IGTF = (CDec(RemCurSymbol(Txt_BaseIGTF.Text)) * ConfigPOS.IGTF.PorcIGTF) / 100
                ' The USD IGTF is converted using the exchange rate recorded on the original
                ' invoice header, not the current configured rate.
                IGTFUSd = IGTF / DatosFactura.Tables("HDR").Rows(0)("TasaUsd")

                ' Total = subtotal − discount + unrounded IVA, less the retention unless
                ' SumaRetencionEnPago defers it to payment. The IGTF total on the next lines adds
                ' the IGTF amount on top of the same figure.
                Txt_Total.Text = (CDec(RemCurSymbol(Txt_subtotal.Text)) - CDec(RemCurSymbol(Txt_Descuento.Text))) + MontoIva - If(ConfigPOS.SumaRetencionEnPago, 0D, TotalRetencion)
                Txt_IGTF.Text = CDec(FormatNumber(IGTF, , , , )).ToString("C2", Globales.VenezuelaFormat)

                Txt_TotalIGTF.Text = (CDec(RemCurSymbol(Txt_subtotal.Text)) - CDec(RemCurSymbol(Txt_Descuento.Text))) + MontoIva - If(ConfigPOS.SumaRetencionEnPago, 0D, TotalRetencion) + FormatNumber(IGTF, , , , )

                ' The USD total follows the same formula with the USD boxes, MontoIvaUsd and
                ' TotalRetencion_Usd.
                Txt_TotalUSD.Text = (CDec(RemCurSymbol(Txt_subtotalUSD.Text)) - CDec(RemCurSymbol(Txt_DescuentoUSD.Text))) + MontoIvaUsd - If(ConfigPOS.SumaRetencionEnPago, 0D, TotalRetencion_Usd)

                Txt_IGTF_USD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(IGTFUSd, 2))

                Txt_TotalIGTF_USD.Text = (CDec(RemCurSymbol(Txt_subtotalUSD.Text)) - CDec(RemCurSymbol(Txt_DescuentoUSD.Text))) + MontoIvaUsd - If(ConfigPOS.SumaRetencionEnPago, 0D, TotalRetencion_Usd) + FormatNumber(IGTFUSd, , , , )

            Else
                Txt_Total.Text = (CDec(RemCurSymbol(Txt_subtotal.Text)) - CDec(RemCurSymbol(Txt_Descuento.Text))) + MontoIva - If(ConfigPOS.SumaRetencionEnPago, 0D, TotalRetencion)
                Txt_TotalUSD.Text = (CDec(RemCurSymbol(Txt_subtotalUSD.Text)) - CDec(RemCurSymbol(Txt_DescuentoUSD.Text))) + MontoIvaUsd - If(ConfigPOS.SumaRetencionEnPago, 0D, TotalRetencion_Usd)
                Txt_BaseIGTF.Text = 0D.ToString("C2", Globales.VenezuelaFormat)
                Txt_IGTF.Text = 0D.ToString("C2", Globales.VenezuelaFormat)
                Txt_IGTF_USD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
                ' Without IGTF, the IGTF totals simply mirror the plain totals.
                Txt_TotalIGTF.Text = Txt_Total.Text
                Txt_TotalIGTF_USD.Text = Txt_TotalUSD.Text
            End If

            ' Whichever branch ran, the four totals are normalised here to two-decimal numbers
            ' without a currency symbol.
            Txt_Total.Text = FormatNumber(CDec(RemCurSymbol(Txt_Total.Text)), 2)
            Txt_TotalUSD.Text = FormatNumber(CDec(Txt_TotalUSD.Text), 2)
            Txt_TotalIGTF.Text = FormatNumber(CDec(RemCurSymbol(Txt_TotalIGTF.Text)), 2)
            Txt_TotalIGTF_USD.Text = FormatNumber(CDec(Txt_TotalIGTF_USD.Text), 2)

            Dim totalCop As Decimal
            ' The peso rate saved on the credit note's header is used when that table exists and
            ' has a row. Otherwise the configured TasaPesos is used. For example, 10.00 USD at
            ' 4000 gives 40000.
            If DatosNotaCredito.Tables.Count > Orden AndAlso DatosNotaCredito.Tables("HDR").Rows.Count > 0 Then
                totalCop = CDec(RemCurSymbol(Txt_TotalIGTF_USD.Text)) * CDec(DatosNotaCredito.Tables("HDR").Rows(0)("TasaCOPFact"))
            Else
                totalCop = CDec(RemCurSymbol(Txt_TotalIGTF_USD.Text)) * ConfigPOS.TasaCambio.TasaPesos
            End If

            totalCop = Picardecimales(totalCop, 2)
            ' The custom pattern shows thousands grouping and two decimals, so 40000 displays as
            ' 40,000.00 under the current culture's separators.
            Txt_totalCOP.Text = Format(totalCop, "###,###,##0.00")

            ' PintarCeldasEspeciales runs only on this non-zero subtotal path, after all values
            ' have been written.
            PintarCeldasEspeciales()
        End If

    End Sub


End Class
