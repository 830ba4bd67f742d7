' Lets a cashier take a cash-back payment in pesos, euros or dollars and enter it note by note.
' Choosing a currency reads the USD balance and USD total from Frm_CashBackFidelizacion and
' converts their difference with the configured rates. It then resets the amount, remaining and
' paid fields, sets CodMoneda and stores the fraction beyond two decimals in DecimalesOM. A note
' button or an Alt shortcut unchecks the previous note, checks the new one, sets ValorUsd to its
' face value and fires Btn_Agregar. The currency can't change once Grd_Pagos2 has rows, and Timer1
' gives Txt_Montous its first focus.
Partial Public Class Frm_CashBackFidelEfectivoOM
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Function keys call PerformClick on the form's buttons, so a shortcut runs the same handler
    ''' as a mouse click. For other keys, each Alt letter is tested in its own If, and since KeyCode
    ''' holds a single key, at most one of those branches runs.
    ''' </summary>
    Private Sub Frm_CashBackFidelEfectivoOM_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Aceptar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
            Case Keys.F5
                Btn_Agregar.PerformClick()
            Case Keys.F6
                Btn_Eliminar.PerformClick()
            Case Else
                ' Alt+A through Alt+J pick the notes of the checked currency, smallest first:
                ' dollars 1 to 100, euros 5 to 500, pesos 1000 to 100000. ValorUsd gets the face
                ' value in that currency, not a dollar amount, so Alt+A with pesos sets 1000. If
                ' no currency is checked, nothing is selected or added.
                If e.Alt And e.KeyCode = Keys.A Then
                    DeseleccionarDenominacion()
                    ' Each branch keeps the same order: uncheck the old note, check the new one,
                    ' set ValorUsd and move focus to Txt_serial. Only then does it fire
                    ' Btn_Agregar, so these values are in place when the add handler runs.
                    If Btn_DolarM.Checked Then
                        Btn_d1.Checked = True
                        Txt_serial.Focus()
                        ValorUsd = 1
                        Btn_Agregar.PerformClick()
                    ElseIf Btn_EuroM.Checked Then
                        Btn_e5.Checked = True
                        Txt_serial.Focus()
                        ValorUsd = 5
                        Btn_Agregar.PerformClick()
                    ElseIf Btn_PesoM.Checked Then
                        Btn_p1000.Checked = True
                        Txt_serial.Focus()
                        ValorUsd = 1000
                        Btn_Agregar.PerformClick()
                    End If
                End If
                If e.Alt And e.KeyCode = Keys.S Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked Then
                        Btn_d2.Checked = True
                        Txt_serial.Focus()
                        ValorUsd = 2
                        Btn_Agregar.PerformClick()
                    ElseIf Btn_EuroM.Checked Then
                        Btn_e10.Checked = True
                        Txt_serial.Focus()
                        ValorUsd = 10
                        Btn_Agregar.PerformClick()
                    ElseIf Btn_PesoM.Checked Then
                        Btn_p2000.Checked = True
                        Txt_serial.Focus()
                        ValorUsd = 2000
                        Btn_Agregar.PerformClick()
                    End If
                End If
                If e.Alt And e.KeyCode = Keys.D Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked Then
                        Btn_d5.Checked = True
                        Txt_serial.Focus()
                        ValorUsd = 5
                        Btn_Agregar.PerformClick()
                    ElseIf Btn_EuroM.Checked Then
                        Btn_e20.Checked = True
                        Txt_serial.Focus()
                        ValorUsd = 20
                        Btn_Agregar.PerformClick()
                    ElseIf Btn_PesoM.Checked Then
                        Btn_p5000.Checked = True
                        Txt_serial.Focus()
                        ValorUsd = 5000
                        Btn_Agregar.PerformClick()
                    End If
                End If
                If e.Alt And e.KeyCode = Keys.F Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked Then
                        Btn_d10.Checked = True
                        Txt_serial.Focus()
                        ValorUsd = 10
                        Btn_Agregar.PerformClick()
                    ElseIf Btn_EuroM.Checked Then
                        Btn_e50.Checked = True
                        Txt_serial.Focus()
                        ValorUsd = 50
                        Btn_Agregar.PerformClick()
                    ElseIf Btn_PesoM.Checked Then
                        Btn_p10mil.Checked = True
                        Txt_serial.Focus()
                        ValorUsd = 10000
                        Btn_Agregar.PerformClick()
                    End If
                End If
                If e.Alt And e.KeyCode = Keys.G Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked Then
                        Btn_d20.Checked = True
                        Txt_serial.Focus()
                        ValorUsd = 20
                        Btn_Agregar.PerformClick()
                    ElseIf Btn_EuroM.Checked Then
                        Btn_e100.Checked = True
                        Txt_serial.Focus()
                        ValorUsd = 100
                        Btn_Agregar.PerformClick()
                    ElseIf Btn_PesoM.Checked Then
                        Btn_p20mil.Checked = True
                        Txt_serial.Focus()
                        ValorUsd = 20000
                        Btn_Agregar.PerformClick()
                    End If
                End If
                If e.Alt And e.KeyCode = Keys.H Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked Then
                        Btn_d50.Checked = True
                        Txt_serial.Focus()
                        ValorUsd = 50
                        Btn_Agregar.PerformClick()
                    ElseIf Btn_EuroM.Checked Then
                        Btn_e200.Checked = True
                        Txt_serial.Focus()
                        ValorUsd = 200
                        Btn_Agregar.PerformClick()
                    ElseIf Btn_PesoM.Checked Then
                        Btn_p50mil.Checked = True
                        Txt_serial.Focus()
                        ValorUsd = 50000
                        Btn_Agregar.PerformClick()
                    End If
                End If
                If e.Alt And e.KeyCode = Keys.J Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked Then
                        Btn_d100.Checked = True
                        Txt_serial.Focus()
                        ValorUsd = 100
                        Btn_Agregar.PerformClick()
                    ElseIf Btn_EuroM.Checked Then
                        Btn_e500.Checked = True
                        Txt_serial.Focus()
                        ValorUsd = 500
                        Btn_Agregar.PerformClick()
                    ElseIf Btn_PesoM.Checked Then
                        Btn_p100mil.Checked = True
                        Txt_serial.Focus()
                        ValorUsd = 100000
                        Btn_Agregar.PerformClick()
                    End If
                End If
                ' Alt+Q, W, E and R act only while pesos are checked, setting ValorUsd to 50, 100,
                ' 200 and 500. With dollars or euros they do nothing.
                If e.Alt And e.KeyCode = Keys.Q Then
                    DeseleccionarDenominacion()
                    If Btn_PesoM.Checked Then
                        Btn_p100mil.Checked = True
                        Txt_serial.Focus()
                        ValorUsd = 50
                        Btn_Agregar.PerformClick()
                    End If
                End If
                If e.Alt And e.KeyCode = Keys.W Then
                    DeseleccionarDenominacion()
                    If Btn_PesoM.Checked Then
                        Btn_p100mil.Checked = True
                        Txt_serial.Focus()
                        ValorUsd = 100
                        Btn_Agregar.PerformClick()
                    End If
                End If
                If e.Alt And e.KeyCode = Keys.E Then
                    DeseleccionarDenominacion()
                    If Btn_PesoM.Checked Then
                        Btn_p100mil.Checked = True
                        Txt_serial.Focus()
                        ValorUsd = 200
                        Btn_Agregar.PerformClick()
                    End If
                End If
                If e.Alt And e.KeyCode = Keys.R Then
                    DeseleccionarDenominacion()
                    If Btn_PesoM.Checked Then
                        Btn_p100mil.Checked = True
                        Txt_serial.Focus()
                        ValorUsd = 500
                        Btn_Agregar.PerformClick()
                    Else
                    End If
                Else
                End If

        End Select
    End Sub

    Private Sub Btn_PesoM_Click(sender As Object, e As EventArgs) Handles Btn_PesoM.Click
        ' Once Grd_Pagos2 holds payments the click changes nothing, so every row already entered
        ' stays in one currency.
        If Grd_Pagos2.RowCount > 0 Then
            Return
        End If
        ' The three currency buttons are kept exclusive here by hand. KeyDown tests dollars, then
        ' euros, then pesos, and acts on the first one checked.
        Btn_PesoM.Checked = True
        Btn_EuroM.Checked = False
        Btn_DolarM.Checked = False
        Call Formatopantalla()
        Call HabilitarDenomiacion("P")

        Try
            ' The pending amount is the USD balance minus the USD total already taken, times the
            ' peso rate. Example: balance 12.50, total 10.00 and rate 4000 give 10000. If a text
            ' does not parse or the arithmetic fails, the catch shows whatever montousc last held.
            Globales.montousc = (CDec(EVSAZA.Frm_CashBackFidelizacion.Txt_SaldoUSD.Text) - CDec(EVSAZA.Frm_CashBackFidelizacion.Txt_TotalUsd.Text)) * Globales.ConfigPOS.TasaCambio.TasaPesos
            Globales.montousc = Globales.Picardecimales(Globales.montousc, 2)
            Txt_Montous.Text = Globales.montousc
        Catch
            Txt_Montous.Text = Globales.montousc
        End Try

        Dim cop As String
        Dim pos As String

        ' FormatNumber rounds to two decimals, and its string converts back to Decimal under the
        ' same culture, so the difference is what rounding removed. It is zero for two or fewer
        ' decimals, positive when rounding went down (7.124 gives 0.004) and negative when it went
        ' up.
        DecimalesOM = Globales.montousc - FormatNumber(Globales.montousc, 2)
        ' For a positive amount, a negative difference is replaced by the digits past the second
        ' decimal, read as a positive amount. Example: 7.1256 gives "56", so 0.0056 instead of
        ' -0.0044. Either way DecimalesOM ends up holding the dropped fraction.
        If DecimalesOM < 0 Then
            Dim strImporte As String = ""
            Dim strPeso As String = ""
            Dim Parte As String() = Nothing
            Dim Centavos As String

            strImporte = Convert.ToString(Globales.montousc, Globalization.CultureInfo.InvariantCulture)

            ' The invariant form has "." as the decimal separator, whatever the machine's
            ' culture, and no group separators.
            strImporte = Replace(strImporte, ",", "")
            strImporte = Trim(strImporte)
            Parte = strImporte.Split(".")
            strPeso = Parte(0)
            Centavos = Parte(1)

            cop = Parte(0)
            pos = Parte(1)
            ' Because the value has 3 or more decimals here, Substring(2) is valid. It keeps the
            ' digits after the second decimal. Example: "345" gives "5", so "0.005" becomes 0.005.
            DecimalesOM = Decimal.Parse("0.00" & pos.Substring(2), Globalization.CultureInfo.InvariantCulture)


        End If

        Txt_serial.Text = ""
        CodMoneda = "COP"
        ' The amount is read back from Txt_Montous rather than from montousc, so a value the catch
        ' left there is used as well. A non-numeric text makes this conversion throw.
        Dim newmon As Decimal = Txt_Montous.Text
        ' A digit count of -1 makes FormatNumber use the regional default decimals. Txt_Restan
        ' starts equal to the amount and Txt_Pagado at zero, since nothing has been paid in the
        ' new currency yet.
        Txt_aPagar.Text = FormatNumber(newmon, -1)
        Txt_Restan.Text = FormatNumber(CDec(txt_aPagar.Text), -1)
        Txt_Montous.Text = FormatNumber(newmon, -1)
        ' Focusing Txt_Montous and selecting its text lets the cashier type over the proposed
        ' amount at once.
        Txt_Montous.Focus()
        Txt_Montous.SelectAll()

        txt_Pagado.Text = FormatNumber(0, 2)
    End Sub

    Private Sub Btn_EuroM_Click(sender As Object, e As EventArgs) Handles Btn_EuroM.Click
        If Grd_Pagos2.RowCount > 0 Then
            Return
        End If
        Btn_EuroM.Checked = True
        Btn_DolarM.Checked = False
        Btn_PesoM.Checked = False
        Call Formatopantalla()
        Call HabilitarDenomiacion("E")

        Try
            ' For euros the USD difference is scaled by TasaUsd / TasaEuro. Example: a difference
            ' of 10 with TasaUsd 4000 and TasaEuro 4400 gives about 9.09. Any failure in parsing
            ' or arithmetic falls back to the previous montousc.
            Globales.montousc = (CDec(EVSAZA.Frm_CashBackFidelizacion.Txt_SaldoUSD.Text) - CDec(EVSAZA.Frm_CashBackFidelizacion.Txt_TotalUsd.Text)) * (Globales.ConfigPOS.TasaCambio.TasaUsd / Globales.ConfigPOS.TasaCambio.TasaEuro)
            Globales.montousc = Globales.Picardecimales(Globales.montousc, 2)
            Txt_Montous.Text = Globales.montousc
        Catch
            Txt_Montous.Text = Globales.montousc
        End Try

        Dim euro As String

        DecimalesOM = Globales.montousc - FormatNumber(Globales.montousc, 2)
        If DecimalesOM < 0 Then
            Dim strImporte As String = ""
            Dim Parte As String() = Nothing

            strImporte = Convert.ToString(Globales.montousc, Globalization.CultureInfo.InvariantCulture)

            ' The invariant form has "." as the decimal separator; Parte(1) is the fractional
            ' part.
            strImporte = Replace(strImporte, ",", "")
            strImporte = Trim(strImporte)
            Parte = strImporte.Split(".")
            euro = Parte(1)
            ' As in the peso handler, only amounts with three or more decimals reach here.
            ' Example: 9.0959 rounds up to 9.10, its fraction "0959" gives "59", and DecimalesOM
            ' becomes 0.0059.
            DecimalesOM = Decimal.Parse("0.00" & euro.Substring(2), Globalization.CultureInfo.InvariantCulture)


        End If

        Txt_serial.Text = ""
        ' Each currency handler sets CodMoneda to the code of the button it checks: COP, EUR or
        ' USD.
        CodMoneda = "EUR"
        Dim newmon As Decimal = Txt_Montous.Text
        Txt_aPagar.Text = FormatNumber(newmon, -1)
        Txt_Restan.Text = FormatNumber(CDec(txt_aPagar.Text), -1)
        Txt_Montous.Text = FormatNumber(newmon, -1)
        Txt_Montous.Focus()
        Txt_Montous.SelectAll()

        txt_Pagado.Text = FormatNumber(0, 2)


    End Sub

    Private Sub Btn_DolarM_Click(sender As Object, e As EventArgs) Handles Btn_DolarM.Click
        If Grd_Pagos2.RowCount > 0 Then
            Return
        End If
        Btn_EuroM.Checked = False
        Btn_DolarM.Checked = True
        Btn_PesoM.Checked = False
        Call Formatopantalla()
        Call HabilitarDenomiacion("D")

        Try
            ' Dollars need no rate, and the difference is shown with two decimals. Unlike the
            ' other currencies, a failure here assigns nothing, so Txt_Montous and montousc keep
            ' their previous values.
            Globales.montousc = CDec(EVSAZA.Frm_CashBackFidelizacion.Txt_SaldoUSD.Text) - CDec(EVSAZA.Frm_CashBackFidelizacion.Txt_TotalUsd.Text)
            Globales.montousc = Globales.Picardecimales(Globales.montousc, 2)
            Txt_Montous.Text = FormatNumber(Globales.montousc, 2)
        Catch
        End Try

        DecimalesOM = Globales.montousc - FormatNumber(Globales.montousc, 2)
        ' The same branch as for pesos: an amount rounded up at the second decimal has its extra
        ' digits stored as a positive fraction.
        If DecimalesOM < 0 Then
            Dim strImporte As String = ""
            Dim strPeso As String = ""
            Dim Parte As String() = Nothing
            Dim Centavos As String

            strImporte = Convert.ToString(Globales.montousc, Globalization.CultureInfo.InvariantCulture)

            ' The invariant form has "." as the decimal separator. Without a fractional part,
            ' Parte(1) would not exist.
            strImporte = Replace(strImporte, ",", "")
            strImporte = Trim(strImporte)
            Parte = strImporte.Split(".")
            strPeso = Parte(0)
            Centavos = Parte(1)

            ' Example: 7.125 gives Centavos "125", then "5", then 0.005.
            DecimalesOM = Decimal.Parse("0.00" & Centavos.Substring(2), Globalization.CultureInfo.InvariantCulture)


        End If

        Txt_serial.Text = ""
        CodMoneda = "USD"
        ' The dollar amount also passes through Txt_Montous, so it is reformatted with the
        ' regional default decimals like the other currencies.
        Dim newmon As Decimal = Txt_Montous.Text
        Txt_aPagar.Text = FormatNumber(newmon, -1)
        Txt_Restan.Text = FormatNumber(CDec(txt_aPagar.Text), -1)
        Txt_Montous.Text = FormatNumber(newmon, -1)
        Txt_Montous.Focus()
        Txt_Montous.SelectAll()

        txt_Pagado.Text = FormatNumber(0, 2)
    End Sub

    ''' <summary>
    ''' A note button does what its Alt shortcut in KeyDown does: it selects the note and adds it.
    ''' </summary>
    Private Sub Btn_Denominacion_Click(sender As Object, e As EventArgs) Handles Btn_d1.Click, Btn_d2.Click, Btn_d5.Click, Btn_d10.Click, Btn_d20.Click, Btn_d50.Click, Btn_d100.Click, Btn_e5.Click, Btn_e10.Click, Btn_e20.Click, Btn_e50.Click, Btn_e100.Click, Btn_e200.Click, Btn_e500.Click, Btn_p50.Click, Btn_p100.Click, Btn_p200.Click, Btn_p500.Click, Btn_p1000.Click, Btn_p2000.Click, Btn_p5000.Click, Btn_p10mil.Click, Btn_p20mil.Click, Btn_p50mil.Click, Btn_p100mil.Click
        DeseleccionarDenominacion()
        ' sender is typed Object, so Checked is set by late binding, and every button in the
        ' Handles list must have a Checked property. Unchecking first, as in KeyDown, leaves only
        ' the clicked note checked.
        sender.Checked = True
        Txt_serial.Focus()
        ' The value comes from ValorDenominacion for the clicked button, where KeyDown uses a
        ' literal. Btn_Agregar runs last, after the selection, focus and value are set.
        ValorUsd = ValorDenominacion(sender)
        Btn_Agregar.PerformClick()
    End Sub

    ''' <summary>
    ''' Focus given in Load does not take while the form is not yet shown, so it is given again once.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Stopping the timer before giving focus makes it fire only once, so it never pulls focus
        ' back to Txt_Montous later.
        Timer1.Stop()
        Txt_Montous.Focus()
        Txt_Montous.SelectAll()
    End Sub

End Class
