' Dialog for entering an amount to apply under a payment-method promotion, either in local
' currency or in USD. Each amount box recalculates the other one from the configured USD rate and
' previews the discounted totals. Each TextChanged handler runs only while its own box has focus,
' so the value it writes into the other box does not echo back. Accept validates the local amount
' and hands the USD amount to Frm_SelectorPromoFormaPago. Cancel resets Frm_Main.txt_barra.
' PorcDescPromo should be set before the user types, because both previews use it.
Imports KLK_ComponentesVisuales.UI

Public Class Frm_MontoAplicarPromoFormaPago

    ''' <summary>
    ''' Promotion discount percentage used by both TextChanged calculations. At 100 the divisor 1 -
    ''' PorcDescPromo/100 becomes zero, and the empty Catch leaves the totals unchanged.
    ''' </summary>
    Public PorcDescPromo As Decimal = 0
    Private Sub Frm_MontoAplicarPromoFormaPago_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Aceptar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub
    ''' <summary>
    ''' Focus is set through Timer2 rather than here, so it is applied after Load has finished.
    ''' </summary>
    Private Sub Frm_MontoAplicarPromoFormaPago_Load(sender As Object, e As EventArgs) Handles Me.Load
        UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
        Timer2.Enabled = True
        Timer2.Interval = 100
        Timer2.Start()
    End Sub
    Private Sub Frm_MontoAplicarPromoFormaPago_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Validation runs in order: blank, then not above zero, then above Txt_Total_Posible. It
    ''' checks the local box, but the value it stores is the USD box, which the TextChanged handlers
    ''' keep in step with it.
    ''' </summary>
    Private Sub Btn_Guardar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        If Txt_MontoAplicar.Text.Trim.Length = 0 Then
            MensajeLocal("Debe ingresar un monto a aplicar.", 1)
            Txt_MontoAplicar.SelectAll()
            Txt_MontoAplicar.Focus()
        Else
            If CDec(Txt_MontoAplicar.Text) <= 0 Then
                MensajeLocal("El monto a aplicar debe ser mayor a 0.", 1)
                Txt_MontoAplicar.SelectAll()
                Txt_MontoAplicar.Focus()
            Else
                If CDec(Txt_MontoAplicar.Text) > CDec(Txt_Total_Posible.Text) Then
                    MensajeLocal("El monto a aplicar no puede ser mayor al monto posible.", 1)
                    Txt_MontoAplicar.SelectAll()
                    Txt_MontoAplicar.Focus()
                Else
                    ' The result goes back through a field of Frm_SelectorPromoFormaPago, not
                    ' through a return value or DialogResult.
                    Frm_SelectorPromoFormaPago.MontoAplicadoUsd = CDec(Txt_MontoAplicarUsd.Text)
                    Me.Close()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Cancel never writes MontoAplicadoUsd. It only clears and refocuses Frm_Main.txt_barra before
    ''' closing.
    ''' </summary>
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Frm_Main.txt_barra.Text = ""
        Frm_Main.txt_barra.Focus()
        Me.Close()
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Tipo 1 shows a red banner for 10 seconds and Tipo 2 a green one for 5 seconds. Any other
    ''' value shows nothing. Timer1_Tick hides the banner.
    ''' </summary>
    Friend Sub MensajeLocal(ByVal Mensaje As String, ByVal Tipo As Integer)
        Select Case Tipo
            Case 1  'ERROR
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Color.Red
                Etiqueta.Text = Mensaje
                Etiqueta.ForeColor = Color.White
                Timer1.Enabled = True
                Timer1.Interval = 10000
                Timer1.Start()
            Case 2  'MENSAJES INFORMATIVOS
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Color.Green
                Etiqueta.Text = Mensaje
                Etiqueta.ForeColor = Color.White
                Timer1.Enabled = True
                Timer1.Interval = 5000
                Timer1.Start()
        End Select

    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Mensaje.Visible = False
        Timer1.Stop()
    End Sub

    ''' <summary>
    ''' Timer2 fires once: it stops itself, then selects the USD box so typing replaces its
    ''' contents.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        Timer2.Stop()
        Me.Select()
        Txt_MontoAplicarUsd.SelectAll()
        Txt_MontoAplicarUsd.Focus()
    End Sub
    Private Sub Txt_MontoAplicarUsd_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_MontoAplicarUsd.KeyDown
        Globales.SoloNum(sender, e)
        ' Enter (key code 13) is marked handled and triggers Accept, so pressing Enter in either
        ' amount box submits.
        If e.KeyCode = 13 Then
            e.Handled = True
            Btn_Aceptar.PerformClick()
        End If
    End Sub

    Private Sub Txt_MontoAplicarUsd_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_MontoAplicarUsd.KeyPress
        Globales.DecimalPointComa(sender, e)
    End Sub
    Private Sub Txt_MontoAplicar_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_MontoAplicar.KeyDown
        Globales.SoloNum(sender, e)
        If e.KeyCode = 13 Then
            e.Handled = True
            Btn_Aceptar.PerformClick()
        End If
    End Sub

    Private Sub Txt_MontoAplicar_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_MontoAplicar.KeyPress
        Globales.DecimalPointComa(sender, e)
    End Sub


    Private Sub Txt_MontoAplicarUsd_TextChanged(sender As Object, e As EventArgs) Handles Txt_MontoAplicarUsd.TextChanged
        Try
            ' This box has focus only when the user is typing in it. When it writes
            ' Txt_MontoAplicar, that box lacks focus, so its own handler returns at once and the
            ' two handlers never loop.
            If sender.ContainsFocus Then
                If IsNumeric(sender.Text) Then
                    ' An exact match with the possible USD total copies the possible totals
                    ' directly, so the local amount is not rounded through the exchange rate.
                    If CDec(sender.text) = CDec(Txt_Total_Posible_Usd.Text) Then
                        Txt_MontoAplicar.Text = FormatNumber(CDec(Txt_Total_Posible.Text), 2)
                        Txt_TotalAplicado.Text = FormatNumber(CDec(Txt_Total_Posible.Text), 2)
                        Txt_TotalAplicadoUsd.Text = FormatNumber(CDec(Txt_Total_Posible_Usd.Text), 2)
                    Else
                        '*************** CALCULO CORRESPONDIENTE A LA DIFERENCIA PORCENTUAL DE LA TASA ******************
                        Txt_MontoAplicar.Text = FormatNumber(CDec(sender.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                        ' Example with PorcDescPromo 10 and 90 typed: the factor is 0.9, the
                        ' undiscounted amount is 100 and the difference is 10. If
                        ' Txt_TotalOriginalUsd reads 200, the rate applied is 10/200 = 0.05, so
                        ' the totals show 95% of the originals (190 in USD).
                        Dim PorcRebajeDescPromo As Decimal = 1 - (PorcDescPromo / 100)
                        Dim MontoTotalDescOriginal As Decimal = CDec(Txt_MontoAplicarUsd.Text) / PorcRebajeDescPromo
                        Dim DiferenciaRealAplicada As Decimal = MontoTotalDescOriginal - CDec(Txt_MontoAplicarUsd.Text)
                        Dim PorcRebajeRealAplicada As Decimal = DiferenciaRealAplicada / CDec(Globales.RemCurSymbol(Txt_TotalOriginalUsd.Text))

                        Txt_TotalAplicado.Text = FormatNumber(CDec(Txt_TotalOriginal.Text) - (CDec(Txt_TotalOriginal.Text) * (PorcRebajeRealAplicada)), 2)

                        Txt_TotalAplicadoUsd.Text = FormatNumber(CDec(Globales.RemCurSymbol(Txt_TotalOriginalUsd.Text)) - (CDec(Globales.RemCurSymbol(Txt_TotalOriginalUsd.Text)) * PorcRebajeRealAplicada), 2)
                    End If
                Else
                    ' Non-numeric input, such as an empty box, zeroes the local box but leaves the
                    ' applied totals as they were.
                    Txt_MontoAplicar.Text = FormatNumber(0, 2)
                End If
            End If

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the USD handler, but it converts by dividing by TasaUsd. With a rate of 36,
    ''' entering 3600 gives 100.00 USD. The discount preview is then computed from that rounded USD
    ''' value.
    ''' </summary>
    Private Sub Txt_MontoAplicar_TextChanged(sender As Object, e As EventArgs) Handles Txt_MontoAplicar.TextChanged
        Try
            If sender.ContainsFocus Then
                If IsNumeric(sender.Text) Then
                    ' An exact match with the possible local total copies the possible totals
                    ' unchanged, so no rate rounding is introduced.
                    If CDec(sender.text) = CDec(Txt_Total_Posible.Text) Then
                        Txt_MontoAplicarUsd.Text = FormatNumber(CDec(Txt_Total_Posible_Usd.Text), 2)
                        Txt_TotalAplicado.Text = FormatNumber(CDec(Txt_Total_Posible.Text), 2)
                        Txt_TotalAplicadoUsd.Text = FormatNumber(CDec(Txt_Total_Posible_Usd.Text), 2)
                    Else
                        '*************** CALCULO CORRESPONDIENTE A LA DIFERENCIA PORCENTUAL DE LA TASA ******************
                        Txt_MontoAplicarUsd.Text = FormatNumber(CDec(sender.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                        Dim PorcRebajeDescPromo As Decimal = 1 - (PorcDescPromo / 100)
                        Dim MontoTotalDescOriginal As Decimal = CDec(Txt_MontoAplicarUsd.Text) / PorcRebajeDescPromo
                        Dim DiferenciaRealAplicada As Decimal = MontoTotalDescOriginal - CDec(Txt_MontoAplicarUsd.Text)
                        Dim PorcRebajeRealAplicada As Decimal = DiferenciaRealAplicada / CDec(Globales.RemCurSymbol(Txt_TotalOriginalUsd.Text))

                        Txt_TotalAplicado.Text = FormatNumber(CDec(Txt_TotalOriginal.Text) - (CDec(Txt_TotalOriginal.Text) * (PorcRebajeRealAplicada)), 2)

                        Txt_TotalAplicadoUsd.Text = FormatNumber(CDec(Globales.RemCurSymbol(Txt_TotalOriginalUsd.Text)) - (CDec(Globales.RemCurSymbol(Txt_TotalOriginalUsd.Text)) * PorcRebajeRealAplicada), 2)
                    End If
                Else
                    Txt_MontoAplicarUsd.Text = FormatNumber(0, 2)
                End If
            End If

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Shared by both amount boxes: a blank box becomes 0.00 when the user leaves it, so later CDec
    ''' calls have a number to parse.
    ''' </summary>
    Private Sub Txt_MontoAplicar_Leave(sender As Object, e As EventArgs) Handles Txt_MontoAplicar.Leave, Txt_MontoAplicarUsd.Leave
        If Trim(sender.text).Length = 0 Then
            sender.text = FormatNumber(0, 2)
        End If
    End Sub

End Class
