' Recalculates every row of the quotation items grid and rolls the rows up into the subtotal,
' discount, tax, retention and total boxes in local currency, dollars and pesos. The first loop
' writes each row's derived cells from its price, quantity, tax and discount percentages and
' ConfigPOS.TasaCambio.TasaUsd, then commits DatosCotizacion. The second loop sums those cells
' into the summary text boxes. CalcularRetenciones must run before the totals, because they read
' TotalRetencion and TotalRetencion_Usd afterwards. The dollar total comes from the LINE table
' rather than the grid, may be nudged by one cent, and the pesos total is derived from that
' displayed dollar total.
Imports EVSAZA.Conexiones
Imports System.Globalization
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports DevComponents.DotNetBar
Imports System.Drawing.Printing.PaperKind
Imports System.Drawing.Printing
Imports KLK_ComponentesVisuales
Imports JsonConver = Newtonsoft.Json.JsonConvert
Imports Ejes_Clases
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports GReaderApi.Autenticacion
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Security.Cryptography
Imports System.Data.Common
Imports QRCoder
Imports SkiaSharp

Partial Public Class Frm_Cotizacion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rewrites cells and text boxes in place and returns nothing, so it can be called again after
    ''' any row or rate change and will rebuild everything from the current grid and ConfigPOS
    ''' values.
    ''' </summary>
    Public Sub SumaCotizacion()
        ' Holds only the current row's dollar discount and is cleared at the end of each row, so
        ' one row's discount never leaks into the next row's totals.
        Dim DescItemUsd As Decimal = 0
        Dim TotalBi As Decimal = 0
        Try
            Dim DescItem As Decimal = 0
            ' Each row has its own Try, so a row whose cells cannot be converted is skipped and
            ' left with its old values while the rest are still recalculated.
            For i = 0 To Grd_Articulos.Rows.Count - 1
                Try
                ' A non-measurable article cannot have a fractional quantity: 2.5 is reset to 1,
                ' and TotalCantidadXUndMed becomes 1 times ArtFactorUM. Whole quantities and
                ' measurable articles are left unchanged.
                If Not CBool(Grd_Articulos.Rows(i).Cells("ArtMedible").Value) Then
                    If Not (Grd_Articulos.Rows(i).Cells("Cantidad").Value Mod 1 = 0) Then
                        Grd_Articulos.Rows(i).Cells("Cantidad").Value = 1
                        Grd_Articulos.Rows(i).Cells("TotalCantidadXUndMed").Value = Grd_Articulos.Rows(i).Cells("Cantidad").Value * Grd_Articulos.Rows(i).Cells("ArtFactorUM").Value
                    End If
                End If
                ' The line discount is taken on the price without tax: PrecioUntUsd 11.60 with
                ' Porcimpuesto 16 gives 10.00, times Cantidad 2 gives 20.00, and PorcDescuento 10
                ' gives DescuentoUSD 2.00.
                Grd_Articulos.Rows(i).Cells("DescuentoUSD").Value = Grd_Articulos.Rows(i).Cells("PrecioUntUsd").Value / (1 + (Grd_Articulos.Rows(i).Cells("Porcimpuesto").Value / 100)) * Grd_Articulos.Rows(i).Cells("Cantidad").Value * (CDec(Grd_Articulos.Rows(i).Cells("PorcDescuento").Value) / 100)
                ' The local discount is the dollar discount converted at TasaUsd (2.00 at 36 gives
                ' 72.00), not a percentage of PrecioUnt, so both currencies carry the same
                ' discount.
                Grd_Articulos.Rows(i).Cells("MontoDescuento").Value = Grd_Articulos.Rows(i).Cells("DescuentoUSD").Value * ConfigPOS.TasaCambio.TasaUsd
                DescItem = Grd_Articulos.Rows(i).Cells("MontoDescuento").Value
                DescItemUsd = Grd_Articulos.Rows(i).Cells("DescuentoUSD").Value

                'Porcentaje De Descuento Por Pago En Divisas Y Por Fidelizacion
                Grd_Articulos.Rows(i).Cells("PorcDescFidel").Value = PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion

                ' A zero tax rate marks the row as exempt: it gets no tax in either currency, and
                ' its base is also written to Exento.
                If Grd_Articulos.Rows(i).Cells("PorcImpuesto").Value = 0 Then
                    Grd_Articulos.Rows(i).Cells("Montoimpuesto").Value = 0
                    Grd_Articulos.Rows(i).Cells("IvaUSD").Value = 0

                    Grd_Articulos.Rows(i).Cells("Exento").Value = Grd_Articulos.Rows(i).Cells("Cantidad").Value * (Grd_Articulos.Rows(i).Cells("PrecioUnt").Value / (1 + (Grd_Articulos.Rows(i).Cells("Porcimpuesto").Value / 100)))
                    ' Dividing by 1 + 0/100 leaves the price unchanged here, so TotalLinea is
                    ' simply Cantidad times PrecioUnt.
                    Grd_Articulos.Rows(i).Cells("TotalLinea").Value = Grd_Articulos.Rows(i).Cells("Cantidad").Value * (Grd_Articulos.Rows(i).Cells("PrecioUnt").Value / (1 + (Grd_Articulos.Rows(i).Cells("Porcimpuesto").Value / 100)))

                    Grd_Articulos.Rows(i).Cells("TotalLineaDespDesc").Value = Grd_Articulos.Rows(i).Cells("TotalLinea").Value - DescItem

                    ' The loyalty discount is applied to the amount after the line discount. For
                    ' example, 100.00 with PorcDescFidel 5 gives 5.00 off.
                    Grd_Articulos.Rows(i).Cells("MontoDescuentoFidel").Value = Grd_Articulos.Rows(i).Cells("TotalLineaDespDesc").Value * (Grd_Articulos.Rows(i).Cells("PorcDescFidel").Value / 100)
                    Grd_Articulos.Rows(i).Cells("TotalLineaDespDescFidel").Value = Grd_Articulos.Rows(i).Cells("TotalLineaDespDesc").Value - Grd_Articulos.Rows(i).Cells("MontoDescuentoFidel").Value

                    ' The payment-form discount is also taken from TotalLineaDespDesc and not from
                    ' the loyalty-reduced amount, so the two do not compound: 100.00 with 5% and
                    ' 3% ends at 92.00, not 92.15.
                    Grd_Articulos.Rows(i).Cells("MontoDescuentoFormPago").Value = Grd_Articulos.Rows(i).Cells("TotalLineaDespDesc").Value * (Grd_Articulos.Rows(i).Cells("PorcDescFormPago").Value / 100)
                    Grd_Articulos.Rows(i).Cells("TotalDespDescuentos").Value = Grd_Articulos.Rows(i).Cells("TotalLineaDespDescFidel").Value - Grd_Articulos.Rows(i).Cells("MontoDescuentoFormPago").Value

                    TotalBi += Grd_Articulos.Rows(i).Cells("Cantidad").Value * (Grd_Articulos.Rows(i).Cells("PrecioUntUsd").Value / (1 + (Grd_Articulos.Rows(i).Cells("Porcimpuesto").Value / 100)))
                    ' This is the same dollar base already added to TotalBi just above; the rest
                    ' of the dollar chain mirrors the local chain step for step.
                    Grd_Articulos.Rows(i).Cells("TotalLineaUSD").Value = Grd_Articulos.Rows(i).Cells("Cantidad").Value * (Grd_Articulos.Rows(i).Cells("PrecioUntUsd").Value / (1 + (Grd_Articulos.Rows(i).Cells("Porcimpuesto").Value / 100)))
                    Grd_Articulos.Rows(i).Cells("TotalLineaDespDescUsd").Value = Grd_Articulos.Rows(i).Cells("TotalLineaUSD").Value - DescItemUsd
                    Grd_Articulos.Rows(i).Cells("MontoDescuentoFidelUsd").Value = Grd_Articulos.Rows(i).Cells("TotalLineaDespDescUsd").Value * (Grd_Articulos.Rows(i).Cells("PorcDescFidel").Value / 100)
                    Grd_Articulos.Rows(i).Cells("TotalLineaDespDescFidelUsd").Value = Grd_Articulos.Rows(i).Cells("TotalLineaDespDescUsd").Value - Grd_Articulos.Rows(i).Cells("MontoDescuentoFidelUsd").Value

                    Grd_Articulos.Rows(i).Cells("MontoDescuentoFormPagoUsd").Value = Grd_Articulos.Rows(i).Cells("TotalLineaDespDescUsd").Value * (Grd_Articulos.Rows(i).Cells("PorcDescFormPago").Value / 100)
                    Grd_Articulos.Rows(i).Cells("TotalDespDescuentosUsd").Value = Grd_Articulos.Rows(i).Cells("TotalLineaDespDescFidelUsd").Value - Grd_Articulos.Rows(i).Cells("MontoDescuentoFormPagoUsd").Value
                Else
                    Grd_Articulos.Rows(i).Cells("Exento").Value = 0
                    ' For taxed rows the base is the price without tax. PrecioUnt 116 at 16% with
                    ' Cantidad 1 gives TotalLinea 100.
                    Grd_Articulos.Rows(i).Cells("TotalLinea").Value = Grd_Articulos.Rows(i).Cells("Cantidad").Value * (Grd_Articulos.Rows(i).Cells("PrecioUnt").Value / (1 + (Grd_Articulos.Rows(i).Cells("Porcimpuesto").Value / 100)))
                    Grd_Articulos.Rows(i).Cells("TotalLineaDespDesc").Value = Grd_Articulos.Rows(i).Cells("TotalLinea").Value - DescItem
                    Grd_Articulos.Rows(i).Cells("MontoDescuentoFidel").Value = Grd_Articulos.Rows(i).Cells("TotalLineaDespDesc").Value * (Grd_Articulos.Rows(i).Cells("PorcDescFidel").Value / 100)
                    Grd_Articulos.Rows(i).Cells("TotalLineaDespDescFidel").Value = Grd_Articulos.Rows(i).Cells("TotalLineaDespDesc").Value - Grd_Articulos.Rows(i).Cells("MontoDescuentoFidel").Value
                    Grd_Articulos.Rows(i).Cells("MontoDescuentoFormPago").Value = Grd_Articulos.Rows(i).Cells("TotalLineaDespDesc").Value * (Grd_Articulos.Rows(i).Cells("PorcDescFormPago").Value / 100)
                    Grd_Articulos.Rows(i).Cells("TotalDespDescuentos").Value = Grd_Articulos.Rows(i).Cells("TotalLineaDespDescFidel").Value - Grd_Articulos.Rows(i).Cells("MontoDescuentoFormPago").Value
                    ' Tax is charged on the amount left after all three discounts; with the 92.00
                    ' from the example above at 16%, Montoimpuesto is 14.72.
                    Grd_Articulos.Rows(i).Cells("Montoimpuesto").Value = Grd_Articulos.Rows(i).Cells("TotalDespDescuentos").Value * (Grd_Articulos.Rows(i).Cells("Porcimpuesto").Value / 100)

                    Grd_Articulos.Rows(i).Cells("TotalLineaUSD").Value = Grd_Articulos.Rows(i).Cells("Cantidad").Value * (Grd_Articulos.Rows(i).Cells("PrecioUntUsd").Value / (1 + (Grd_Articulos.Rows(i).Cells("Porcimpuesto").Value / 100)))
                    Grd_Articulos.Rows(i).Cells("TotalLineaDespDescUsd").Value = Grd_Articulos.Rows(i).Cells("TotalLineaUSD").Value - DescItemUsd
                    Grd_Articulos.Rows(i).Cells("MontoDescuentoFidelUsd").Value = Grd_Articulos.Rows(i).Cells("TotalLineaDespDescUsd").Value * (Grd_Articulos.Rows(i).Cells("PorcDescFidel").Value / 100)
                    Grd_Articulos.Rows(i).Cells("TotalLineaDespDescFidelUsd").Value = Grd_Articulos.Rows(i).Cells("TotalLineaDespDescUsd").Value - Grd_Articulos.Rows(i).Cells("MontoDescuentoFidelUsd").Value
                    Grd_Articulos.Rows(i).Cells("MontoDescuentoFormPagoUsd").Value = Grd_Articulos.Rows(i).Cells("TotalLineaDespDescUsd").Value * (Grd_Articulos.Rows(i).Cells("PorcDescFormPago").Value / 100)
                    Grd_Articulos.Rows(i).Cells("TotalDespDescuentosUsd").Value = Grd_Articulos.Rows(i).Cells("TotalLineaDespDescFidelUsd").Value - Grd_Articulos.Rows(i).Cells("MontoDescuentoFormPagoUsd").Value
                    ' The dollar tax follows the same rule, using the dollar amount after
                    ' discounts.
                    Grd_Articulos.Rows(i).Cells("IvaUSD").Value = Grd_Articulos.Rows(i).Cells("TotalDespDescuentosUsd").Value * (Grd_Articulos.Rows(i).Cells("Porcimpuesto").Value / 100)
                End If

                ' The shown line total adds the tax to the amount after all three discounts, the
                ' same amount the tax was charged on.
                Grd_Articulos.Rows(i).Cells("VistaTotalLineaConImp").Value = Grd_Articulos.Rows(i).Cells("TotalDespDescuentos").Value + Grd_Articulos.Rows(i).Cells("Montoimpuesto").Value
                Grd_Articulos.Rows(i).Cells("VistaTotalLineaConImpUsd").Value = Grd_Articulos.Rows(i).Cells("TotalDespDescuentosUsd").Value + Grd_Articulos.Rows(i).Cells("IvaUSD").Value

                ' For exempt rows Exento ends up equal to TotalLinea, the base before any
                ' discount.
                If Grd_Articulos.Rows(i).Cells("PorcImpuesto").Value = 0 Then
                    Grd_Articulos.Rows(i).Cells("Exento").Value = Grd_Articulos.Rows(i).Cells("TotalLinea").Value
                End If
                DescItem = 0
                DescItemUsd = 0
                Catch ex As Exception
                    ' Clearing the accumulators here as well keeps a row that threw from affecting
                    ' the next row.
                    DescItem = 0
                    DescItemUsd = 0
                End Try

            Next
            ' If a row throws, that row is left as it was and the loop goes on with the next
            ' row, so later rows are still recalculated before this line runs.
            DatosCotizacion.AcceptChanges()

        Catch ex As Exception
        End Try

        Dim CantArticulos As Decimal = 0
        Dim TotalSubTotal As Decimal = 0 ' SubTotal Sin Impuestos
        Dim TotalImpuesto As Decimal = 0
        Dim TotalDescuento As Decimal = 0 ' Descuento Linea | Global
        Dim SubTotalTotalUsd As Decimal = 0 ' SubTotal Sin Impuestos
        Dim IvaTotalUsd As Decimal = 0 ' Iva USD
        Dim DescuentoTotalUsd As Decimal = 0 ' Descuento Línea | Global
        Dim VentaTotalUsd As Decimal = 0
        Dim TotalGeneral As Decimal = 0

        ' Reads back the cells the first loop wrote, so rows skipped by a failure contribute their
        ' previous values.
        For i As Integer = 0 To Grd_Articulos.RowCount - 1
            CantArticulos += CDec(Grd_Articulos.Rows(i).Cells(5).Value) 'CANT
            TotalSubTotal += CDec(Grd_Articulos.Rows(i).Cells("TotalLinea").Value)
            TotalImpuesto += CDec(Grd_Articulos.Rows(i).Cells("MontoImpuesto").Value)
            ' The local discount total adds all three discount kinds for each row: line, loyalty
            ' and payment form.
            TotalDescuento += CDec(Grd_Articulos.Rows(i).Cells("MontoDescuento").Value) + CDec(Grd_Articulos.Rows(i).Cells("MontoDescuentoFidel").Value) + CDec(Grd_Articulos.Rows(i).Cells("MontoDescuentoFormPago").Value)
            SubTotalTotalUsd += CDec(Grd_Articulos.Rows(i).Cells("TotalLineaUSD").Value)
            IvaTotalUsd += CDec(Grd_Articulos.Rows(i).Cells("IvaUSD").Value)
            DescuentoTotalUsd += CDec(Grd_Articulos.Rows(i).Cells("DescuentoUSD").Value) + CDec(Grd_Articulos.Rows(i).Cells("MontoDescuentoFidelUsd").Value) + CDec(Grd_Articulos.Rows(i).Cells("MontoDescuentoFormPagoUsd").Value)
            ' VentaTotalUsd is used here as an article count. A measurable article counts once
            ' whatever its quantity, other articles count by Cantidad, and rows whose CodCombo is
            ' COMBO are not counted.
            If CBool(Grd_Articulos.Rows(i).Cells("ArtMedible").Value) Then
                If Grd_Articulos.Rows(i).Cells("CodCombo").Value <> "COMBO" Then
                    VentaTotalUsd += 1
                End If
            Else
                If Grd_Articulos.Rows(i).Cells("CodCombo").Value <> "COMBO" Then
                    VentaTotalUsd += CDec(Grd_Articulos.Rows(i).Cells("Cantidad").Value)
                End If

            End If
        Next

        ' The count is shown as a whole number, so fractional quantities of measurable articles
        ' never appear in it.
        Txt_CantArticulos.Text = Convert.ToInt32(VentaTotalUsd)
        txt_subtotal.Text = TotalSubTotal
        txt_descuento.Text = TotalDescuento
        ' The total is rounded to two places through FormatNumber, then shown as currency with
        ' VenezuelaFormat.
        txt_descuento.Text = CDec(FormatNumber(RemCurSymbol(txt_descuento.Text), 2)).ToString("C2", VenezuelaFormat)

        txt_subtotal.Text = CDec(FormatNumber(RemCurSymbol(txt_subtotal.Text), 2)).ToString("C2", VenezuelaFormat)
        ' The local tax total goes through Picardecimales to two places rather than FormatNumber.
        txt_iva.Text = (Picardecimales(TotalImpuesto, 2)).ToString("C2", VenezuelaFormat)

        Dim TotalDescuentoUsdVista As Decimal = 0
        Dim TotalImpuestoUsdVista As Decimal = 0
        Dim TotalSubTotalUsdVista As Decimal = 0
        Dim TotalVentaUsdVista As Decimal = 0

        TotalSubTotalUsdVista = SubTotalTotalUsd
        TotalDescuentoUsdVista = CDec(FormatNumber(DescuentoTotalUsd, 2))
        TotalImpuestoUsdVista = IvaTotalUsd

        Txt_SubTotalUSD.Text = TotalSubTotalUsdVista
        Txt_DescuentoUSD.Text = TotalDescuentoUsdVista
        ' The dollar boxes are built by hand as the en-US currency symbol followed by the number
        ' formatted to two places.
        Txt_DescuentoUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(RemCurSymbol(Txt_DescuentoUSD.Text), 2))

        Txt_SubTotalUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(RemCurSymbol(Txt_SubTotalUSD.Text), 2))
        Txt_IVAUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, (Picardecimales(TotalImpuestoUsdVista, 2)))

        Dim txtDescPesos As Decimal = CDec(FormatNumber(DescuentoTotalUsd * ConfigPOS.TasaCambio.TasaPesos, 2))
        Dim txtSubtotalPesos As Decimal = CDec(FormatNumber(SubTotalTotalUsd * ConfigPOS.TasaCambio.TasaPesos, 2))
        Dim txtIvaPesos As Decimal = IvaTotalUsd * ConfigPOS.TasaCambio.TasaPesos
        Dim txtIvaPesosFormateado As Decimal = CDec(FormatNumber(IvaTotalUsd * ConfigPOS.TasaCambio.TasaPesos, 2))

        ' Both retention boxes start at zero before CalcularRetenciones runs, so a quotation with
        ' no retention shows 0.00 rather than a stale value.
        txt_retencion.Text = CDec(0).ToString("C2", VenezuelaFormat)
        Txt_RetencionUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))

        ' Gets the local and dollar tax totals. TotalRetencion and TotalRetencion_Usd are read
        ' right after this call.
        CalcularRetenciones(TotalImpuesto, IvaTotalUsd)

        Dim suma As Decimal = 0

        ' The local total is built from the displayed, already rounded texts, so it matches what
        ' the user sees: subtotal 100.00 plus tax 14.72 minus discount 8.00 gives 106.72.
        suma = CDec(RemCurSymbol(txt_subtotal.Text)) + CDec(RemCurSymbol(txt_iva.Text))
        ' Retention is subtracted from the total only when ConfigPOS.SumaRetencionEnPago is False;
        ' otherwise the total keeps it.
        txt_total.Text = suma - CDec(RemCurSymbol(txt_descuento.Text)) - If(ConfigPOS.SumaRetencionEnPago, 0, TotalRetencion)
        txt_total.Text = CDec(FormatNumber(RemCurSymbol(txt_total.Text), 2))

        Dim TotalVentaUsd As Decimal = 0 ' Total A Cobrar

        ' The dollar gross comes from the LINE table: PrecioUsd times Cantidad plus IVAUSD, summed
        ' over all rows, instead of from the grid cells.
        TotalVentaUsd += DatosCotizacion.Tables("LINE").AsEnumerable().Sum(Function(c) (c.Field(Of Decimal)("PrecioUsd") * c.Field(Of Decimal)("Cantidad")) + c.Field(Of Decimal)("IVAUSD"))

        ' The dollar total applies the same discount and retention rules as the local total, using
        ' the displayed two-place dollar discount.
        TotalVentaUsdVista = TotalVentaUsd - CDec(FormatNumber(RemCurSymbol(Txt_DescuentoUSD.Text), 2)) - If(ConfigPOS.SumaRetencionEnPago, 0, TotalRetencion_Usd)

        Dim IsRedondear As Boolean = False
        Try
            ' The branch is chosen by the third character of PicardecimalTotal's three-place text
            ' for the total, compared against 5.
            If Mid(PicardecimalTotal(TotalVentaUsdVista, 3), 3, 1) >= 5 Then
                Txt_TotalUSD.Text = FormatNumber(TotalVentaUsdVista, 2)
                ' IsRedondearMonto is asked about the total rounded to two places; when it returns
                ' True, one cent is added.
                IsRedondear = IsRedondearMonto(CDec(FormatNumber(TotalVentaUsdVista, 2)))

                If IsRedondear = True Then
                    TotalVentaUsdVista = TotalVentaUsdVista + 0.01D
                    TotalVentaUsdVista = FormatNumber(TotalVentaUsdVista, 2)

                    ' After adding the cent, the result is checked against the local total
                    ' converted at TasaUsd. For example, 365.00 at 36.5 gives 10.00.
                    Dim Dividir As Decimal = CDec(RemCurSymbol(txt_total.Text)) / ConfigPOS.TasaCambio.TasaUsd
                    Dim TotalDiv As Decimal = Math.Round(Dividir, 2)

                    Dim Resta As Decimal = TotalVentaUsdVista - TotalDiv

                    ' If the rounded-up total exceeds that converted value by more than half a
                    ' cent, the cent is taken back. With 9.99 raised to 10.00 against a converted
                    ' 9.99, the difference is 0.01 and the total returns to 9.99.
                    If Resta > 0.005 Then
                        TotalVentaUsdVista = TotalVentaUsdVista - 0.01D
                        TotalVentaUsdVista = FormatNumber(TotalVentaUsdVista, 2)
                    End If

                    Txt_TotalUSD.Text = Picardecimales(TotalVentaUsdVista, 2)
                Else
                    Txt_TotalUSD.Text = FormatNumber(TotalVentaUsdVista, 2)
                End If

            Else
                ' In this branch there is no check against the local total; the cent is added
                ' whenever IsRedondearMonto says so.
                Txt_TotalUSD.Text = Picardecimales(TotalVentaUsdVista, 2)
                IsRedondear = IsRedondearMonto(TotalVentaUsdVista)
                If IsRedondear = True Then
                    TotalVentaUsdVista = TotalVentaUsdVista + 0.01D
                    TotalVentaUsdVista = FormatNumber(TotalVentaUsdVista, 2)
                End If
                Txt_TotalUSD.Text = Picardecimales(TotalVentaUsdVista, 2)

            End If
        Catch
            ' If any of the rounding steps throws, the unadjusted total is shown through
            ' Picardecimales.
            Txt_TotalUSD.Text = Picardecimales(TotalVentaUsdVista, 2)
        End Try

        Txt_DescuentoUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(RemCurSymbol(Txt_DescuentoUSD.Text), 2))
        Txt_SubTotalUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(RemCurSymbol(Txt_SubTotalUSD.Text), 2))
        ' The dollar tax box is rewritten here with FormatNumber on the unrounded tax total,
        ' replacing the earlier Picardecimales value.
        Txt_IVAUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(TotalImpuestoUsdVista, 2))

        ' Pesos are taken from the final displayed dollar total times the rate typed in
        ' Txt_tasaCOP, not from ConfigPOS.TasaCambio.TasaPesos, so any cent adjustment also
        ' reaches the pesos total.
        Dim txtTotalPesos As Decimal = CDec(RemCurSymbol(Txt_TotalUSD.Text)) * CDec(RemCurSymbol(Txt_tasaCOP.Text))
        txtTotalPesos = Picardecimales(txtTotalPesos, 2)
        ' The pattern always keeps at least 0.00 and inserts group separators for thousands.
        Txt_totalCOP.Text = Microsoft.VisualBasic.Strings.Format(txtTotalPesos, "###,###,##0.00")

        Txt_TotalUSD.Text = FormatNumber(CDec(RemCurSymbol(Txt_TotalUSD.Text)), 2)
        txt_total.Text = FormatNumber(CDec(RemCurSymbol(txt_total.Text)), 2)
        ' Runs only after every cell and box has its final value.
        PintarCeldasEspeciales(-1)
    End Sub

End Class
