' Computes the credit note's tax withholdings and shows a discount breakdown, both taken from the
' rows of the "LINE" table in DatosNotaCredito. CalcularRetenciones resets the form's withholding
' fields and applies the invoice IVA percentage to the tax amounts passed in. It then groups lines
' by ISLR and municipal code, fetches each code's parameters through Ws.GetRetencionAllByCodigo,
' adds up the amounts and writes the totals to Txt_Retencion and Txt_RetencionUSD. Label8_Click
' reads the totals text boxes, which must already be filled, and line sums in USD or local
' currency, and passes them to Frm_InfoDescuento.
Imports System.Data
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.Xml.Serialization
Imports SkiaSharp
Imports QRCoder
Imports System.Net.Mail
Imports MimeKit
Imports Newtonsoft.Json
Imports TfhkaNet
Imports System.Globalization
Imports EVSAZA.modDevices
Imports InterconectadosLib


Partial Public Class Frm_NotaCredito
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Impuesto and ImpuestoUSD are the tax totals in local currency and USD. Every withholding
    ''' field is reset first, so repeated calls recompute from scratch rather than add to earlier
    ''' results.
    ''' </summary>
    Private Sub CalcularRetenciones(ByVal Impuesto As Decimal, ImpuestoUSD As Decimal)
        MontoRetencionIVA = 0
        MontoRetencionISLR = 0
        MontoRetencionRRMM = 0
        TotalRetencion = 0

        MontoRetencionIVA_Usd = 0
        MontoRetencionISLR_Usd = 0
        MontoRetencionRRMM_Usd = 0
        TotalRetencion_Usd = 0


        ' The IVA withholding is a straight percentage of the tax, rounded to two decimals; for
        ' example, Impuesto 1000 at 75 gives 750.00.
        If PorcRetencionIVAFactura > 0 Then
            Dim MontoIVA, MontoIVAUSD As Decimal
            MontoIVA = 0
            MontoIVAUSD = 0
            MontoIVA = (Impuesto * PorcRetencionIVAFactura) / 100
            MontoRetencionIVA = FormatNumber(MontoIVA, 2)

            MontoIVAUSD = (ImpuestoUSD * PorcRetencionIVAFactura) / 100
            MontoRetencionIVA_Usd = FormatNumber(MontoIVAUSD, 2)

        End If


        If AgenteRetencionISLR Then

            ' Keeps only lines marked AplicaISLR that have a non-empty code, and reduces them to a
            ' sorted list of distinct codes, so each code's parameters are fetched only once.
            Dim ListadoCod As List(Of String) = (From row In DatosNotaCredito.Tables("LINE") Where row.Field(Of Boolean)("AplicaISLR") = True AndAlso Not String.IsNullOrEmpty(row.Field(Of String)("CodRetISLR"))).GroupBy(Function(row) row.Field(Of String)("CodRetISLR")).Select(Function(group) group.Key).OrderBy(Function(code) code).ToList()

            If ListadoCod.Count > 0 Then
                For Each Data As String In ListadoCod
                    Dim Ds As New DataSet
                    Ds = Ws.GetRetencionAllByCodigo(Data)

                    ' If the service returns no table or no rows for a code, that code adds
                    ' nothing to the ISLR total.
                    If Ds.Tables.Count > 0 Then
                        If Ds.Tables(0).Rows.Count > 0 Then
                            Dim MontoBase, MontoBase2, MontoISLR As Decimal
                            MontoBase = 0
                            MontoBase2 = 0
                            MontoISLR = 0
                            ' The base for each line is round(Precio,4) times round(Cantidad,3),
                            ' less the rounded item discount and the rounded sum of the loyalty
                            ' and payment-method discounts. For example, 50 × 2 − (5 + (3 + 2)) =
                            ' 90. The bases of all lines sharing the code are added together.
                            MontoBase = (From c In DatosNotaCredito.Tables("LINE") Where c.Field(Of String)("CodRetISLR") = Data.ToString AndAlso c.Field(Of Boolean)("AplicaISLR") Select CDec(Math.Round(c.Field(Of Decimal)("Precio"), 4) * Math.Round(c.Field(Of Decimal)("Cantidad"), 3)) - (Math.Round(c.Field(Of Decimal)("MontoDescuento"), 2) + Math.Round((c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago")), 2))).Sum()
                            ' Only PorcBaseImponible percent of the base is taxable, and
                            ' Porcentaje is applied to that part. For example, a base of 1000 at
                            ' 100% and 3% gives 30.
                            MontoBase2 = MontoBase * (Ds.Tables(0).Rows(0)("PorcBaseImponible") / 100)
                            MontoISLR = MontoBase2 * (Ds.Tables(0).Rows(0)("Porcentaje") / 100)

                            ' Sustraendo is deducted only when the taxable base is strictly above
                            ' BaseMinima. In the example above, a BaseMinima of 500 and a
                            ' Sustraendo of 10 give 20.
                            If MontoBase2 > Ds.Tables(0).Rows(0)("BaseMinima") Then
                                MontoISLR = MontoISLR - Ds.Tables(0).Rows(0)("Sustraendo")
                            End If

                            MontoRetencionISLR += FormatNumber(MontoISLR, 2)
                            ' The USD figure is recomputed on each pass from the running local
                            ' total divided by TasaUsd, so after the loop it matches the sum of
                            ' all codes. It is not built from ImpuestoUSD the way the IVA figure
                            ' is.
                            MontoRetencionISLR_Usd = FormatNumber((MontoRetencionISLR / Globales.ConfigPOS.TasaCambio.TasaUsd), 2)
                        End If
                    End If
                Next
            End If
        End If

        If AgenteRetencionMunicipal Then

            ' Same grouping as for ISLR, but using the AplicaRRMM flag and the CodRetRRMM code.
            Dim ListadoCod As List(Of String) = (From row In DatosNotaCredito.Tables("LINE") Where row.Field(Of Boolean)("AplicaRRMM") = True AndAlso Not String.IsNullOrEmpty(row.Field(Of String)("CodRetRRMM"))).GroupBy(Function(row) row.Field(Of String)("CodRetRRMM")).Select(Function(group) group.Key).OrderBy(Function(code) code).ToList()

            If ListadoCod.Count > 0 Then
                For Each Data As String In ListadoCod
                    Dim Ds As New DataSet
                    Ds = Ws.GetRetencionAllByCodigo(Data)

                    If Ds.Tables.Count > 0 Then
                        If Ds.Tables(0).Rows.Count > 0 Then
                            Dim MontoBase As Decimal
                            MontoBase = 0
                            MontoBase = (From c In DatosNotaCredito.Tables("LINE") Where c.Field(Of String)("CodRetRRMM") = Data.ToString AndAlso c.Field(Of Boolean)("AplicaRRMM") Select CDec(Math.Round(c.Field(Of Decimal)("Precio"), 4) * Math.Round(c.Field(Of Decimal)("Cantidad"), 3)) - (Math.Round(c.Field(Of Decimal)("MontoDescuento"), 2) + Math.Round((c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago")), 2))).Sum()

                            ' The municipal withholding has no taxable-base percentage and no
                            ' minimum or deduction. Only Porcentaje is applied to the base,
                            ' rounded to two decimals, and added to the running total.
                            MontoRetencionRRMM += FormatNumber((MontoBase * (Ds.Tables(0).Rows(0)("Porcentaje") / 100)), 2)
                            MontoRetencionRRMM_Usd = FormatNumber((MontoRetencionRRMM / Globales.ConfigPOS.TasaCambio.TasaUsd), 2)
                        End If
                    End If
                Next
            End If
        End If

        ' Each total adds up its three parts, and each part was rounded separately beforehand.
        TotalRetencion = MontoRetencionIVA + MontoRetencionISLR + MontoRetencionRRMM
        TotalRetencion_Usd = MontoRetencionIVA_Usd + MontoRetencionISLR_Usd + MontoRetencionRRMM_Usd

        Txt_Retencion.Text = TotalRetencion.ToString("C2", Globales.VenezuelaFormat)

        ' The USD text is the en-US currency symbol followed by FormatNumber's output, which uses
        ' the current culture's separators.
        Txt_RetencionUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(TotalRetencion_Usd, 2))

        Return
    End Sub


    Private Sub Label8_Click(sender As Object, e As EventArgs) Handles Label8.Click

        Try

            ' Frm_InfoDescuento's Caso is set before its labels are filled and before it is shown.
            Frm_InfoDescuento.Caso = "3"
            ' USD mode reads the USD text boxes and the USD line columns, formatted with en-US.
            ' Any other currency reads the local columns and formats them with
            ' Globales.VenezuelaFormat.
            If UCase(Cbo_MonedaVisualizacion.Text) = "USD" Then

                Frm_InfoDescuento.Lbl_subtotal.Text = CDec(Globales.RemCurSymbol(Txt_subtotalUSD.Text)).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                Frm_InfoDescuento.Lbl_dscto_Art.Text = (From s In DatosNotaCredito.Tables("LINE") Select s.Field(Of Decimal)("DescuentoUSD")).Sum.ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                Frm_InfoDescuento.Lbl_SubTotalDespDscto.Text = (From s In DatosNotaCredito.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDescUsd")).Sum.ToString("C2", CultureInfo.GetCultureInfo("en-US"))

                Frm_InfoDescuento.Lbl_PorcDescFidel.Text = FormatNumber(PorcDescFidelizacion, 2)
                Frm_InfoDescuento.Lbl_DsctoFidel.Text = (From s In DatosNotaCredito.Tables("LINE") Select s.Field(Of Decimal)("MontoDescuentoFidelUsd")).Sum.ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                Frm_InfoDescuento.Lbl_TotalDscto.Text = CDec(Globales.RemCurSymbol(Txt_DescuentoUSD.Text)).ToString("C2", CultureInfo.GetCultureInfo("en-US"))

                ' A form that does not exist yet is opened as a centered modal dialog. If it
                ' already exists, it is only brought to the front.
                If Not Frm_InfoDescuento.Created Then
                    Frm_InfoDescuento.StartPosition = FormStartPosition.CenterScreen
                    Frm_InfoDescuento.ShowDialog()
                Else
                    Frm_InfoDescuento.BringToFront()
                End If
            Else
                Frm_InfoDescuento.Lbl_subtotal.Text = CDec(Globales.RemCurSymbol(Txt_subtotal.Text)).ToString("C2", Globales.VenezuelaFormat)
                Frm_InfoDescuento.Lbl_dscto_Art.Text = (From s In DatosNotaCredito.Tables("LINE") Select s.Field(Of Decimal)("MontoDescuento")).Sum.ToString("C2", Globales.VenezuelaFormat)

                Frm_InfoDescuento.Lbl_SubTotalDespDscto.Text = (From s In DatosNotaCredito.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDesc")).Sum.ToString("C2", Globales.VenezuelaFormat)

                Frm_InfoDescuento.Lbl_PorcDescFidel.Text = FormatNumber(PorcDescFidelizacion, 2)
                Frm_InfoDescuento.Lbl_DsctoFidel.Text = (From s In DatosNotaCredito.Tables("LINE") Select s.Field(Of Decimal)("MontoDescuentoFidel")).Sum.ToString("C2", Globales.VenezuelaFormat)
                Frm_InfoDescuento.Lbl_TotalDscto.Text = CDec(Globales.RemCurSymbol(Txt_Descuento.Text)).ToString("C2", Globales.VenezuelaFormat)

                If Not Frm_InfoDescuento.Created Then
                    Frm_InfoDescuento.StartPosition = FormStartPosition.CenterScreen
                    Frm_InfoDescuento.ShowDialog()
                Else
                    Frm_InfoDescuento.BringToFront()
                End If

            End If

        Catch ex As Exception
            ' Any error, such as a text box that cannot be turned into a Decimal, is shown in a
            ' message dialog instead of being rethrown.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
        End Try

    End Sub


End Class
