' Calculates the IVA, ISLR and municipal withholdings for the current invoice in local currency
' and in USD, and shows a discount breakdown dialog on request. The withholding routine reads the
' invoice lines in the "LINE" table of DatosFactura, the agent flags and the IVA percentage. It
' gets each ISLR or municipal code's parameters from Ws.GetRetencionAllByCodigo and converts to
' USD with ConfigPOS.TasaCambio.TasaUsd. It writes its results into the form's shared retention
' fields and the two retention text boxes. The click handler reads the same line table and the
' displayed subtotal and discount text to fill Frm_InfoDescuento.
Imports DevComponents.DotNetBar
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Globalization
Imports System.Security.Cryptography
Imports System.Net.Http
Imports MimeKit
Imports MailKit.Net.Smtp
Imports QRCoder
Imports BarcodeStandard
Imports System.Text.RegularExpressions
Imports System.Net.NetworkInformation
Imports CrystalDecisions.Shared
Imports System.Security.Cryptography.X509Certificates
Imports System.Data.SqlClient.SqlParameter
Imports SkiaSharp
Imports EVSAZA.Frm_Main.ConvertToPdfResult
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports EVSAZA.Frm_Main.JsonResponse
Imports UHFReader188CSharp
Imports GReaderApi
Imports KLK_ComponentesVisuales

Partial Public Class Frm_Main
    Inherits System.Windows.Forms.Form

    'GLOBALES 15/07/2024

    Private Sub CalcularRetenciones(Impuesto As Decimal, ImpuestoUSD As Decimal)
        ' All eight totals are reset first because the ISLR and municipal totals are built with
        ' +=, so a repeated call starts from zero and any category that is switched off shows
        ' zero.
        MontoRetencionIVA = 0
        MontoRetencionISLR = 0
        MontoRetencionRRMM = 0
        TotalRetencion = 0
        MontoRetencionIVA_Usd = 0
        MontoRetencionISLR_Usd = 0
        MontoRetencionRRMM_Usd = 0
        TotalRetencion_Usd = 0

        ' IVA withholding applies only when the flag text is "SI" in any letter case, and it is a
        ' percentage of the tax passed in, not of the line amounts; for example, a tax of 160 at
        ' 75 gives 120.00.
        If AgenteRetencionIVA.ToUpper = "SI" Then
            Dim MontoRetIVA As Decimal = 0
            Dim MontoRetIVAUsd As Decimal = 0

            MontoRetIVA = Impuesto * PorcentajeRetencionIVA / 100
            ' FormatNumber rounds to two decimals and returns text, which is converted back when
            ' it is stored in the numeric field.
            MontoRetencionIVA = FormatNumber(MontoRetIVA, 2)

            ' The USD figure comes from ImpuestoUSD directly and is not converted from the local
            ' amount.
            MontoRetIVAUsd = ImpuestoUSD * PorcentajeRetencionIVA / 100
            MontoRetencionIVA_Usd = FormatNumber(MontoRetIVAUsd, 2)
        End If

        If AgenteRetencionISLR = True Then
            ' Builds the distinct ISLR codes of lines flagged AplicaISLR that have a non-empty
            ' code, sorted so that the codes are always added up in the same order.
            Dim ListaCodigosISLR As List(Of String) = DatosFactura.Tables("LINE").AsEnumerable().
                                                              Where(Function(row) row.Field(Of Boolean)("AplicaISLR") AndAlso
                                                                        Not String.IsNullOrEmpty(row.Field(Of String)("CodRetISLR"))).
                                                              GroupBy(Function(row) row.Field(Of String)("CodRetISLR")).
                                                              Select(Function(group) group.Key).
                                                              OrderBy(Function(code) code).
                                                              ToList()

            If ListaCodigosISLR.Count > 0 Then
                For Each CodigoRetISLR In ListaCodigosISLR
                    Dim DatosRetencionISLR As DataSet
                    DatosRetencionISLR = New DataSet

                    DatosRetencionISLR = Ws.GetRetencionAllByCodigo(CodigoRetISLR)

                    ' A code with no parameter table or no rows is skipped and adds nothing; only
                    ' the first row of the first table is used.
                    If DatosRetencionISLR.Tables.Count > 0 AndAlso DatosRetencionISLR.Tables(0).Rows.Count > 0 Then
                        Dim VarBaseImp As Decimal = 0
                        Dim BaseCalcRet As Decimal = 0
                        Dim MontoRetIngresado As Decimal = 0

                        ' The line base is round(Precio,4) times round(Cantidad,3), minus
                        ' round(MontoDescuento,2), minus round(loyalty discount plus payment-form
                        ' discount,2). For example, a price of 10, a quantity of 3, a discount of
                        ' 1 and 0.50 plus 0.50 gives 30 minus 1 minus 1, which is 28.
                        VarBaseImp = DatosFactura.Tables("LINE").AsEnumerable().
                                    Where(Function(c) c.Field(Of String)("CodRetISLR") = CodigoRetISLR).
                                    Sum(Function(c) (Math.Round(c.Field(Of Decimal)("Precio"), 4) * Math.Round(c.Field(Of Decimal)("Cantidad"), 3)) -
                                                    (Math.Round(c.Field(Of Decimal)("MontoDescuento"), 2) + Math.Round(CDec(c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago")), 2)))

                        ' Only PorcBaseImponible percent of the base is subject to withholding;
                        ' for example, 28 at 50 gives 14.
                        BaseCalcRet = VarBaseImp * (DatosRetencionISLR.Tables(0).Rows(0)("PorcBaseImponible") / 100)

                        ' Applying Porcentaje to that portion gives, for example, 14 at 3, which
                        ' is 0.42.
                        MontoRetIngresado = BaseCalcRet * (DatosRetencionISLR.Tables(0).Rows(0)("Porcentaje") / 100)

                        ' Sustraendo is subtracted only when the portion is strictly above
                        ' BaseMinima; a portion equal to the minimum keeps the full amount.
                        If BaseCalcRet > DatosRetencionISLR.Tables(0).Rows(0)("BaseMinima") Then
                            MontoRetIngresado = MontoRetIngresado - DatosRetencionISLR.Tables(0).Rows(0)("Sustraendo")
                        End If

                        ' Each code's amount is rounded to two decimals before it is added, so the
                        ' total is a sum of rounded parts.
                        MontoRetencionISLR += FormatNumber(MontoRetIngresado, 2)
                        ' The USD value is recomputed from the running local total on every pass,
                        ' so it is complete only after the last code.
                        MontoRetencionISLR_Usd = FormatNumber(MontoRetencionISLR / ConfigPOS.TasaCambio.TasaUsd, 2)
                    End If
                Next
            End If
        End If

        If AgenteRetencionMunicipal = True Then
            ' Municipal codes are collected the same way from lines flagged AplicaRRMM, distinct
            ' and sorted.
            Dim ListaCodigosRetRRMM As List(Of String) = DatosFactura.Tables("LINE").AsEnumerable().
                                                                Where(Function(row) row.Field(Of Boolean)("AplicaRRMM") AndAlso
                                                                            Not String.IsNullOrEmpty(row.Field(Of String)("CodRetRRMM"))).
                                                                GroupBy(Function(row) row.Field(Of String)("CodRetRRMM")).
                                                                Select(Function(group) group.Key).
                                                                OrderBy(Function(code) code).
                                                                ToList()

            If ListaCodigosRetRRMM.Count > 0 Then
                For Each CodigoRetRRMM In ListaCodigosRetRRMM
                    Dim DatosRetencionRRMM As DataSet
                    DatosRetencionRRMM = New DataSet

                    DatosRetencionRRMM = Ws.GetRetencionAllByCodigo(CodigoRetRRMM)

                    If DatosRetencionRRMM.Tables.Count > 0 AndAlso DatosRetencionRRMM.Tables(0).Rows.Count > 0 Then
                        Dim VarBaseImp As Decimal = 0

                        ' The base uses the same per-line formula as ISLR, limited to the lines
                        ' carrying this municipal code.
                        VarBaseImp = DatosFactura.Tables("LINE").AsEnumerable().
                                    Where(Function(c) c.Field(Of String)("CodRetRRMM") = CodigoRetRRMM).
                                    Sum(Function(c) (Math.Round(c.Field(Of Decimal)("Precio"), 4) * Math.Round(c.Field(Of Decimal)("Cantidad"), 3)) -
                                                    (Math.Round(c.Field(Of Decimal)("MontoDescuento"), 2) + Math.Round(CDec(c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago")), 2)))

                        ' Municipal withholding has no base portion, minimum or subtrahend: it is
                        ' the base times Porcentaje, so 28 at 1 gives 0.28.
                        MontoRetencionRRMM += FormatNumber(VarBaseImp * (DatosRetencionRRMM.Tables(0).Rows(0)("Porcentaje") / 100), 2)
                        MontoRetencionRRMM_Usd = FormatNumber(MontoRetencionRRMM / ConfigPOS.TasaCambio.TasaUsd, 2)
                    End If
                Next
            End If
        End If

        ' Each total adds up the three categories. The USD total adds the USD parts, where IVA
        ' comes from ImpuestoUSD and the other two from the exchange rate, so it can differ
        ' slightly from the local total divided by the rate.
        TotalRetencion = MontoRetencionIVA + MontoRetencionISLR + MontoRetencionRRMM
        TotalRetencion_Usd = MontoRetencionIVA_Usd + MontoRetencionISLR_Usd + MontoRetencionRRMM_Usd

        txt_retencion.Text = TotalRetencion.ToString("C2", VenezuelaFormat)
        ' The USD text is the en-US currency symbol joined to a number formatted under the current
        ' culture, not a full en-US currency format.
        Txt_RetencionUSD.Text = $"{CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol}{FormatNumber(TotalRetencion_Usd, 2)}"
    End Sub

    ''' <summary>
    ''' Fills the discount breakdown in USD when swithBS is on, and in local currency otherwise. Any
    ''' exception is shown, and then the window does not open.
    ''' </summary>
    Private Sub Label8_Click(sender As Object, e As EventArgs) Handles Label8.Click
        Try
            ' Caso is set before the labels are filled and the dialog is opened.
            Frm_InfoDescuento.Caso = "1"

            If swithBS.Checked Then

                ' The subtotal is read back from the displayed USD text with RemCurSymbol applied,
                ' so it must convert with CDec or the catch block below reports the error.
                Frm_InfoDescuento.Lbl_subtotal.Text = CDec(RemCurSymbol(Txt_SubTotalUSD.Text)).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                Frm_InfoDescuento.Lbl_dscto_Art.Text = DatosFactura.Tables("LINE").AsEnumerable().Sum(Function(s) CDec(s.Field(Of Decimal)("DescuentoUSD"))).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                Frm_InfoDescuento.Lbl_SubTotalDespDscto.Text = DatosFactura.Tables("LINE").AsEnumerable().Sum(Function(s) CDec(s.Field(Of Decimal)("TotalLineaDespDescUsd"))).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                ' The percentage shown is the customer loyalty percentage plus the additional
                ' loyalty percentage, as a plain number with no currency format.
                Frm_InfoDescuento.Lbl_PorcDescFidel.Text = FormatNumber(PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion, 2)
                Frm_InfoDescuento.Lbl_DsctoFidel.Text = DatosFactura.Tables("LINE").AsEnumerable().Sum(Function(s) CDec(s.Field(Of Decimal)("MontoDescuentoFidelUsd"))).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                Frm_InfoDescuento.Lbl_TotalDscto.Text = CDec(RemCurSymbol(Txt_DescuentoUSD.Text)).ToString("C2", CultureInfo.GetCultureInfo("en-US"))

                ' A form that is not yet created is shown centred and modal, so this handler waits
                ' until it closes; an existing one is only brought to the front.
                If Frm_InfoDescuento.Created = False Then
                    Frm_InfoDescuento.StartPosition = FormStartPosition.CenterScreen
                    Frm_InfoDescuento.ShowDialog()
                Else
                    Frm_InfoDescuento.BringToFront()
                End If
            Else
                ' The local-currency branch reads the non-USD columns and the local subtotal and
                ' discount boxes, formatted with VenezuelaFormat.
                Frm_InfoDescuento.Lbl_subtotal.Text = CDec(RemCurSymbol(txt_subtotal.Text)).ToString("C2", VenezuelaFormat)
                Frm_InfoDescuento.Lbl_dscto_Art.Text = DatosFactura.Tables("LINE").AsEnumerable().Sum(Function(s) CDec(s.Field(Of Decimal)("MontoDescuento"))).ToString("C2", VenezuelaFormat)
                Frm_InfoDescuento.Lbl_SubTotalDespDscto.Text = DatosFactura.Tables("LINE").AsEnumerable().Sum(Function(s) CDec(s.Field(Of Decimal)("TotalLineaDespDesc"))).ToString("C2", VenezuelaFormat)
                Frm_InfoDescuento.Lbl_PorcDescFidel.Text = FormatNumber(PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion, 2)
                Frm_InfoDescuento.Lbl_DsctoFidel.Text = DatosFactura.Tables("LINE").AsEnumerable().Sum(Function(s) CDec(s.Field(Of Decimal)("MontoDescuentoFidel"))).ToString("C2", VenezuelaFormat)
                Frm_InfoDescuento.Lbl_TotalDscto.Text = CDec(RemCurSymbol(txt_descuento.Text)).ToString("C2", VenezuelaFormat)

                If Frm_InfoDescuento.Created = False Then
                    Frm_InfoDescuento.StartPosition = FormStartPosition.CenterScreen
                    Frm_InfoDescuento.ShowDialog()
                Else
                    Frm_InfoDescuento.BringToFront()
                End If
            End If
        Catch ex As Exception
            ' Any failure, such as a total that will not convert, is shown in a message box, and
            ' the dialog does not open.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
        End Try
    End Sub

End Class
