' Computes the expected (theoretical) totals of a cash count for the currency picked in
' cmb_Moneda. Both methods map the currency to a row index of the CIERRE table in DataArqueo and
' read that row's amounts. When CIERRE has no rows, they read the same amounts from the form's
' text boxes instead. SumaArqueoTeorico also subtracts the opening amount and mirrors the result
' into Txt_cierre.
Imports EVSAZA.ModCobroPago
Imports EVSAZA.ModDataGrid
Imports EVSAZA.ModFunciones
Imports EVSAZA.ModHuerfano
Imports DevComponents.DotNetBar
Imports System.Drawing.Text
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.IO.File
Imports EVSAZA.PaginacionHelper
Imports EVSAZA.Miconfig

Partial Public Class Frm_ArqueoCaja_X
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expected closing total is cash-invoice collections plus credit invoices minus credit notes,
    ''' shown with two decimals.
    ''' </summary>
    Private Sub SumaTeoricoImpresora()
        Dim valorN As Integer = 0
        If cmb_Moneda.Text = "Bs" Then
            valorN = 0
        ElseIf cmb_Moneda.Text = "USD" Then
            valorN = 1
        ElseIf cmb_Moneda.Text = "EUR" Then
            valorN = 2
        ElseIf cmb_Moneda.Text = "COP" Then
            valorN = 3
        Else
            ' Any currency text other than the four listed falls back to index 1, the same row as
            ' USD.
            valorN = 1
        End If
        ' With no tables in DataArqueo nothing is written, and the box keeps its previous value.
        If DataArqueo.Tables.Count > 0 Then
            If DataArqueo.Tables("CIERRE").Rows.Count > 0 Then
                ' Row 0 must hold the Bs figures, row 1 USD, row 2 EUR and row 3 COP. The chosen
                ' row index must exist in CIERRE, because the count check
                ' only guarantees row 0.
                Txt_TotalCierreX_Fisico.Text = FormatNumber(CDec(CDec(DataArqueo.Tables("CIERRE").Rows(valorN).Item("TotalFacturaContado")) + CDec(DataArqueo.Tables("CIERRE").Rows(valorN).Item("TotalFacturaCredito")) - CDec(DataArqueo.Tables("CIERRE").Rows(valorN).Item("NC"))), 2)
            Else
                ' Each of these boxes must hold text CDec can parse, or a conversion exception is
                ' raised. For example, 1,000.00 + 500.00 - 100.00 shows 1,400.00.
                Txt_TotalCierreX_Fisico.Text = FormatNumber(CDec(CDec(Me.Txt_CobradoFacturasContado.Text) + CDec(Me.Txt_FactCredito.Text) - CDec(Me.Txt_NotaCredito.Text)), 2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Subtotal is every payment channel plus IGTF and OtrasRetenciones, minus Egresos and
    ''' TotalReintegros. The final theoretical total is that subtotal minus the opening amount.
    ''' </summary>
    Private Sub SumaArqueoTeorico()
        Dim valorN As Integer = 0
        If cmb_Moneda.Text = "Bs" Then
            valorN = 0
        ElseIf cmb_Moneda.Text = "USD" Then
            valorN = 1
        ElseIf cmb_Moneda.Text = "EUR" Then
            valorN = 2
        ElseIf cmb_Moneda.Text = "COP" Then
            valorN = 3
        Else
            ' Unknown currency text again selects row 1, so both methods read the same row.
            valorN = 1

        End If

        If DataArqueo.Tables.Count > 0 Then
            If DataArqueo.Tables("CIERRE").Rows.Count > 0 Then
                ' Every column is read from the same row valorN, so a missing row or a DBNull in
                ' any listed column raises an exception.
                Me.Txt_SubTotalArqueoT.Text = FormatNumber(CDec(CDec(DataArqueo.Tables("CIERRE").Rows(valorN).Item("Efectivo")) + CDec(DataArqueo.Tables("CIERRE").Rows(valorN).Item("Dolares")) + CDec(DataArqueo.Tables("CIERRE").Rows(valorN).Item("Euros")) + CDec(DataArqueo.Tables("CIERRE").Rows(valorN).Item("Pesos")) + CDec(DataArqueo.Tables("CIERRE").Rows(valorN).Item("Debito")) + CDec(DataArqueo.Tables("CIERRE").Rows(valorN).Item("Credito")) + CDec(DataArqueo.Tables("CIERRE").Rows(valorN).Item("TarjetaUSD")) + CDec(DataArqueo.Tables("CIERRE").Rows(valorN).Item("Transferencia")) + CDec(DataArqueo.Tables("CIERRE").Rows(valorN).Item("TransferenciaUSD")) + CDec(DataArqueo.Tables("CIERRE").Rows(valorN).Item("TransferenciaEuros")) + CDec(DataArqueo.Tables("CIERRE").Rows(valorN).Item("TransferenciaPesos")) - CDec(DataArqueo.Tables("CIERRE").Rows(valorN).Item("Egresos")) - CDec(DataArqueo.Tables("CIERRE").Rows(valorN).Item("TotalReintegros")) + CDec(DataArqueo.Tables("CIERRE").Rows(valorN).Item("IGTF")) + CDec(DataArqueo.Tables("CIERRE").Rows(valorN).Item("TotalMerchant")) + CDec(DataArqueo.Tables("CIERRE").Rows(valorN).Item("TotalMegaSoft")) + CDec(DataArqueo.Tables("CIERRE").Rows(valorN).Item("TotalPagoMovil")) + CDec(DataArqueo.Tables("CIERRE").Rows(valorN).Item("TotalBioPago")) + CDec(DataArqueo.Tables("CIERRE").Rows(valorN).Item("TotalCashea")) + CDec(DataArqueo.Tables("CIERRE").Rows(valorN).Item("OtrasRetenciones"))), 2)
            Else
                ' Fallback uses the same formula on the text boxes, with Txt_transEUROS1 and
                ' Txt_transPESOS1 standing for the euro and peso transfers.
                Me.Txt_SubTotalArqueoT.Text = FormatNumber(CDec(CDec(Me.Txt_Efectivo.Text) + CDec(Me.Txt_Dolares.Text) + CDec(Me.Txt_Euros.Text) + CDec(Me.Txt_Pesos.Text) + CDec(Me.Txt_TarjDebito.Text) + CDec(Me.Txt_TarjCredito.Text) + CDec(Me.Txt_TarjetaUSD.Text) + CDec(Me.Txt_Transferencia.Text) + CDec(Me.Txt_TransferenciaUSD.Text) + CDec(Me.Txt_transEUROS1.Text) + CDec(Me.Txt_transPESOS1.Text) - CDec(Me.Txt_Egresos.Text) - CDec(Me.Txt_Reintegros.Text) + CDec(Me.Txt_IGTF.Text) + CDec(Me.Txt_Merchant.Text) + CDec(Me.Txt_Megasoft.Text) + CDec(Me.Txt_PagoMovil.Text) + CDec(Me.Txt_BioPago.Text) + CDec(Me.Txt_Cashea.Text) + CDec(Me.Txt_OtrasRetenciones.Text)), 2)
            End If
        End If
        ' This runs even when DataArqueo has no tables, using whatever subtotal is already shown.
        ' CDec reads back FormatNumber's text under the current culture. For example, 1,500.00 -
        ' 200.00 gives 1,300.00.
        Me.Txt_TotalArqueoTeorico.Text = FormatNumber(CDec(CDec(Me.Txt_SubTotalArqueoT.Text) - CDec(Me.Txt_MontoApertura.Text)), 2)
        Me.Txt_cierre.Text = Me.Txt_TotalArqueoTeorico.Text
    End Sub

End Class
