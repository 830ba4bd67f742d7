' Computes the withholdings for a debit note and fills the discount breakdown dialog, both from
' the line rows of DatosNotaDebito's "LINE" table. CalcularRetenciones takes VAT withholding
' straight from the tax it is given. For ISLR and municipal withholding it groups the lines by
' withholding code, fetches each code's parameters through Ws.GetRetencionAllByCodigo and applies
' them to the discounted line base. The results go into the form's shared withholding fields, and
' their sums are shown in Txt_Retencion and Txt_RetencionUSD. Label21_Click fills the
' Frm_InfoDescuento labels from either the dollar or the bolívar columns, as the display currency
' selects.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.Windows.Forms
Imports KLK_ComponentesVisuales
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Drawing.Printing
Imports DevComponents.Editors
Imports System.Management

Partial Public Class Frm_NotaDebito
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the VAT part uses the two tax arguments; the ISLR and municipal parts are computed from
    ''' the line rows.
    ''' </summary>
    Private Sub CalcularRetenciones(Impuesto As Decimal, ImpuestoUSD As Decimal)
        ' Every total is zeroed first because the ISLR and municipal loops add to these fields
        ' with +=, so a repeated call would otherwise accumulate.
        MontoRetencionIVA = 0
        MontoRetencionISLR = 0
        MontoRetencionRRMM = 0
        TotalRetencion = 0

        MontoRetencionIVA_Usd = 0
        MontoRetencionISLR_Usd = 0
        MontoRetencionRRMM_Usd = 0
        TotalRetencion_Usd = 0

        ' The flag is text compared after ToUpper. Example: tax 160 at 75 percent gives 120,
        ' rounded to two decimals; the dollar amount applies the same percentage to ImpuestoUSD
        ' rather than using the exchange rate.
        If AgenteRetencionIVA.ToUpper = "SI" Then
            Dim MontoNeto As Decimal = 0
            Dim MontoNetoUSD As Decimal = 0
            MontoNeto = Impuesto * PorcentajeRetencionIVA / 100
            MontoRetencionIVA = FormatNumber(MontoNeto, 2)
            MontoNetoUSD = ImpuestoUSD * PorcentajeRetencionIVA / 100
            MontoRetencionIVA_Usd = FormatNumber(MontoNetoUSD, 2)
        End If

        If AgenteRetencionISLR Then
            ' Distinct codes of lines marked AplicaISLR with a nonempty code, sorted, so each code
            ' is looked up and totalled once.
            Dim RetencionesISLR As List(Of String) = (From row In DatosNotaDebito.Tables("LINE")
                                                      Where (row.Field(Of Boolean)("AplicaISLR") = True AndAlso Not String.IsNullOrEmpty(row.Field(Of String)("CodRetISLR")))) _
                                                      .GroupBy(Function(row) row.Field(Of String)("CodRetISLR")) _
                                                      .Select(Function(group) group.Key) _
                                                      .OrderBy(Function(code) code) _
                                                      .ToList()

            If RetencionesISLR.Count > 0 Then
                For Each codigo As String In RetencionesISLR
                    Dim DtRetencion As New DataSet
                    ' One service call per code; a code that returns no table or no row adds
                    ' nothing.
                    DtRetencion = Ws.GetRetencionAllByCodigo(codigo)

                    If DtRetencion.Tables.Count > 0 Then
                        If DtRetencion.Tables(0).Rows.Count > 0 Then
                            Dim TotalBaseRetencion As Decimal = 0
                            Dim MontoBaseImponible As Decimal = 0
                            ' Each line's base is price rounded to 4 decimals times quantity
                            ' rounded to 3, less the item discount rounded to 2 and less the
                            ' loyalty plus payment-form discounts rounded to 2 together.
                            Dim SustraendoRetencion As Decimal = 0

                            ' Totalizar la base imponible aplicando descuentos
                            TotalBaseRetencion = (From c In DatosNotaDebito.Tables("LINE")
                                                  Where c("CodRetISLR") = codigo AndAlso c.Field(Of Boolean)("AplicaISLR")
                                                  Select
                                                      Math.Round(c.Field(Of Decimal)("Precio"), 4) * Math.Round(c.Field(Of Decimal)("Cantidad"), 3) -
                                                      (Math.Round(c.Field(Of Decimal)("MontoDescuento"), 2) +
                                                       Math.Round(c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago"), 2))).Sum()

                            ' Multiplicar por el porcentaje de base imponible (Por ejemplo 100%)
                            MontoBaseImponible = TotalBaseRetencion * (DtRetencion.Tables(0).Rows(0).Item("PorcBaseImponible") / 100)

                            ' Calculo de retencion
                            SustraendoRetencion = MontoBaseImponible * (DtRetencion.Tables(0).Rows(0).Item("Porcentaje") / 100)

                            ' Aplicar sustraendo si la base imponible supera el minimo
                            If MontoBaseImponible > DtRetencion.Tables(0).Rows(0).Item("BaseMinima") Then
                                ' Example: a base of 1000 at PorcBaseImponible 100 and Porcentaje
                                ' 3 gives 30; if 1000 exceeds BaseMinima and Sustraendo is 10, the
                                ' code withholds 20, otherwise the full 30.
                                SustraendoRetencion -= DtRetencion.Tables(0).Rows(0).Item("Sustraendo")
                            End If

                            ' Each code's amount is rounded to two decimals before it is added, so
                            ' the total is a sum of rounded parts.
                            MontoRetencionISLR += FormatNumber(SustraendoRetencion, 2)
                            ' Rebuilt from the running bolívar total on each pass, so after the
                            ' loop it is the whole ISLR total divided by TasaUsd, e.g. 20 / 36
                            ' gives 0.56.
                            MontoRetencionISLR_Usd = FormatNumber(MontoRetencionISLR / ConfigPOS.TasaCambio.TasaUsd, 2)
                        End If
                    End If
                Next
            End If
        End If

        If AgenteRetencionMunicipal Then
            ' Same grouping as for ISLR, on the municipal flag and code columns.
            Dim RetencionesRRMM As List(Of String) = (From row In DatosNotaDebito.Tables("LINE")
                                                      Where (row.Field(Of Boolean)("AplicaRRMM") = True AndAlso Not String.IsNullOrEmpty(row.Field(Of String)("CodRetRRMM")))) _
                                                      .GroupBy(Function(row) row.Field(Of String)("CodRetRRMM")) _
                                                      .Select(Function(group) group.Key) _
                                                      .OrderBy(Function(code) code) _
                                                      .ToList()

            If RetencionesRRMM.Count > 0 Then
                For Each codigo As String In RetencionesRRMM
                    Dim DtRetencion As New DataSet
                    DtRetencion = Ws.GetRetencionAllByCodigo(codigo)

                    If DtRetencion.Tables.Count > 0 Then
                        If DtRetencion.Tables(0).Rows.Count > 0 Then
                            ' No base percentage, minimum or subtrahend apply here: base 500 at
                            ' Porcentaje 2 adds 10.
                            Dim BaseImponible As Decimal = 0

                            ' Totalizar la base imponible aplicando descuentos
                            BaseImponible = (From c In DatosNotaDebito.Tables("LINE")
                                             Where c("CodRetRRMM") = codigo AndAlso c.Field(Of Boolean)("AplicaRRMM")
                                             Select
                                                 Math.Round(c.Field(Of Decimal)("Precio"), 4) * Math.Round(c.Field(Of Decimal)("Cantidad"), 3) -
                                                 (Math.Round(c.Field(Of Decimal)("MontoDescuento"), 2) +
                                                  Math.Round(c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago"), 2))).Sum()

                            ' Calculo de retencion
                            MontoRetencionRRMM += FormatNumber(BaseImponible * (DtRetencion.Tables(0).Rows(0).Item("Porcentaje") / 100), 2)
                            ' As with ISLR, overwritten from the cumulative bolívar total on each
                            ' pass.
                            MontoRetencionRRMM_Usd = FormatNumber(MontoRetencionRRMM / ConfigPOS.TasaCambio.TasaUsd, 2)
                        End If
                    End If
                Next
            End If
        End If

        ' Each currency sums its own rounded parts; the dollar total is not derived from the
        ' bolívar total.
        TotalRetencion = MontoRetencionIVA + MontoRetencionISLR + MontoRetencionRRMM
        TotalRetencion_Usd = MontoRetencionIVA_Usd + MontoRetencionISLR_Usd + MontoRetencionRRMM_Usd

        Txt_Retencion.Text = TotalRetencion.ToString("C2", Globales.VenezuelaFormat)
        ' Bolívars use C2 with the Venezuelan format, while this joins the en-US dollar sign to
        ' digits that FormatNumber formats under the thread culture.
        Txt_RetencionUSD.Text = $"{Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol}{FormatNumber(TotalRetencion_Usd, 2)}"
    End Sub

    ''' <summary>
    ''' Caso is set to "5" on the breakdown form before its labels are filled and it is shown.
    ''' </summary>
    Private Sub Label21_Click(sender As Object, e As EventArgs) Handles Label21.Click
        Try
            Frm_InfoDescuento.Caso = "5"

            ' USD selects the Usd columns and en-US formatting; any other display currency uses
            ' the bolívar columns and the Venezuelan format.
            If UCase(Cbo_MonedaVisualizacion.Text) = "USD" Then
                ' Subtotal and total discount are parsed back from this form's text boxes after
                ' RemCurSymbol strips the symbol; the other figures are summed from the line rows.
                Frm_InfoDescuento.Lbl_subtotal.Text = CDec(RemCurSymbol(Txt_subtotalUSD.Text)).ToString("C2", Globalization.CultureInfo.GetCultureInfo("en-US"))
                Frm_InfoDescuento.Lbl_dscto_Art.Text = (From s In DatosNotaDebito.Tables("LINE") Select s.Field(Of Decimal)("MontoDescuentoUSD")).Sum.ToString("C2", Globalization.CultureInfo.GetCultureInfo("en-US"))
                Frm_InfoDescuento.Lbl_SubTotalDespDscto.Text = (From s In DatosNotaDebito.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDescUsd")).Sum.ToString("C2", Globalization.CultureInfo.GetCultureInfo("en-US"))
                ' Shown as the client's loyalty percentage plus the additional one, without a
                ' currency symbol.
                Frm_InfoDescuento.Lbl_PorcDescFidel.Text = FormatNumber(PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion, 2)
                Frm_InfoDescuento.Lbl_DsctoFidel.Text = (From s In DatosNotaDebito.Tables("LINE") Select s.Field(Of Decimal)("MontoDescuentoFidelUsd")).Sum.ToString("C2", Globalization.CultureInfo.GetCultureInfo("en-US"))
                Frm_InfoDescuento.Lbl_TotalDscto.Text = CDec(RemCurSymbol(Txt_DescuentoUSD.Text)).ToString("C2", Globalization.CultureInfo.GetCultureInfo("en-US"))

                ' Shown modally only when the form has not been created yet; otherwise the
                ' existing instance is brought forward with the updated labels.
                If Frm_InfoDescuento.Created = False Then
                    Frm_InfoDescuento.StartPosition = FormStartPosition.CenterScreen
                    Frm_InfoDescuento.ShowDialog()
                Else
                    Frm_InfoDescuento.BringToFront()
                End If
            Else
                Frm_InfoDescuento.Lbl_subtotal.Text = CDec(RemCurSymbol(Txt_subtotal.Text)).ToString("C2", Globales.VenezuelaFormat)
                Frm_InfoDescuento.Lbl_dscto_Art.Text = (From s In DatosNotaDebito.Tables("LINE") Select s.Field(Of Decimal)("MontoDescuento")).Sum.ToString("C2", Globales.VenezuelaFormat)
                Frm_InfoDescuento.Lbl_SubTotalDespDscto.Text = (From s In DatosNotaDebito.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDesc")).Sum.ToString("C2", Globales.VenezuelaFormat)
                Frm_InfoDescuento.Lbl_PorcDescFidel.Text = FormatNumber(PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion, 2)
                Frm_InfoDescuento.Lbl_DsctoFidel.Text = (From s In DatosNotaDebito.Tables("LINE") Select s.Field(Of Decimal)("MontoDescuentoFidel")).Sum.ToString("C2", Globales.VenezuelaFormat)
                Frm_InfoDescuento.Lbl_TotalDscto.Text = CDec(RemCurSymbol(Txt_Descuento.Text)).ToString("C2", Globales.VenezuelaFormat)

                If Frm_InfoDescuento.Created = False Then
                    Frm_InfoDescuento.StartPosition = FormStartPosition.CenterScreen
                    Frm_InfoDescuento.ShowDialog()
                Else
                    Frm_InfoDescuento.BringToFront()
                End If
            End If
        Catch ex As Exception
            ' Any failure, such as text that CDec cannot convert, is shown in a message box
            ' instead of propagating.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información de sistema")
        End Try

    End Sub

End Class
