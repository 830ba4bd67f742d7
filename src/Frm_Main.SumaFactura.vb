' Recalculates every row of the invoice grid, then the document totals in bolivares, US dollars
' and a COP figure. Each row gets an item discount, a loyalty discount, a payment-method discount
' and tax, worked out on the price net of tax in both currencies and written back into grid cells.
' A second pass sums those cells into the subtotal, discount, tax and total boxes. Retentions come
' from CalcularRetenciones and are subtracted unless ConfigPOS.SumaRetencionEnPago is set. The USD
' total gets a one-cent adjustment that is checked against the bolivar total, and the COP total is
' derived from it. The method then repaints special cells, refreshes the customer display and
' calls GuardarRespaldo.
Imports System.Management

Imports System.Globalization
Imports System.Linq.Expressions
Imports System.Data.SqlClient
Imports System.Net.Sockets
Imports System.Drawing.Printing
Imports System.Web.Script.Serialization
Imports System.Security.Cryptography
Imports System.MidpointRounding
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports DevComponents.DotNetBar
Imports System.Drawing.Drawing2D
Imports TfhkaNet.IF.VE
Imports EVSAZA.Modelos
Imports System.Security.Permissions
Imports EVSAZA.Api_Rest_Offline_Call.Token_Api
Imports EVSAZA.Cls_FuncionesAutorizacion
Imports UHFReader188CSharp
Imports System.Text.Encoding

Partial Public Class Frm_Main
    Inherits Form

#Region "Sumar Factura"

    ''' <summary>
    ''' Grid cells are read late-bound, so their values are coerced implicitly in the arithmetic. An
    ''' error inside the per-row pass is reported, but the totals are still built from whatever the
    ''' cells hold.
    ''' </summary>
    Public Sub SumaFactura()

        ' Shows the barcode and name of the first row of DatosArticulos. A missing table or an
        ' empty table is ignored silently, and the recalculation still runs.
        Try
            txt_cod_articulo.Text = DatosArticulos.Tables(0).Rows(0).Item("CodBarra")
            lbl_articulo.Text = DatosArticulos.Tables(0).Rows(0).Item("NomArticulo")
        Catch ex As Exception
        End Try

        ' Declared outside the row loop because it is shared with the USD chain of each row, and
        ' it is reset to zero at the end of every iteration.
        Dim DescGlobalTotalPUsd As Decimal = 0

        Dim TotalItemsFactura As Decimal = 0

        Try

            Try

                Dim DescGlobalTotalP As Decimal = 0
                ' Each row is recomputed in full from its unit prices and percentages, so running
                ' this again on unchanged data gives the same cells.
                For i = 0 To grd_articulos.Rows.Count - 1

                    ' A row that is not measurable must have a whole quantity. A fractional value
                    ' such as 2.5 becomes 1, and TotalCantidadXUndMed is recomputed as 1 ×
                    ' ArtFactorUM.
                    If Not CBool(grd_articulos.Rows(i).Cells("ArtMedible").Value) Then
                        If Not grd_articulos.Rows(i).Cells("Cantidad").Value Mod 1 = 0 Then
                            grd_articulos.Rows(i).Cells("Cantidad").Value = 1
                            grd_articulos.Rows(i).Cells("TotalCantidadXUndMed").Value = grd_articulos.Rows(i).Cells("Cantidad").Value * grd_articulos.Rows(i).Cells("ArtFactorUM").Value
                        End If

                    End If

                    ' The item discount is taken from the USD unit price with tax removed.
                    ' Example: PrecioUntUsd 11.60 at Porcimpuesto 16 gives 10.00 net, and with
                    ' quantity 3 and PorcDescuento 10 it gives 3.00.
                    grd_articulos.Rows(i).Cells("DescuentoUSD").Value = (grd_articulos.Rows(i).Cells("PrecioUntUsd").Value / (1 + (grd_articulos.Rows(i).Cells("Porcimpuesto").Value / 100))) * grd_articulos.Rows(i).Cells("Cantidad").Value * (CDec(grd_articulos.Rows(i).Cells("PorcDescuento").Value) / 100)

                    ' The same discount converted to bolivares at the configured USD rate. At a
                    ' rate of 40 the 3.00 becomes 120.00.
                    grd_articulos.Rows(i).Cells("MontoDescuento").Value = grd_articulos.Rows(i).Cells("DescuentoUSD").Value * ConfigPOS.TasaCambio.TasaUsd

                    ' These variables hold only the current row's discount, not a running sum.
                    ' Each row's TotalLineaDespDesc subtracts just its own discount.
                    DescGlobalTotalP = grd_articulos.Rows(i).Cells("MontoDescuento").Value
                    DescGlobalTotalPUsd = grd_articulos.Rows(i).Cells("DescuentoUSD").Value

                    ' The loyalty percentage is the sum of two form-level values and is stored on
                    ' every row before either branch uses it.
                    grd_articulos.Rows(i).Cells("PorcDescFidel").Value = PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion

                    ' Tax-exempt rows: tax is zero in both currencies, and dividing by 1 + 0
                    ' leaves the prices unchanged.
                    If grd_articulos.Rows(i).Cells("PorcImpuesto").Value = 0 Then
                        grd_articulos.Rows(i).Cells("Montoimpuesto").Value = 0
                        grd_articulos.Rows(i).Cells("IvaUSD").Value = 0
                        grd_articulos.Rows(i).Cells("Exento").Value = grd_articulos.Rows(i).Cells("Cantidad").Value * (grd_articulos.Rows(i).Cells("PrecioUnt").Value / (1 + (grd_articulos.Rows(i).Cells("Porcimpuesto").Value / 100)))

                        ' The bolivar unit price is rounded to 2 decimals away from zero, then
                        ' passed through IsRedondearMontoBolivares per unit before it is
                        ' multiplied by the quantity.
                        Dim ImporteArt As Decimal = Math.Round(grd_articulos.Rows(i).Cells("PrecioUnt").Value, 2, AwayFromZero) / (1 + (grd_articulos.Rows(i).Cells("Porcimpuesto").Value / 100))
                        grd_articulos.Rows(i).Cells("TotalLinea").Value = grd_articulos.Rows(i).Cells("Cantidad").Value * IsRedondearMontoBolivares(ImporteArt)


                        ' The item discount is taken off first. Both later discounts are computed
                        ' on this amount.
                        grd_articulos.Rows(i).Cells("TotalLineaDespDesc").Value = grd_articulos.Rows(i).Cells("TotalLinea").Value - DescGlobalTotalP


                        ' The loyalty and payment-method discounts share the same base. With
                        ' 100.00, a 5% loyalty and a 3% payment discount, they are 5.00 and 3.00,
                        ' so TotalDespDescuentos is 92.00.
                        grd_articulos.Rows(i).Cells("MontoDescuentoFidel").Value = grd_articulos.Rows(i).Cells("TotalLineaDespDesc").Value * (grd_articulos.Rows(i).Cells("PorcDescFidel").Value / 100)
                        grd_articulos.Rows(i).Cells("TotalLineaDespDescFidel").Value = grd_articulos.Rows(i).Cells("TotalLineaDespDesc").Value - grd_articulos.Rows(i).Cells("MontoDescuentoFidel").Value

                        grd_articulos.Rows(i).Cells("MontoDescuentoFormPago").Value = grd_articulos.Rows(i).Cells("TotalLineaDespDesc").Value * (grd_articulos.Rows(i).Cells("PorcDescFormPago").Value / 100)
                        grd_articulos.Rows(i).Cells("TotalDespDescuentos").Value = grd_articulos.Rows(i).Cells("TotalLineaDespDescFidel").Value - grd_articulos.Rows(i).Cells("MontoDescuentoFormPago").Value


                        TotalItemsFactura += grd_articulos.Rows(i).Cells("Cantidad").Value * (grd_articulos.Rows(i).Cells("PrecioUntUsd").Value / (1 + (grd_articulos.Rows(i).Cells("Porcimpuesto").Value / 100)))

                        '--------------------------------------------- Dolar ------------------------------

                        grd_articulos.Rows(i).Cells("TotalLineaUSD").Value = grd_articulos.Rows(i).Cells("Cantidad").Value * (grd_articulos.Rows(i).Cells("PrecioUntUsd").Value / (1 + (grd_articulos.Rows(i).Cells("Porcimpuesto").Value / 100)))

                        ' The USD chain repeats the bolivar steps on the USD line total, using the
                        ' same percentages and this row's DescuentoUSD.
                        grd_articulos.Rows(i).Cells("TotalLineaDespDescUsd").Value = grd_articulos.Rows(i).Cells("TotalLineaUSD").Value - DescGlobalTotalPUsd
                        grd_articulos.Rows(i).Cells("MontoDescuentoFidelUsd").Value = grd_articulos.Rows(i).Cells("TotalLineaDespDescUsd").Value * (grd_articulos.Rows(i).Cells("PorcDescFidel").Value / 100)
                        grd_articulos.Rows(i).Cells("TotalLineaDespDescFidelUsd").Value = grd_articulos.Rows(i).Cells("TotalLineaDespDescUsd").Value - grd_articulos.Rows(i).Cells("MontoDescuentoFidelUsd").Value
                        grd_articulos.Rows(i).Cells("MontoDescuentoFormPagoUsd").Value = grd_articulos.Rows(i).Cells("TotalLineaDespDescUsd").Value * (grd_articulos.Rows(i).Cells("PorcDescFormPago").Value / 100)
                        grd_articulos.Rows(i).Cells("TotalDespDescuentosUsd").Value = grd_articulos.Rows(i).Cells("TotalLineaDespDescFidelUsd").Value - grd_articulos.Rows(i).Cells("MontoDescuentoFormPagoUsd").Value

                    Else
                        ' Taxed rows: Exento is zero and tax is charged on the amount left after
                        ' all three discounts.
                        grd_articulos.Rows(i).Cells("Exento").Value = 0

                        ' Unit price with tax removed. Example: PrecioUnt 116.00 at 16% gives
                        ' 100.00.
                        Dim ImporteArt As Decimal = Math.Round(grd_articulos.Rows(i).Cells("PrecioUnt").Value, 2, AwayFromZero) / (1 + (grd_articulos.Rows(i).Cells("Porcimpuesto").Value / 100))
                        Dim DecimalImporte As Decimal = Mid(SoloDecimales(ImporteArt), 1, 2)
                        Dim DecimalPrecio As Decimal = Mid(SoloDecimales(grd_articulos.Rows(i).Cells("Precio").Value), 1, 2)

                        ' The net price is averaged with the stored Precio only when the integer
                        ' parts match, the leading decimal characters match, and the following
                        ' ones differ. Two close values such as 10.34 and 10.36 become 10.35.
                        If SoloEnteros(ImporteArt) = SoloEnteros(grd_articulos.Rows(i).Cells("Precio").Value) Then

                            If Mid(SoloDecimales(ImporteArt), 1, 2) = Mid(SoloDecimales(grd_articulos.Rows(i).Cells("Precio").Value), 1, 2) Then
                                If Mid(SoloDecimales(ImporteArt), 2, 2) <> Mid(SoloDecimales(grd_articulos.Rows(i).Cells("Precio").Value), 2, 2) Then
                                    ImporteArt = (grd_articulos.Rows(i).Cells("Precio").Value + ImporteArt) / 2
                                End If
                            End If

                        End If

                        ' Precio is overwritten with the rounded net price, so the next call
                        ' compares against this value rather than the earlier one.
                        grd_articulos.Rows(i).Cells("Precio").Value = IsRedondearMontoBolivares(ImporteArt)

                        grd_articulos.Rows(i).Cells("TotalLinea").Value = grd_articulos.Rows(i).Cells("Cantidad").Value * (IsRedondearMontoBolivares(ImporteArt))


                        grd_articulos.Rows(i).Cells("TotalLineaDespDesc").Value = grd_articulos.Rows(i).Cells("TotalLinea").Value - DescGlobalTotalP

                        grd_articulos.Rows(i).Cells("MontoDescuentoFidel").Value = grd_articulos.Rows(i).Cells("TotalLineaDespDesc").Value * (grd_articulos.Rows(i).Cells("PorcDescFidel").Value / 100)
                        grd_articulos.Rows(i).Cells("TotalLineaDespDescFidel").Value = grd_articulos.Rows(i).Cells("TotalLineaDespDesc").Value - grd_articulos.Rows(i).Cells("MontoDescuentoFidel").Value

                        grd_articulos.Rows(i).Cells("MontoDescuentoFormPago").Value = grd_articulos.Rows(i).Cells("TotalLineaDespDesc").Value * (grd_articulos.Rows(i).Cells("PorcDescFormPago").Value / 100)
                        grd_articulos.Rows(i).Cells("TotalDespDescuentos").Value = grd_articulos.Rows(i).Cells("TotalLineaDespDescFidel").Value - grd_articulos.Rows(i).Cells("MontoDescuentoFormPago").Value

                        ' Tax is rounded to 3 decimals away from zero. Example: 92.00 at 16% gives
                        ' 14.720.
                        grd_articulos.Rows(i).Cells("Montoimpuesto").Value = Math.Round(grd_articulos.Rows(i).Cells("TotalDespDescuentos").Value * (grd_articulos.Rows(i).Cells("Porcimpuesto").Value / 100), 3, AwayFromZero)


                        ' In the USD chain for taxed rows, IvaUSD below is not rounded, unlike
                        ' Montoimpuesto.
                        grd_articulos.Rows(i).Cells("TotalLineaUSD").Value = grd_articulos.Rows(i).Cells("Cantidad").Value * (grd_articulos.Rows(i).Cells("PrecioUntUsd").Value / (1 + (grd_articulos.Rows(i).Cells("Porcimpuesto").Value / 100)))
                        grd_articulos.Rows(i).Cells("TotalLineaDespDescUsd").Value = grd_articulos.Rows(i).Cells("TotalLineaUSD").Value - DescGlobalTotalPUsd
                        grd_articulos.Rows(i).Cells("MontoDescuentoFidelUsd").Value = grd_articulos.Rows(i).Cells("TotalLineaDespDescUsd").Value * (grd_articulos.Rows(i).Cells("PorcDescFidel").Value / 100)
                        grd_articulos.Rows(i).Cells("TotalLineaDespDescFidelUsd").Value = grd_articulos.Rows(i).Cells("TotalLineaDespDescUsd").Value - grd_articulos.Rows(i).Cells("MontoDescuentoFidelUsd").Value
                        grd_articulos.Rows(i).Cells("MontoDescuentoFormPagoUsd").Value = grd_articulos.Rows(i).Cells("TotalLineaDespDescUsd").Value * (grd_articulos.Rows(i).Cells("PorcDescFormPago").Value / 100)
                        grd_articulos.Rows(i).Cells("TotalDespDescuentosUsd").Value = grd_articulos.Rows(i).Cells("TotalLineaDespDescFidelUsd").Value - grd_articulos.Rows(i).Cells("MontoDescuentoFormPagoUsd").Value
                        grd_articulos.Rows(i).Cells("IvaUSD").Value = grd_articulos.Rows(i).Cells("TotalDespDescuentosUsd").Value * (grd_articulos.Rows(i).Cells("Porcimpuesto").Value / 100)

                    End If
                    ' The displayed line total adds tax to the amount after all three discounts,
                    ' the same amount the tax was charged on.
                    grd_articulos.Rows(i).Cells("VistaTotalLineaConImp").Value = grd_articulos.Rows(i).Cells("TotalDespDescuentos").Value + grd_articulos.Rows(i).Cells("Montoimpuesto").Value
                    grd_articulos.Rows(i).Cells("VistaTotalLineaConImpUsd").Value = grd_articulos.Rows(i).Cells("TotalDespDescuentosUsd").Value + grd_articulos.Rows(i).Cells("IvaUSD").Value

                    ' For exempt rows, Exento ends up equal to TotalLinea, which is the amount
                    ' before discounts.
                    If grd_articulos.Rows(i).Cells("PorcImpuesto").Value = 0 Then
                        grd_articulos.Rows(i).Cells("Exento").Value = grd_articulos.Rows(i).Cells("TotalLinea").Value
                    End If
                    ' Reset so the next row cannot subtract this row's discount.
                    DescGlobalTotalP = 0
                    DescGlobalTotalPUsd = 0

                Next
                ' Commits the pending changes in DatosFactura after the grid writes, so its rows
                ' are marked unchanged.
                DatosFactura.AcceptChanges()
            Catch ex As Exception

                ' Only the per-row pass is covered here. After the message, execution continues
                ' into the totals.
                FrmMensaje_SoloAceptar.Show("Error al calcular el total de la factura: " & ex.Message, "Error del Sistema")
            End Try


            Dim Iva As Decimal = 0
            Dim Total As Decimal = 0
            Dim SubTotal As Decimal = 0
            Dim Decuentos As Decimal = 0
            Dim Impuesto As Decimal = 0

            Dim SubTotalLineasUSD As Decimal = 0
            Dim Iva_USD As Decimal = 0
            Dim DecuentosUSD As Decimal = 0
            Dim CantitadItems As Decimal = 0

            ' Second pass: every document total is rebuilt from the cells written above, not from
            ' running values.
            For i = 0 To Me.grd_articulos.RowCount - 1 Step 1

                ' The subtotal is the sum of TotalLinea rounded to 2 decimals, before any
                ' discount.
                SubTotal = SubTotal + Math.Round(CDec(Me.grd_articulos.Rows(i).Cells("TotalLinea").Value), 2, AwayFromZero)

                ' Each row's tax is rounded before it is added. Impuesto re-rounds the running sum
                ' on every pass, and only its last value is used.
                Iva = Iva + IsRedondearImpuestoBolivares(CDec(Me.grd_articulos.Rows(i).Cells("MontoImpuesto").Value))

                Impuesto = IsRedondearImpuestoBolivares(Iva)

                ' The bolivar discount total adds all three discounts of each row.
                Decuentos = Decuentos + (CDec(Me.grd_articulos.Rows(i).Cells("MontoDescuento").Value) + CDec(Me.grd_articulos.Rows(i).Cells("MontoDescuentoFidel").Value) + CDec(Me.grd_articulos.Rows(i).Cells("MontoDescuentoFormPago").Value))

                SubTotalLineasUSD = SubTotalLineasUSD + (CDec(Me.grd_articulos.Rows(i).Cells("TotalLineaUSD").Value))
                Iva_USD = Iva_USD + (CDec(Me.grd_articulos.Rows(i).Cells("IvaUSD").Value))

                DecuentosUSD = DecuentosUSD + (CDec(Me.grd_articulos.Rows(i).Cells("DescuentoUSD").Value) + CDec(Me.grd_articulos.Rows(i).Cells("MontoDescuentoFidelUsd").Value) + CDec(Me.grd_articulos.Rows(i).Cells("MontoDescuentoFormPagoUsd").Value))

                ' A measurable row counts as one item whatever its quantity, and other rows add
                ' their quantity. Rows whose CodCombo is "COMBO" are skipped. Example: a 2.5 line
                ' of a measurable article plus 3 units of another gives 4.
                If grd_articulos.Rows(i).Cells("ArtMedible").Value Then
                    If grd_articulos.Rows(i).Cells("CodCombo").Value <> "COMBO" Then
                        CantitadItems += 1
                    End If
                Else
                    If grd_articulos.Rows(i).Cells("CodCombo").Value <> "COMBO" Then
                        CantitadItems += CDec(Me.grd_articulos.Rows(i).Cells("Cantidad").Value)
                    End If
                End If

            Next
            txt_cantidad.Text = System.Convert.ToInt32(CantitadItems)
            ' Raw numbers are written first, then reread through RemCurSymbol and reformatted as
            ' currency with VenezuelaFormat.
            txt_subtotal.Text = SubTotal
            txt_descuento.Text = Decuentos

            txt_descuento.Text = CDec(RemCurSymbol(txt_descuento.Text)).ToString("C2", VenezuelaFormat)
            txt_subtotal.Text = CDec(RemCurSymbol(txt_subtotal.Text)).ToString("C2", VenezuelaFormat)
            ' The tax box shows Impuesto after Picardecimales to 2 places, not the unrounded Iva
            ' sum.
            txt_iva.Text = Picardecimales(Impuesto, 2).ToString("C2", VenezuelaFormat)

            Dim SubTotalUsd As Decimal = 0
            Dim DescuentoUsd As Decimal = 0
            Dim IvaUsd As Decimal = 0
            Dim TotalUsd As Decimal = 0

            SubTotalUsd = SubTotalLineasUSD
            ' The USD discount makes a round trip through FormatNumber text to reach 2 decimals
            ' before it is displayed.
            DescuentoUsd = CDec(FormatNumber(DecuentosUSD, 2))
            IvaUsd = Iva_USD

            Txt_SubTotalUSD.Text = SubTotalUsd
            Txt_DescuentoUSD.Text = DescuentoUsd

            ' The USD boxes are prefixed with the en-US currency symbol, and RemCurSymbol strips
            ' it again whenever they are reread.
            Txt_DescuentoUSD.Text = String.Format("{0}{1}", Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, (FormatNumber(RemCurSymbol(Txt_DescuentoUSD.Text), 2)))
            Txt_SubTotalUSD.Text = String.Format("{0}{1}", Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, (FormatNumber(RemCurSymbol(Txt_SubTotalUSD.Text), 2)))
            Txt_IVAUSD.Text = String.Format("{0}{1}", Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, (Picardecimales(IvaUsd, 2)))
            ' Both retention boxes are zeroed before CalcularRetenciones, which receives the
            ' bolivar and USD tax. The TotalRetencion values used below come from that call.
            txt_retencion.Text = Decimal.Zero.ToString("C2", VenezuelaFormat)
            Txt_RetencionUSD.Text = String.Format("{0}{1}", Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
            CalcularRetenciones(Impuesto, Iva_USD)

            Dim total_pagar As Decimal = 0
            ' Example of the bolivar total: 100.00 subtotal + 14.72 tax − 8.00 discounts = 106.72,
            ' minus TotalRetencion unless SumaRetencionEnPago is set.
            total_pagar = CDec(RemCurSymbol(txt_subtotal.Text)) + CDec(RemCurSymbol(txt_iva.Text))
            txt_total.Text = total_pagar - CDec(RemCurSymbol(txt_descuento.Text)) - If(ConfigPOS.SumaRetencionEnPago, 0D, TotalRetencion)

            txt_total.Text = CDec(FormatNumber(CDec(RemCurSymbol(txt_total.Text)), 2))
            Dim TotalSinRetencion As Decimal = 0
            Dim TotalSinRetencionUsdCalculada As Decimal = 0
            ' The USD total is rebuilt from the LINE table of DatosFactura (PrecioUsd × Cantidad +
            ' IVAUSD), not from the grid's USD cells. A null in any of these fields makes Field(Of
            ' Decimal) throw, which ends in the outer catch.
            TotalSinRetencion = DatosFactura.Tables("LINE").AsEnumerable().Sum(Function(c) (c.Field(Of Decimal)("PrecioUsd") * c.Field(Of Decimal)("Cantidad")) + c.Field(Of Decimal)("IVAUSD"))

            ' The displayed USD discount and, unless SumaRetencionEnPago is set,
            ' TotalRetencion_Usd are subtracted.
            TotalSinRetencionUsdCalculada = TotalSinRetencion - CDec(FormatNumber(RemCurSymbol(Txt_DescuentoUSD.Text), 2)) - If(ConfigPOS.SumaRetencionEnPago, 0D, TotalRetencion_Usd)

            Dim MontoTotalDecimales As Boolean = False

            Try

                ' The branch depends on the third character of the PicardecimalTotal text to 3
                ' places. If that character is not numeric, CDbl throws and the fallback below
                ' shows the unadjusted total.
                If CDbl(Mid(PicardecimalTotal(TotalSinRetencionUsdCalculada, 3), 3, 1)) >= 5 Then
                    Txt_TotalUSD.Text = FormatNumber(TotalSinRetencionUsdCalculada, 2)
                    MontoTotalDecimales = IsRedondearMonto(CDec(FormatNumber(TotalSinRetencionUsdCalculada, 2)))

                    If MontoTotalDecimales = True Then
                        ' When IsRedondearMonto reports true, one cent is added and the result is
                        ' cut back to 2 decimals.
                        TotalSinRetencionUsdCalculada = TotalSinRetencionUsdCalculada + 0.01D
                        TotalSinRetencionUsdCalculada = CDec(FormatNumber(TotalSinRetencionUsdCalculada, 2))

                        ' Cross-check against the bolivar total converted at the rate. If the
                        ' adjusted USD total is more than half a cent higher, the added cent is
                        ' removed again. Example: adjusted 10.01 against 10.00 gives 0.01 > 0.005,
                        ' so the total goes back to 10.00.
                        Dim TotalConvetidoBolivares As Decimal = Math.Round(CDec(RemCurSymbol(txt_total.Text)) / ConfigPOS.TasaCambio.TasaUsd, 2)
                        Dim Diferencia As Decimal = TotalSinRetencionUsdCalculada - TotalConvetidoBolivares
                        If Diferencia > 0.005 Then
                            TotalSinRetencionUsdCalculada = TotalSinRetencionUsdCalculada - 0.01D
                            TotalSinRetencionUsdCalculada = CDec(FormatNumber(TotalSinRetencionUsdCalculada, 2))
                        End If

                        Txt_TotalUSD.Text = (Picardecimales(TotalSinRetencionUsdCalculada, 2))
                    Else
                        Txt_TotalUSD.Text = FormatNumber(TotalSinRetencionUsdCalculada, 2)
                    End If

                Else
                    ' In this branch the added cent is kept without the cross-check against the
                    ' bolivar total.
                    Txt_TotalUSD.Text = Picardecimales(TotalSinRetencionUsdCalculada, 2)
                    MontoTotalDecimales = IsRedondearMonto(TotalSinRetencionUsdCalculada)

                    If MontoTotalDecimales = True Then
                        TotalSinRetencionUsdCalculada = TotalSinRetencionUsdCalculada + 0.01D
                        TotalSinRetencionUsdCalculada = CDec(FormatNumber(TotalSinRetencionUsdCalculada, 2))

                    End If
                    Txt_TotalUSD.Text = Picardecimales(TotalSinRetencionUsdCalculada, 2)
                End If

            Catch ex As Exception

                ' Fallback that shows the USD total without any cent adjustment.
                Txt_TotalUSD.Text = Picardecimales(TotalSinRetencionUsdCalculada, 2)

            End Try

            ' Txt_IVAUSD is rewritten with FormatNumber of the raw USD tax sum, which replaces the
            ' earlier Picardecimales text.
            Txt_DescuentoUSD.Text = String.Format("{0}{1}", Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, (FormatNumber(RemCurSymbol(Txt_DescuentoUSD.Text), 2)))
            Txt_SubTotalUSD.Text = String.Format("{0}{1}", Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, (FormatNumber(RemCurSymbol(Txt_SubTotalUSD.Text), 2)))
            Txt_IVAUSD.Text = String.Format("{0}{1}", Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, (FormatNumber(IvaUsd, 2)))

            ' The COP total is the final USD total times the rate typed in Txt_tasaCOP. Example:
            ' 10.00 × 4000 gives 40,000.00, with separators taken from the current culture.
            Dim TotalCopAgrregar As Decimal = CDec(RemCurSymbol(Txt_TotalUSD.Text)) * CDec(RemCurSymbol(Txt_tasaCOP.Text))
            TotalCopAgrregar = Picardecimales(TotalCopAgrregar, 2)

            Txt_totalCOP.Text = Strings.Format(TotalCopAgrregar, "###,###,##0.00")

            ' The final USD and bolivar totals are rewritten as plain 2-decimal numbers without a
            ' currency symbol.
            Txt_TotalUSD.Text = FormatNumber(CDec(RemCurSymbol(Txt_TotalUSD.Text)), 2)
            txt_total.Text = FormatNumber(CDec(RemCurSymbol(txt_total.Text)), 2)

            PintarCeldasEspeciales(-1)
            ' The delivery check runs only when ConfigPOS.ManejaRepartidor is on.
            If ConfigPOS.ManejaRepartidor Then ValidarActivarRepartidorDelivery()

            Try
                ' The customer display recomputes its own total only if its form exists, and any
                ' failure there is ignored.
                If Frm_Visor.Created Then
                    Frm_Visor.SumaTotal()
                End If

            Catch ex As Exception
            End Try

            ' Runs last, so the backup sees the fully recalculated rows and totals.
            GuardarRespaldo()

        Catch ex As Exception

            ' Any error before this point skips every remaining step, including the customer
            ' display refresh and GuardarRespaldo.
            FrmMensaje_SoloAceptar.Show("Error totalizando documento: " & ex.Message, "Información del Sistema")
        End Try

    End Sub

#End Region

End Class
