' Handles the input events of the credit payment form. The change button opens the Frm_Vueltos
' dialog modally, and afterwards enables saving only when nothing remains to be paid. While the
' card option is checked, the Monto and Usd amount fields mirror each other through the exchange
' rate. Pressing Enter moves from lot to transaction number to an amount field, and Enter in an
' amount field triggers the add button.
#Region "Imports"
Imports System.Data.SqlClient
Imports System.Net.Http
Imports Newtonsoft.Json
Imports System.Threading.Thread
#End Region

Partial Public Class Frm_PagoCred
    Inherits System.Windows.Forms.Form

    Private Sub Btn_vuelto_Click(sender As Object, e As EventArgs) Handles Btn_vuelto.Click
        Try
            ' The double negation reduces to an Or, so the flag is true only when
            ' ConfigCaja.PasarelaPago is set and at least one of ms.MerchantConectado,
            ' stf.ManejaSitef or InstPgo.ManejaInstaPagos is true.
            ValidarPogoPorPasarelaDePago = ConfigCaja.PasarelaPago AndAlso (Not (Not ms.MerchantConectado AndAlso Not stf.ManejaSitef) OrElse InstPgo.ManejaInstaPagos)

            Frm_Vueltos.Dispose()
            Frm_Vueltos.StartPosition = FormStartPosition.CenterScreen
            Frm_Vueltos.Caso = "2"
            Frm_Vueltos.TopMost = True

            Frm_Vueltos.DatosCliente = Frm_CobroFactura.DatosCliente.Copy
            Frm_Vueltos.ShowDialog()
            Frm_Vueltos.Dispose()
            Frm_Vueltos = Nothing
            ' Runs after the dialog closes, so it sees the remaining amount the dialog left. If
            ' Txt_Restan is not numeric, CDec throws, the catch shows the message, and the save
            ' button keeps its previous state.
            If CDec(Txt_Restan.Text) = 0 Then
                Btn_guardar.Enabled = True
            Else
                Btn_guardar.Enabled = False
            End If
        Catch ex As Exception
            Try
                ' The null-conditional call adds nothing when there is no inner exception, and the
                ' inner Try swallows any failure of the message box itself.
                MessageBox.Show(ex.Message & System.Environment.NewLine & ex.InnerException?.Message)
            Catch : End Try
        End Try
    End Sub

    Private Sub Txt_Monto_Click(sender As Object, e As EventArgs) Handles Txt_Monto.Click
        Txt_Monto.SelectAll()
    End Sub

    Private Sub Txt_Monto_GotFocus(sender As Object, e As EventArgs) Handles Txt_Monto.GotFocus
        Txt_Monto.SelectAll()
    End Sub

    Private Sub Txt_Monto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_Monto.KeyPress
        DecimalPointComa(sender, e)
    End Sub

    Private Sub Txt_Monto_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Monto.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Btn_Agregar.PerformClick()
        End If
    End Sub

    Private Sub Txt_Monto_TextChanged(sender As Object, e As EventArgs) Handles Txt_Monto.TextChanged
        Try
            ' Only text typed while this field has focus is converted. Text set by the Usd handler
            ' arrives without focus, so the two handlers do not trigger each other endlessly.
            If sender.ContainsFocus Then
                If Btn_TarjetaOM.Checked Then
                    If IsNumeric(sender.Text) Then
                        ' An exact match reuses MontoApagarUSD instead of dividing, so rounding
                        ' cannot drift. Otherwise, 3650 at a rate of 36.5 gives 100.00.
                        If CDec(sender.text) = MontoApagarBS Then
                            Txt_Usd.Text = FormatNumber(MontoApagarUSD, 2)
                        Else
                            Txt_Usd.Text = FormatNumber(CDec(sender.Text) / ConfigPOS.TasaCambio.TasaUsd, 2)
                        End If
                    Else
                        Txt_Usd.Text = FormatNumber(0, 2)
                    End If
                End If
            End If
        Catch : End Try
    End Sub

    Private Sub Txt_Monto_Leave(sender As Object, e As EventArgs) Handles Txt_Monto.Leave, Txt_Usd.Leave
        ' Shared by both amount fields, so a blank field becomes 0.00 and CDec can still read it
        ' later.
        If Trim(sender.text).Length = 0 Then sender.text = FormatNumber(0, 2)
    End Sub

    Private Sub Txt_Usd_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_Usd.KeyPress
        DecimalPointComa(sender, e)
    End Sub

    Private Sub Txt_Usd_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Usd.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Btn_Agregar.PerformClick()
        End If
    End Sub

    Private Sub Txt_Usd_TextChanged(sender As Object, e As EventArgs) Handles Txt_Usd.TextChanged
        Try
            If sender.ContainsFocus Then
                If Btn_TarjetaOM.Checked Then
                    If IsNumeric(sender.Text) Then
                        If CDec(sender.text) = MontoApagarUSD Then
                            ' An exact match copies Txt_aPagar rather than multiplying. Otherwise,
                            ' 100 at a rate of 36.5 gives 3650.00.
                            Txt_Monto.Text = FormatNumber(CDec(Txt_aPagar.Text), 2)
                        Else
                            Txt_Monto.Text = FormatNumber(CDec(sender.Text) * ConfigPOS.TasaCambio.TasaUsd, 2)
                        End If
                    Else
                        Txt_Monto.Text = FormatNumber(0, 2)
                    End If
                End If
            End If
        Catch : End Try
    End Sub

    Private Sub Txt_Lote_Click(sender As Object, e As EventArgs) Handles Txt_Lote.Click
        Txt_Lote.SelectAll()
    End Sub

    Private Sub Txt_Lote_GotFocus(sender As Object, e As EventArgs) Handles Txt_Lote.GotFocus
        Txt_Lote.SelectAll()
    End Sub

    Private Sub Txt_Lote_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Lote.KeyDown
        ' Part of the Enter chain: lot, then transaction number, then an amount field.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_NroTransaccion.Focus()
            Txt_NroTransaccion.SelectAll()
        End If
    End Sub

    Private Sub Txt_NroTransaccion_Click(sender As Object, e As EventArgs) Handles Txt_NroTransaccion.Click
        Txt_NroTransaccion.SelectAll()
    End Sub

    Private Sub Txt_NroTransaccion_GotFocus(sender As Object, e As EventArgs) Handles Txt_NroTransaccion.GotFocus
        Txt_NroTransaccion.SelectAll()
    End Sub

    Private Sub Txt_NroTransaccion_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_NroTransaccion.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' Txt_Usd is chosen only when it is enabled, and Txt_Monto is the fallback.
            If Txt_Usd.Enabled Then
                Txt_Usd.Focus()
                Txt_Usd.SelectAll()
            Else
                Txt_Monto.Focus()
                Txt_Monto.SelectAll()
            End If
        End If
    End Sub

End Class
