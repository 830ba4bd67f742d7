' Works out the tax withholdings on the current quote and fills a discount breakdown dialog.
' CalcularRetenciones resets the form-level bolivar and USD withholding fields. It then adds the
' IVA share from the tax amounts passed in, and the ISLR and municipal shares from the LINE table
' of DatosCotizacion. Those lines are grouped by withholding code, and each code's rates are
' fetched through Ws. The totals end up in txt_retencion and Txt_RetencionUSD, while Label10_Click
' reads the same LINE table and the subtotal and discount text boxes to fill Frm_InfoDescuento in
' whichever currency Cbo_MonedaVisualizacion shows.
Imports System.Globalization

Partial Public Class Frm_Cotizacion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each partial result is rounded to two decimals with FormatNumber and converted back to
    ''' Decimal on assignment, so the totals are sums of already rounded parts.
    ''' </summary>
    Private Sub CalcularRetenciones(Impuesto As Decimal, ImpuestoUSD As Decimal)
        ' All eight fields are zeroed first so a repeat call replaces the totals instead of piling
        ' onto them, since the ISLR and municipal loops add with +=.
        MontoRetencionIVA = 0
        MontoRetencionISLR = 0
        MontoRetencionRRMM = 0
        TotalRetencion = 0

        MontoRetencionIVA_Usd = 0
        MontoRetencionISLR_Usd = 0
        MontoRetencionRRMM_Usd = 0
        TotalRetencion_Usd = 0

        Dim BolRet As Decimal = 0
        Dim BolRetUSD As Decimal = 0
        ' Case-insensitive match on the text flag; any other value leaves both IVA amounts at
        ' zero. Example: Impuesto 160 with PorcentajeRetencionIVA 75 gives 160 * 75 / 100 =
        ' 120.00.
        If AgenteRetencionIVA.ToUpper() = "SI" Then
            BolRet = 0
            BolRetUSD = 0
            BolRet = (Impuesto * PorcentajeRetencionIVA) / 100
            MontoRetencionIVA = FormatNumber(BolRet, 2)
            BolRetUSD = (ImpuestoUSD * PorcentajeRetencionIVA) / 100
            MontoRetencionIVA_Usd = FormatNumber(BolRetUSD, 2)
        End If

        If AgenteRetencionISLR = True Then

            ' Distinct ISLR codes, sorted, of lines flagged AplicaISLR; lines with a null or empty
            ' code are dropped here, so they never add to the withholding.
            Dim CodRetencionISLR As List(Of String) = DatosCotizacion.Tables("LINE").AsEnumerable().Where(Function(row) row.Field(Of Boolean)("AplicaISLR") = True AndAlso Not String.IsNullOrEmpty(row.Field(Of String)("CodRetISLR"))).GroupBy(Function(row) row.Field(Of String)("CodRetISLR")).[Select](Function(group) group.Key).OrderBy(Function(code) code).ToList()

            If CodRetencionISLR.Count > 0 Then
                ' MontoRetencionISLR_Usd is recomputed on each pass from the running bolivar total
                ' divided by TasaUsd, so after the last code it reflects all codes together rather
                ' than a sum of per-code USD amounts.
                For Each cod As String In CodRetencionISLR
                    Dim objRetencion As New DataSet
                    ' Rates are fetched once per code; a code that returns no table or no rows is
                    ' skipped and contributes nothing.
                    objRetencion = Ws.GetRetencionAllByCodigo(cod)
                    If objRetencion.Tables.Count > 0 AndAlso objRetencion.Tables(0).Rows.Count > 0 Then

                        'Calcular la base Imponible 36-01 
                        Dim TotalImponible As Decimal = 0
                        Dim Base As Decimal = 0
                        Dim BolRetencion As Decimal = 0

                        'El impuesto se esta pagando antes de la retencón
                        TotalImponible = DatosCotizacion.Tables("LINE").AsEnumerable().Where(Function(c) c.Field(Of Boolean)("AplicaISLR") = True AndAlso c.Field(Of String)("CodRetISLR") = cod).Sum(Function(c) (Math.Round(c.Field(Of Decimal)("Precio"), 4) * Math.Round(c.Field(Of Decimal)("Cantidad"), 3)) - (Math.Round(c.Field(Of Decimal)("MontoDescuento"), 2) + Math.Round(c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago"), 2)))
                        ' The taxable amount per line is rounded price times rounded quantity,
                        ' minus the rounded item, loyalty and payment-form discounts. Example: 100
                        ' * 2 - (10 + 5 + 5) = 180; with PorcBaseImponible 100 the base is 180,
                        ' and with Porcentaje 2 the withholding is 3.60.
                        Base = TotalImponible * (objRetencion.Tables(0).Rows(0)("PorcBaseImponible") / 100)
                        ' The Sustraendo from the same row is taken off only when Base is strictly
                        ' greater than BaseMinima; a base equal to or below it keeps the plain
                        ' percentage.
                        BolRetencion = Base * (objRetencion.Tables(0).Rows(0)("Porcentaje") / 100)

                        'Verificar si la base imponible supera la base minima
                        If Base > objRetencion.Tables(0).Rows(0)("BaseMinima") Then
                            'Si el monto supera la base minima se le resta el sustraendo
                            BolRetencion -= objRetencion.Tables(0).Rows(0)("Sustraendo")
                        End If

                        'Sumar Bolivares Retención
                        MontoRetencionISLR += FormatNumber(BolRetencion, 2)
                        'Sumar USD Retención
                        MontoRetencionISLR_Usd = FormatNumber((MontoRetencionISLR / ConfigPOS.TasaCambio.TasaUsd), 2)
                    End If
                Next
            End If
        End If

        ' Municipal withholding uses the same code grouping and taxable amount as ISLR. It applies
        ' Porcentaje to the whole amount, with no base percentage, minimum or Sustraendo.
        If AgenteRetencionMunicipal = True Then

            Dim CodRetencionRRMM As List(Of String) = DatosCotizacion.Tables("LINE").AsEnumerable().Where(Function(row) row.Field(Of Boolean)("AplicaRRMM") = True AndAlso Not String.IsNullOrEmpty(row.Field(Of String)("CodRetRRMM"))).GroupBy(Function(row) row.Field(Of String)("CodRetRRMM")).[Select](Function(group) group.Key).OrderBy(Function(code) code).ToList()


            If CodRetencionRRMM.Count > 0 Then
                For Each cod As String In CodRetencionRRMM
                    Dim objRetencion As New DataSet
                    objRetencion = Ws.GetRetencionAllByCodigo(cod)
                    If objRetencion.Tables.Count > 0 AndAlso objRetencion.Tables(0).Rows.Count > 0 Then
                        'Recorro Los Productos para calcular el monto a retener
                        Dim TotalImponible As Decimal = 0
                        'El impuesto se esta pagando antes de la retencón
                        TotalImponible = DatosCotizacion.Tables("LINE").AsEnumerable().Where(Function(c) c.Field(Of Boolean)("AplicaRRMM") = True AndAlso c.Field(Of String)("CodRetRRMM") = cod).Sum(Function(c) (Math.Round(c.Field(Of Decimal)("Precio"), 4) * Math.Round(c.Field(Of Decimal)("Cantidad"), 3)) - (Math.Round(c.Field(Of Decimal)("MontoDescuento"), 2) + Math.Round(c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago"), 2)))
                        MontoRetencionRRMM += FormatNumber(TotalImponible * (objRetencion.Tables(0).Rows(0)("Porcentaje") / 100), 2)
                        ' As with ISLR, the USD figure is the running bolivar total converted at
                        ' TasaUsd and is overwritten for each code.
                        MontoRetencionRRMM_Usd = FormatNumber(MontoRetencionRRMM / ConfigPOS.TasaCambio.TasaUsd, 2)
                    End If
                Next
            End If
        End If

        'Calcularla Retencion Final
        TotalRetencion = MontoRetencionIVA + MontoRetencionISLR + MontoRetencionRRMM
        ' The USD total joins the IVA amount computed from ImpuestoUSD with the ISLR and municipal
        ' amounts converted from bolivars.
        TotalRetencion_Usd = MontoRetencionIVA_Usd + MontoRetencionISLR_Usd + MontoRetencionRRMM_Usd

        ' The bolivar total uses the currency format of Globales.VenezuelaFormat; the USD box gets
        ' the en-US currency symbol placed before a two-decimal number.
        txt_retencion.Text = TotalRetencion.ToString("C2", Globales.VenezuelaFormat)
        Txt_RetencionUSD.Text = String.Format("{0}{1}", Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(TotalRetencion_Usd, 2))

    End Sub

    ''' <summary>
    ''' In USD mode the values come from the USD text boxes and the Usd columns of LINE; otherwise
    ''' they come from the bolivar ones.
    ''' </summary>
    Private Sub Label10_Click(sender As Object, e As EventArgs) Handles Label10.Click
        Try

            Frm_InfoDescuento.Caso = "2"

            If UCase(Cbo_MonedaVisualizacion.Text) = "USD" Then
                ' Tomo los valores desde el label
                Frm_InfoDescuento.Lbl_subtotal.Text = CDec(Globales.RemCurSymbol(Txt_SubTotalUSD.Text)).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                ' Item discount and subtotal after discount are summed over every line rather than
                ' read from a text box; RemCurSymbol strips the symbol from text box values before
                ' CDec.
                Frm_InfoDescuento.Lbl_dscto_Art.Text = DatosCotizacion.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("DescuentoUSD")).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                Frm_InfoDescuento.Lbl_SubTotalDespDscto.Text = DatosCotizacion.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("TotalLineaDespDescUsd")).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                ' The loyalty percentage is the customer's plus the additional one and is shown
                ' the same way in both currencies.
                Frm_InfoDescuento.Lbl_PorcDescFidel.Text = FormatNumber(PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion, 2)
                Frm_InfoDescuento.Lbl_DsctoFidel.Text = DatosCotizacion.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("MontoDescuentoFidelUsd")).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                Frm_InfoDescuento.Lbl_TotalDscto.Text = CDec(Globales.RemCurSymbol(Txt_DescuentoUSD.Text)).ToString("C2", CultureInfo.GetCultureInfo("en-US"))

                ' An already created dialog is only brought to the front; otherwise it is centred
                ' and shown modally, so this handler waits until it closes.
                If Not Frm_InfoDescuento.Created Then
                    Frm_InfoDescuento.StartPosition = FormStartPosition.CenterScreen
                    'lo mostramos 
                    Frm_InfoDescuento.ShowDialog()
                Else
                    Frm_InfoDescuento.BringToFront()
                End If
            Else
                ' Tomo los valores desde el label
                Frm_InfoDescuento.Lbl_subtotal.Text = CDec(Globales.RemCurSymbol(txt_subtotal.Text)).ToString("C2", VenezuelaFormat)
                Frm_InfoDescuento.Lbl_dscto_Art.Text = DatosCotizacion.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("MontoDescuento")).ToString("C2", VenezuelaFormat)
                Frm_InfoDescuento.Lbl_SubTotalDespDscto.Text = DatosCotizacion.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("TotalLineaDespDesc")).ToString("C2", VenezuelaFormat)
                Frm_InfoDescuento.Lbl_PorcDescFidel.Text = FormatNumber(PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion, 2)
                Frm_InfoDescuento.Lbl_DsctoFidel.Text = DatosCotizacion.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("MontoDescuentoFidel")).ToString("C2", VenezuelaFormat)
                Frm_InfoDescuento.Lbl_TotalDscto.Text = CDec(Globales.RemCurSymbol(txt_descuento.Text)).ToString("C2", VenezuelaFormat)

                If Not Frm_InfoDescuento.Created Then
                    Frm_InfoDescuento.StartPosition = FormStartPosition.CenterScreen
                    'lo mostramos 
                    Frm_InfoDescuento.ShowDialog()
                Else
                    Frm_InfoDescuento.BringToFront()
                End If
            End If
        Catch ex As Exception
            ' Any failure, such as a text box value CDec cannot convert, is only reported to the
            ' user in a message box.
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
