' Computes a delivery note's withholding amounts from its line items and shows a breakdown of its
' discounts in a second form. CalcularRetenciones resets the form-level IVA, ISLR and municipal
' (RRMM) withholding fields in both currencies. It fills each one whose agent flag is set, then
' sums them into TotalRetencion and TotalRetencion_Usd and writes those totals to the two
' retention text boxes. ISLR and RRMM amounts come from grouping the LINE rows of DatosNotaEntrega
' by retention code and looking up each code's rates through Ws.GetRetencionAllByCodigo.
' Label10_Click reads the same LINE table and this form's subtotal and discount text boxes to fill
' Frm_InfoDescuento, in the currency chosen in Cbo_MonedaVisualizacion.
Partial Public Class Frm_NotaDeEntrega
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The tax amount comes in twice, in local currency and in USD. Results go into the shared form
    ''' fields rather than a return value, and all eight fields are zeroed first, so a rerun never
    ''' adds to an earlier result.
    ''' </summary>
    Private Sub CalcularRetenciones(Impuesto As Decimal, ImpuestoUSD As Decimal)

        MontoRetencionIVA = 0
        MontoRetencionISLR = 0
        MontoRetencionRRMM = 0
        TotalRetencion = 0

        MontoRetencionIVA_Usd = 0
        MontoRetencionISLR_Usd = 0
        MontoRetencionRRMM_Usd = 0
        TotalRetencion_Usd = 0

        ' IVA withholding is a flat percentage of the tax passed in, applied separately to each
        ' currency; for example, Impuesto 160 with PorcentajeRetencionIVA 75 gives 120. ToUpper
        ' makes the "SI" check case-insensitive.
        If AgenteRetencionIVA.ToUpper = "SI" Then

            Dim Mont, Mont_usd As Decimal

            Mont = 0
            Mont_usd = 0

            Mont = (Impuesto * PorcentajeRetencionIVA) / 100
            ' FormatNumber returns a string rounded to two decimals, which is converted back to a
            ' number when assigned.
            MontoRetencionIVA = FormatNumber(Mont, 2)

            Mont_usd = (ImpuestoUSD * PorcentajeRetencionIVA) / 100
            MontoRetencionIVA_Usd = FormatNumber(Mont_usd, 2)
        End If

        'Verifica si Aplica retencion de ISLR
        If AgenteRetencionISLR Then

            'Filtro los rubros que aplican ISLR
            Dim distinctCodes = DatosNotaEntrega.Tables("LINE").AsEnumerable() _
                                .Where(Function(row) row.Field(Of Boolean)("AplicaISLR") AndAlso Not String.IsNullOrEmpty(row.Field(Of String)("CodRetISLR"))) _
                                .GroupBy(Function(row) row.Field(Of String)("CodRetISLR")) _
                                .Select(Function(group) group.Key) _
                                .OrderBy(Function(code) code) _
                                .ToList()

            'Recorro lista de rubros con ISLR y voy creando el total basado los articulos que apliquen
            If distinctCodes.Count > 0 Then

                ' Each distinct code gets its own rate lookup through the web service, and the
                ' code's lines are summed separately.
                For Each retCod In distinctCodes

                    Dim ds = New DataSet
                    ds = Ws.GetRetencionAllByCodigo(retCod)

                    ' A code for which the service returns no table or no rows adds nothing to the
                    ' ISLR total.
                    If ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then

                        Dim Total_BaseImponible As Decimal = 0
                        Dim Total_BaseImponible_Str As Decimal = 0
                        Dim Total_IvaRetenido As Decimal = 0


                        ' This sums every LINE row carrying this code that has AplicaISLR
                        ' set. Each line is price (4 decimals) × quantity (3 decimals) minus
                        ' its discounts rounded to 2 decimals; loyalty and payment-form discounts
                        ' are added together before that rounding.
                        Total_BaseImponible = Aggregate c In DatosNotaEntrega.Tables("LINE")
                                              Where c.Field(Of String)("CodRetISLR") = retCod AndAlso c.Field(Of Boolean)("AplicaISLR")
                                              Into Sum((Math.Round(c.Field(Of Decimal)("Precio"), 4) * Math.Round(c.Field(Of Decimal)("Cantidad"), 3)) - (Math.Round(c.Field(Of Decimal)("MontoDescuento"), 2) + Math.Round(c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago"), 2)))

                        ' Only PorcBaseImponible percent of the summed base is taxable, and
                        ' Porcentaje percent of that is withheld. For example, a base of 1000 with
                        ' PorcBaseImponible 90 and Porcentaje 3 gives 900 taxable and 27 withheld.
                        Total_BaseImponible_Str = Total_BaseImponible * (ds.Tables(0).Rows(0)("PorcBaseImponible") / 100)
                        Total_IvaRetenido = Total_BaseImponible_Str * (ds.Tables(0).Rows(0)("Porcentaje") / 100)

                        ' The Sustraendo is deducted only when the taxable base is strictly
                        ' greater than BaseMinima. Continuing the example, BaseMinima 500 and
                        ' Sustraendo 10 leave 17.
                        If Total_BaseImponible_Str > (ds.Tables(0).Rows(0)("BaseMinima")) Then
                            Total_IvaRetenido = Total_IvaRetenido - ds.Tables(0).Rows(0)("Sustraendo")
                        End If

                        ' Amounts accumulate across codes, and each code's share is rounded to two
                        ' decimals before it is added.
                        MontoRetencionISLR += FormatNumber(Total_IvaRetenido, 2)

                        ' The USD figure is recalculated on every pass by dividing the running
                        ' local total by the exchange rate, so after the loop it covers all codes
                        ' rather than only the last one.
                        MontoRetencionISLR_Usd = FormatNumber(MontoRetencionISLR / ConfigPOS.TasaCambio.TasaUsd, 2)
                    End If
                Next

            End If

        End If

        'Verifica si Aplica retencion de RRMM
        If AgenteRetencionMunicipal Then

            'Filtro los rubros que aplican RRMM
            Dim distinctCodes = DatosNotaEntrega.Tables("LINE").AsEnumerable() _
                                .Where(Function(row) row.Field(Of Boolean)("AplicaRRMM") AndAlso Not String.IsNullOrEmpty(row.Field(Of String)("CodRetRRMM"))) _
                                .GroupBy(Function(row) row.Field(Of String)("CodRetRRMM")) _
                                .Select(Function(group) group.Key) _
                                .OrderBy(Function(code) code) _
                                .ToList()

            'Recorro lista de rubros con RRMM y voy creando el total basado los articulos que apliquen
            If distinctCodes.Count > 0 Then

                ' RRMM follows the same per-code lookup as ISLR, but applies only the code's
                ' Porcentaje, with no base percentage, minimum or Sustraendo.
                For Each retCod In distinctCodes

                    Dim ds = New DataSet
                    ds = Ws.GetRetencionAllByCodigo(retCod)

                    If ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then

                        Dim Total_Base As Decimal = 0

                        ' Same per-line base formula as the ISLR sum, filtered on CodRetRRMM and
                        ' AplicaRRMM instead.
                        Total_Base = Aggregate c In DatosNotaEntrega.Tables("LINE")
                                     Where c.Field(Of String)("CodRetRRMM") = retCod AndAlso c.Field(Of Boolean)("AplicaRRMM")
                                     Into Sum((Math.Round(c.Field(Of Decimal)("Precio"), 4) * Math.Round(c.Field(Of Decimal)("Cantidad"), 3)) - (Math.Round(c.Field(Of Decimal)("MontoDescuento"), 2) + Math.Round(c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago"), 2)))

                        ' For example, a base of 2000 with Porcentaje 1.5 adds 30, rounded to two
                        ' decimals.
                        MontoRetencionRRMM += FormatNumber(Total_Base * (ds.Tables(0).Rows(0)("Porcentaje") / 100), 2)

                        ' As with ISLR, the USD value is the running local total converted at
                        ' TasaUsd, overwritten on each pass.
                        MontoRetencionRRMM_Usd = FormatNumber(MontoRetencionRRMM / ConfigPOS.TasaCambio.TasaUsd, 2)
                    End If
                Next

            End If

        End If

        ' The USD total adds the three USD fields. The IVA USD part comes from ImpuestoUSD, while
        ' the ISLR and RRMM USD parts are converted from local amounts.
        TotalRetencion = MontoRetencionIVA + MontoRetencionISLR + MontoRetencionRRMM
        TotalRetencion_Usd = MontoRetencionIVA_Usd + MontoRetencionISLR_Usd + MontoRetencionRRMM_Usd

        ' The local total uses the VenezuelaFormat currency format. The USD box prefixes the en-US
        ' currency symbol to a two-decimal number.
        txt_retencion.Text = TotalRetencion.ToString("C2", VenezuelaFormat)
        Txt_RetencionUSD.Text = String.Format("{0}{1}",
                                              Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol,
                                              FormatNumber(TotalRetencion_Usd, 2))

    End Sub

    ''' <summary>
    ''' Fills the discount breakdown form in the currency shown in Cbo_MonedaVisualizacion, mixing
    ''' values parsed from this form's text boxes with sums over the LINE rows.
    ''' </summary>
    Private Sub Label10_Click(sender As Object, e As EventArgs) Handles Label10.Click

        Try
            Frm_InfoDescuento.Caso = "4"

            If UCase(Cbo_MonedaVisualizacion.Text) = "USD" Then
                ' CDec parses the displayed text, so text that is not numeric throws, and the
                ' Catch below reports that in a message box.
                Frm_InfoDescuento.Lbl_subtotal.Text = CDec(Txt_SubTotalUSD.Text).ToString("C2", Globalization.CultureInfo.GetCultureInfo("en-US"))
                Frm_InfoDescuento.Lbl_dscto_Art.Text = (Aggregate s In DatosNotaEntrega.Tables("LINE").AsEnumerable()
                                                        Into Sum(s.Field(Of Decimal)("DescuentoUSD"))
                      ).ToString("C2", Globalization.CultureInfo.GetCultureInfo("en-US"))

                Frm_InfoDescuento.Lbl_SubTotalDespDscto.Text = (Aggregate s In DatosNotaEntrega.Tables("LINE").AsEnumerable()
                                                                Into Sum(s.Field(Of Decimal)("TotalLineaDespDescUsd"))
                      ).ToString("C2", Globalization.CultureInfo.GetCultureInfo("en-US"))

                ' The loyalty percentage shown is the client's loyalty percentage plus the
                ' additional loyalty percentage, and it is the same in both currencies.
                Frm_InfoDescuento.Lbl_PorcDescFidel.Text = FormatNumber(PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion, 2)
                Frm_InfoDescuento.Lbl_DsctoFidel.Text = (Aggregate s In DatosNotaEntrega.Tables("LINE").AsEnumerable()
                                                         Into Sum(s.Field(Of Decimal)("MontoDescuentoFidelUsd"))
                      ).ToString("C2", Globalization.CultureInfo.GetCultureInfo("en-US"))

                Frm_InfoDescuento.Lbl_TotalDscto.Text = CDec(Txt_DescuentoUSD.Text).ToString("C2", Globalization.CultureInfo.GetCultureInfo("en-US"))


                ' A form that already exists is only brought to the front. Otherwise it is
                ' centered and shown modally, which blocks here until it closes.
                If Not Frm_InfoDescuento.Created Then
                    Frm_InfoDescuento.StartPosition = FormStartPosition.CenterScreen
                    Frm_InfoDescuento.ShowDialog()
                Else
                    Frm_InfoDescuento.BringToFront()
                End If

            Else
                ' The local-currency branch fills the same labels from the non-USD text boxes and
                ' columns, formatted with VenezuelaFormat.
                Frm_InfoDescuento.Lbl_subtotal.Text = CDec(txt_subtotal.Text).ToString("C2", VenezuelaFormat)
                Frm_InfoDescuento.Lbl_dscto_Art.Text = (Aggregate s In DatosNotaEntrega.Tables("LINE").AsEnumerable()
                                                        Into Sum(s.Field(Of Decimal)("MontoDescuento"))
                      ).ToString("C2", VenezuelaFormat)

                Frm_InfoDescuento.Lbl_SubTotalDespDscto.Text = (Aggregate s In DatosNotaEntrega.Tables("LINE").AsEnumerable()
                                                                Into Sum(s.Field(Of Decimal)("TotalLineaDespDesc"))
                      ).ToString("C2", VenezuelaFormat)

                Frm_InfoDescuento.Lbl_PorcDescFidel.Text = FormatNumber(PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion, 2)
                Frm_InfoDescuento.Lbl_DsctoFidel.Text = (Aggregate s In DatosNotaEntrega.Tables("LINE").AsEnumerable()
                                                         Into Sum(s.Field(Of Decimal)("MontoDescuentoFidel"))
                      ).ToString("C2", VenezuelaFormat)

                Frm_InfoDescuento.Lbl_TotalDscto.Text = CDec(txt_descuento.Text).ToString("C2", VenezuelaFormat)

                If Not Frm_InfoDescuento.Created Then
                    Frm_InfoDescuento.StartPosition = FormStartPosition.CenterScreen
                    Frm_InfoDescuento.ShowDialog()
                Else
                    Frm_InfoDescuento.BringToFront()
                End If
            End If
        Catch ex As Exception
            ' Any failure while filling or showing the form is reported by its message only, and
            ' the click handler returns normally.
            MessageBox.Show(ex.Message)
        End Try

    End Sub

End Class
