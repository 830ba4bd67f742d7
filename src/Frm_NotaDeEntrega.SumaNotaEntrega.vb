' Recomputes every line of the delivery note grid and then the note's totals in bolívares, dollars
' and pesos. A first pass works row by row: it takes the tax out of the tax-inclusive unit prices,
' applies the line, loyalty and payment-method discounts, and writes the tax or exempt amount back
' into grid cells in both currencies. A second pass sums those cells into the form's text boxes
' and calls CalcularRetenciones with the two IVA sums. The bolívar total is built from those
' displayed boxes. The dollar total comes from the "LINE" table with a one-cent adjustment, and
' the peso total is derived from the dollar total. Results depend on ConfigPOS exchange rates, the
' loyalty percentage fields and the retention totals.
Imports System.Data.SqlClient
Imports System.Globalization
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Graphics
Imports System.Drawing.Printing
Imports System.Math
Imports System.Net.Mail
Imports EVSAZA.Globales
Imports CrystalDecisions.Shared
Imports Newtonsoft.Json
Imports System.Net.Http
Imports Newtonsoft.Json.Serialization

Partial Public Class Frm_NotaDeEntrega
    Inherits System.Windows.Forms.Form

    Public Sub SumaNotaEntrega()

        ' DescUsd holds only the current row's dollar discount and is set back to zero at the end
        ' of each iteration, so one row's discount never reaches the next row.
        Dim DescUsd As Decimal = 0
        Dim DescuentosUsd As Decimal = 0
        Try
            Dim Descuentos As Decimal = 0

            For i As Integer = 0 To grd_articulos.Rows.Count - 1
                ' Only rows whose ArtMedible is false are forced to whole quantities: a Cantidad
                ' of 2.5 becomes 1, and TotalCantidadXUndMed is recomputed from it with
                ' ArtFactorUM. Measurable rows keep their fractions.
                If Not CBool(grd_articulos.Rows(i).Cells("ArtMedible").Value) Then
                    If Not grd_articulos.Rows(i).Cells("Cantidad").Value Mod 1 = 0 Then
                        grd_articulos.Rows(i).Cells("Cantidad").Value = 1
                        grd_articulos.Rows(i).Cells("TotalCantidadXUndMed").Value = grd_articulos.Rows(i).Cells("Cantidad").Value * grd_articulos.Rows(i).Cells("ArtFactorUM").Value
                    End If
                End If
                ' The unit price is treated as tax-inclusive and divided by (1 + rate/100) before
                ' the discount is applied. Example: 11.60 at 16% gives 10.00 net, times Cantidad
                ' 2, times 10% gives 2.00.
                grd_articulos.Rows(i).Cells("DescuentoUSD").Value = ((grd_articulos.Rows(i).Cells("PrecioUntUsd").Value / (1 + (grd_articulos.Rows(i).Cells("Porcimpuesto").Value / 100))) * grd_articulos.Rows(i).Cells("Cantidad").Value * (CDec(grd_articulos.Rows(i).Cells("PorcDescuento").Value) / 100))
                ' The bolívar discount is the dollar discount times TasaUsd, so 2.00 at a rate of
                ' 40 gives 80.00. Descuentos carries it into the chain below.
                grd_articulos.Rows(i).Cells("MontoDescuento").Value = grd_articulos.Rows(i).Cells("DescuentoUSD").Value * ConfigPOS.TasaCambio.TasaUsd
                Descuentos = grd_articulos.Rows(i).Cells("MontoDescuento").Value
                DescUsd = grd_articulos.Rows(i).Cells("DescuentoUSD").Value
                ' Every row gets the same loyalty percentage, the sum of the two form-level
                ' values.
                grd_articulos.Rows(i).Cells("PorcDescFidel").Value = PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion
                ' Exempt rows get zero tax in both currencies. With a rate of 0, the division by 1
                ' leaves the price unchanged, so Exento and TotalLinea are Cantidad times
                ' PrecioUnt.
                If grd_articulos.Rows(i).Cells("PorcImpuesto").Value = 0 Then
                    grd_articulos.Rows(i).Cells("Montoimpuesto").Value = 0
                    grd_articulos.Rows(i).Cells("IvaUSD").Value = 0
                    grd_articulos.Rows(i).Cells("Exento").Value = grd_articulos.Rows(i).Cells("Cantidad").Value *
                                                              (grd_articulos.Rows(i).Cells("PrecioUnt").Value / (1 + (grd_articulos.Rows(i).Cells("Porcimpuesto").Value / 100)))

                    grd_articulos.Rows(i).Cells("TotalLinea").Value = grd_articulos.Rows(i).Cells("Cantidad").Value * (grd_articulos.Rows(i).Cells("PrecioUnt").Value / (1 + (grd_articulos.Rows(i).Cells("Porcimpuesto").Value / 100)))

                    ' Example of the chain: TotalLinea 800.00 minus Descuentos 80.00 gives 720.00.
                    ' Loyalty at 5% takes 36.00, leaving 684.00.
                    grd_articulos.Rows(i).Cells("TotalLineaDespDesc").Value = grd_articulos.Rows(i).Cells("TotalLinea").Value - Descuentos

                    grd_articulos.Rows(i).Cells("MontoDescuentoFidel").Value = (grd_articulos.Rows(i).Cells("TotalLineaDespDesc").Value) * (grd_articulos.Rows(i).Cells("PorcDescFidel").Value / 100)

                    grd_articulos.Rows(i).Cells("TotalLineaDespDescFidel").Value = grd_articulos.Rows(i).Cells("TotalLineaDespDesc").Value - grd_articulos.Rows(i).Cells("MontoDescuentoFidel").Value

                    ' The payment-method discount also uses TotalLineaDespDesc as its base, not
                    ' the amount left after loyalty, so the two percentages do not compound. At 2%
                    ' it is 14.40 of 720.00, and TotalDespDescuentos becomes 684.00 - 14.40 =
                    ' 669.60.
                    grd_articulos.Rows(i).Cells("MontoDescuentoFormPago").Value = (grd_articulos.Rows(i).Cells("TotalLineaDespDesc").Value) * (grd_articulos.Rows(i).Cells("PorcDescFormPago").Value / 100)

                    grd_articulos.Rows(i).Cells("TotalDespDescuentos").Value = grd_articulos.Rows(i).Cells("TotalLineaDespDescFidel").Value - grd_articulos.Rows(i).Cells("MontoDescuentoFormPago").Value

                    'DOLARES
                    DescuentosUsd += grd_articulos.Rows(i).Cells("Cantidad").Value * (grd_articulos.Rows(i).Cells("PrecioUntUsd").Value / (1 + (grd_articulos.Rows(i).Cells("Porcimpuesto").Value / 100)))

                    ' The dollar columns repeat the bolívar chain with PrecioUntUsd and DescUsd in
                    ' place of PrecioUnt and Descuentos.
                    grd_articulos.Rows(i).Cells("TotalLineaUSD").Value = grd_articulos.Rows(i).Cells("Cantidad").Value * (grd_articulos.Rows(i).Cells("PrecioUntUsd").Value / (1 + (grd_articulos.Rows(i).Cells("Porcimpuesto").Value / 100)))

                    grd_articulos.Rows(i).Cells("TotalLineaDespDescUsd").Value = grd_articulos.Rows(i).Cells("TotalLineaUSD").Value - DescUsd

                    grd_articulos.Rows(i).Cells("MontoDescuentoFidelUsd").Value = (grd_articulos.Rows(i).Cells("TotalLineaDespDescUsd").Value) * (grd_articulos.Rows(i).Cells("PorcDescFidel").Value / 100)

                    grd_articulos.Rows(i).Cells("TotalLineaDespDescFidelUsd").Value = grd_articulos.Rows(i).Cells("TotalLineaDespDescUsd").Value - grd_articulos.Rows(i).Cells("MontoDescuentoFidelUsd").Value

                    grd_articulos.Rows(i).Cells("MontoDescuentoFormPagoUsd").Value = (grd_articulos.Rows(i).Cells("TotalLineaDespDescUsd").Value) * (grd_articulos.Rows(i).Cells("PorcDescFormPago").Value / 100)
                    grd_articulos.Rows(i).Cells("TotalDespDescuentosUsd").Value = grd_articulos.Rows(i).Cells("TotalLineaDespDescFidelUsd").Value - grd_articulos.Rows(i).Cells("MontoDescuentoFormPagoUsd").Value

                Else
                    grd_articulos.Rows(i).Cells("Exento").Value = 0
                    grd_articulos.Rows(i).Cells("TotalLinea").Value = grd_articulos.Rows(i).Cells("Cantidad").Value *
                                                                      (grd_articulos.Rows(i).Cells("PrecioUnt").Value /
                                                                       (1 + (grd_articulos.Rows(i).Cells("Porcimpuesto").Value / 100)))

                    grd_articulos.Rows(i).Cells("TotalLineaDespDesc").Value = grd_articulos.Rows(i).Cells("TotalLinea").Value - Descuentos

                    grd_articulos.Rows(i).Cells("MontoDescuentoFidel").Value = (grd_articulos.Rows(i).Cells("TotalLineaDespDesc").Value) * (grd_articulos.Rows(i).Cells("PorcDescFidel").Value / 100)

                    grd_articulos.Rows(i).Cells("TotalLineaDespDescFidel").Value = grd_articulos.Rows(i).Cells("TotalLineaDespDesc").Value - grd_articulos.Rows(i).Cells("MontoDescuentoFidel").Value

                    grd_articulos.Rows(i).Cells("MontoDescuentoFormPago").Value = (grd_articulos.Rows(i).Cells("TotalLineaDespDesc").Value) * (grd_articulos.Rows(i).Cells("PorcDescFormPago").Value / 100)

                    grd_articulos.Rows(i).Cells("TotalDespDescuentos").Value = grd_articulos.Rows(i).Cells("TotalLineaDespDescFidel").Value - grd_articulos.Rows(i).Cells("MontoDescuentoFormPago").Value

                    ' Tax is charged on the amount left after all three discounts: 669.60 at 16%
                    ' gives 107.136.
                    grd_articulos.Rows(i).Cells("Montoimpuesto").Value = (grd_articulos.Rows(i).Cells("TotalDespDescuentos").Value) *
                                                                         (grd_articulos.Rows(i).Cells("Porcimpuesto").Value / 100)

                    'DOLARES

                    grd_articulos.Rows(i).Cells("TotalLineaUSD").Value = grd_articulos.Rows(i).Cells("Cantidad").Value *
                                                                         (grd_articulos.Rows(i).Cells("PrecioUntUsd").Value /
                                                                          (1 + (grd_articulos.Rows(i).Cells("Porcimpuesto").Value / 100)))

                    grd_articulos.Rows(i).Cells("TotalLineaDespDescUsd").Value = grd_articulos.Rows(i).Cells("TotalLineaUSD").Value - DescUsd

                    grd_articulos.Rows(i).Cells("MontoDescuentoFidelUsd").Value = (grd_articulos.Rows(i).Cells("TotalLineaDespDescUsd").Value) * (grd_articulos.Rows(i).Cells("PorcDescFidel").Value / 100)

                    grd_articulos.Rows(i).Cells("TotalLineaDespDescFidelUsd").Value = grd_articulos.Rows(i).Cells("TotalLineaDespDescUsd").Value - grd_articulos.Rows(i).Cells("MontoDescuentoFidelUsd").Value

                    grd_articulos.Rows(i).Cells("MontoDescuentoFormPagoUsd").Value = (grd_articulos.Rows(i).Cells("TotalLineaDespDescUsd").Value) * (grd_articulos.Rows(i).Cells("PorcDescFormPago").Value / 100)

                    grd_articulos.Rows(i).Cells("TotalDespDescuentosUsd").Value = grd_articulos.Rows(i).Cells("TotalLineaDespDescFidelUsd").Value - grd_articulos.Rows(i).Cells("MontoDescuentoFormPagoUsd").Value

                    ' IvaUSD is computed the same way, on TotalDespDescuentosUsd.
                    grd_articulos.Rows(i).Cells("IvaUSD").Value = (grd_articulos.Rows(i).Cells("TotalDespDescuentosUsd").Value) *
                                                                  (grd_articulos.Rows(i).Cells("Porcimpuesto").Value / 100)
                End If
                ' This runs after both branches. For exempt rows it sets Exento to TotalLinea, the
                ' same value the exempt branch already wrote.
                If grd_articulos.Rows(i).Cells("PorcImpuesto").Value = 0 Then
                    grd_articulos.Rows(i).Cells("Exento").Value = grd_articulos.Rows(i).Cells("TotalLinea").Value
                End If

                ' These are reset here because they are assigned, not accumulated, at the top of
                ' the next row.
                Descuentos = 0
                DescUsd = 0
            Next
            ' Any exception in the loop ends it. The error is shown and the totals below are not
            ' summed from rows left part way.
            DatosNotaEntrega.AcceptChanges()
        Catch ex As Exception
            ' The error is shown under the form's title, and the method returns before any text
            ' box or total is touched.
            System.Windows.Forms.MessageBox.Show(ex.Message, Me.Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
            Exit Sub
        End Try

        Dim descuentosArticulos As Decimal = 0
        Dim subtotalArticulos As Decimal = 0
        Dim ivaArticulos As Decimal = 0
        'descuentos
        Dim descuentos_ As Decimal = 0
        Dim subtotalArticulosUsd As Decimal = 0
        Dim ivaArticulosUsd As Decimal = 0
        Dim descuentos_Usd As Decimal = 0
        Dim CantTotArticulos As Decimal = 0
        Dim montodescfidel As Decimal = 0
        'AQUI ENCONTRAMOS LOS TOTALES EN BOLIVARES Y EN USD
        For i As Integer = 0 To grd_articulos.RowCount - 1
            descuentosArticulos += CDec(grd_articulos.Rows(i).Cells(5).Value)
            subtotalArticulos += CDec(grd_articulos.Rows(i).Cells("TotalLinea").Value)
            ivaArticulos += CDec(grd_articulos.Rows(i).Cells("MontoImpuesto").Value)
            ' The discount total for each row adds its line, loyalty and payment-method discounts.
            ' The dollar sum below does the same with the USD columns.
            descuentos_ += CDec(grd_articulos.Rows(i).Cells("MontoDescuento").Value) +
                          CDec(grd_articulos.Rows(i).Cells("MontoDescuentoFidel").Value) +
                          CDec(grd_articulos.Rows(i).Cells("MontoDescuentoFormPago").Value)
            subtotalArticulosUsd += CDec(grd_articulos.Rows(i).Cells("TotalLineaUSD").Value)
            ivaArticulosUsd += CDec(grd_articulos.Rows(i).Cells("IvaUSD").Value)
            descuentos_Usd += CDec(grd_articulos.Rows(i).Cells("DescuentoUSD").Value) +
                              CDec(grd_articulos.Rows(i).Cells("MontoDescuentoFidelUsd").Value) +
                              CDec(grd_articulos.Rows(i).Cells("MontoDescuentoFormPagoUsd").Value)
            ' Rows whose CodCombo is "COMBO" are not counted. A measurable row counts as one
            ' article whatever its quantity, so 2.5 kg adds 1. Other rows add their Cantidad, so 3
            ' units add 3.
            If CBool(grd_articulos.Rows(i).Cells("ArtMedible").Value) Then
                If grd_articulos.Rows(i).Cells("CodCombo").Value <> "COMBO" Then CantTotArticulos += 1
            Else
                If grd_articulos.Rows(i).Cells("CodCombo").Value <> "COMBO" Then CantTotArticulos += CDec(grd_articulos.Rows(i).Cells("Cantidad").Value)
            End If
        Next
        ' The count is whole because the first loop forced every non-measurable quantity to a
        ' whole number.
        Txt_CantArticulos.Text = CType(CantTotArticulos, Integer)
        txt_subtotal.Text = subtotalArticulos
        txt_descuento.Text = descuentos_
        txt_descuento.Text = FormatNumber(txt_descuento.Text, 2)
        txt_subtotal.Text = FormatNumber(txt_subtotal.Text, 2)
        ' IVA is shown through Picardecimales rather than FormatNumber. The bolívar total below
        ' reads these boxes back, so it is built from the displayed values.
        txt_iva.Text = Picardecimales(ivaArticulos, 2)

        'AQUI ENCONTRAMOS LOS TOTALES EN USD
        Dim descuen As Decimal = 0
        Dim ivausd As Decimal = 0
        Dim subttlusd As Decimal = 0
        Dim totales As Decimal = 0

        'SUBTOTAL EN USD
        subttlusd = subtotalArticulosUsd

        ' Assigning the FormatNumber text back to a Decimal leaves the dollar discount rounded to
        ' two places.
        descuen = FormatNumber(descuentos_Usd, 2)

        ivausd = ivaArticulosUsd

        Txt_SubTotalUSD.Text = subttlusd
        Txt_DescuentoUSD.Text = descuen

        Txt_DescuentoUSD.Text = FormatNumber(Txt_DescuentoUSD.Text, 2)
        Txt_SubTotalUSD.Text = FormatNumber(Txt_SubTotalUSD.Text, 2)
        Txt_IVAUSD.Text = Picardecimales(ivausd, 2)

        Dim sum_descurendo As Decimal = FormatNumber(descuentos_Usd * ConfigPOS.TasaCambio.TasaPesos, 2)
        Dim sum_subtotal As Decimal = FormatNumber(subtotalArticulosUsd * ConfigPOS.TasaCambio.TasaPesos, 2)
        Dim sum_iva As Decimal = ivaArticulosUsd * ConfigPOS.TasaCambio.TasaPesos
        Dim sumatotal As Decimal = FormatNumber(ivaArticulosUsd * ConfigPOS.TasaCambio.TasaPesos, 2)

        'Retenciones

        txt_retencion.Text = Decimal.Zero.ToString("C2", VenezuelaFormat)
        ' Both retention boxes are reset to zero before CalcularRetenciones runs with the bolívar
        ' and dollar IVA sums.
        Txt_RetencionUSD.Text = $"{CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol}{FormatNumber(0, 2)}"
        CalcularRetenciones(ivaArticulos, ivaArticulosUsd)

        Dim sum As Decimal = 0
        'TOTAL EN BOLIVARES
        sum = CDec(txt_subtotal.Text) + CDec(txt_iva.Text)
        ' The retention is subtracted only when ConfigPOS.SumaRetencionEnPago is False. Otherwise
        ' 0 is subtracted.
        txt_total.Text = sum - CDec(txt_descuento.Text) - If(ConfigPOS.SumaRetencionEnPago, 0, TotalRetencion)
        txt_total.Text = CDec(FormatNumber(txt_total.Text, 2))


        'TOTAL EN USD
        Dim SUMATOTAL_Usd As Decimal = 0

        ' The dollar total is summed from the "LINE" table as PrecioUsd times Cantidad plus IVAUSD
        ' per row, not from the grid's subtotal box.
        SUMATOTAL_Usd += DatosNotaEntrega.Tables("LINE").AsEnumerable().Sum(Function(c) (c.Field(Of Decimal)("PrecioUsd") * c.Field(Of Decimal)("Cantidad")) + c.Field(Of Decimal)("IVAUSD"))
        totales = (SUMATOTAL_Usd - CDec(FormatNumber(Txt_DescuentoUSD.Text, 2))) - If(ConfigPOS.SumaRetencionEnPago, 0, TotalRetencion_Usd)
        Dim REDONDEAR_AUTO2 As Boolean = False
        Try
            ' This takes the third character of the string PicardecimalTotal returns for three
            ' decimals. When that character parses to 5 or more, the total is rounded with
            ' FormatNumber and IsRedondearMonto decides whether one cent is added.
            If CDbl(Mid(PicardecimalTotal(totales, 3), 3, 1)) >= 5 Then
                Txt_TotalUSD.Text = FormatNumber(totales, 2)
                REDONDEAR_AUTO2 = IsRedondearMonto(FormatNumber(totales, 2))
                If REDONDEAR_AUTO2 = True Then
                    totales = totales + 0.01D
                    totales = FormatNumber(totales, 2)
                    ' The added cent is checked against the bolívar total converted at TasaUsd.
                    ' With 19.41 against 776.74 / 40 = 19.42 the cent stays. Against 19.40 the
                    ' difference is 0.01 > 0.005, so the cent is removed.
                    Dim PIN As Decimal = Math.Round(CDec(txt_total.Text) / ConfigPOS.TasaCambio.TasaUsd, 2)
                    Dim DIFF As Decimal = totales - PIN
                    If DIFF > 0.005 Then
                        totales = totales - 0.01D
                        totales = FormatNumber(totales, 2)
                    End If
                    Txt_TotalUSD.Text = Picardecimales(totales, 2)
                Else
                    Txt_TotalUSD.Text = FormatNumber(totales, 2)
                End If
            Else
                ' In this branch IsRedondearMonto gets the unrounded total, and any added cent is
                ' kept without the bolívar comparison.
                Txt_TotalUSD.Text = Picardecimales(totales, 2)
                REDONDEAR_AUTO2 = IsRedondearMonto(totales)
                If REDONDEAR_AUTO2 = True Then
                    totales = totales + 0.01D
                    totales = FormatNumber(totales, 2)
                End If
                Txt_TotalUSD.Text = Picardecimales(totales, 2)
            End If
        Catch ex As Exception
            ' If any step of the rounding fails, such as CDbl on a non-numeric character, the box
            ' shows totales as it stood when the failure happened.
            Txt_TotalUSD.Text = Picardecimales(totales, 2)
        End Try

        Txt_DescuentoUSD.Text = FormatNumber(Txt_DescuentoUSD.Text, 2)
        Txt_SubTotalUSD.Text = FormatNumber(Txt_SubTotalUSD.Text, 2)
        Txt_IVAUSD.Text = FormatNumber(ivausd, 2)
        ' The peso total uses the dollar total as displayed after rounding, times the rate typed
        ' in Txt_tasaCOP.
        Dim suma_cop As Decimal = CDec(Txt_TotalUSD.Text) * CDec(Txt_tasaCOP.Text)
        suma_cop = Picardecimales(suma_cop, 2)
        Txt_totalCOP.Text = Format(suma_cop, "###,###,##0.00")

        ' Both totals are re-read through RemCurSymbol and CDec and rewritten with two decimals,
        ' so they end in the same FormatNumber form.
        Txt_TotalUSD.Text = FormatNumber(CDec(RemCurSymbol(Txt_TotalUSD.Text)), 2)
        txt_total.Text = FormatNumber(CDec(RemCurSymbol(txt_total.Text)), 2)
        ' PintarCeldasEspeciales is called last, after every cell and total has its final value.
        PintarCeldasEspeciales(-1)
    End Sub

End Class
