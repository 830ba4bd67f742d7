' Handles currency and note selection on the cash form for payments in dollars, euros or pesos. A
' currency button converts the amount still owed into that currency, using the rates in
' Globales.ConfigPOS.TasaCambio, and puts it in Txt_Montous, txt_aPagar and txt_Restan. It also
' stores the converted amounts in Globales.montousc and montousc1. A note is picked with its
' button or an Alt shortcut. Either path sets CodMoneda and ValorUsd and then calls
' SolicitaSerial. A currency must be checked first, because the shortcuts look at which currency
' button is checked, and the currency cannot be changed once Grd_Pagos2 holds rows.
Imports DevComponents.DotNetBar

Partial Public Class Frm_EfectivoOM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' F2, Escape and F6 fire the accept, cancel and delete buttons. Alt plus a letter picks a note
    ''' of the checked currency: A, S, D, F, G, H and J give the seven notes of each currency in
    ''' ascending order. ValorUsd receives the note's face value in that currency, not in dollars;
    ''' for example, Alt+H with the euro checked sets "EUR" and 200. Exit Select ends the handler
    ''' after the first match.
    ''' </summary>
    Private Sub Frm_Efectivo2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode

            Case Keys.F2 : Btn_Aceptar.PerformClick() ' funcion de cobro exacto
            Case Keys.Escape : Btn_Cancelar.PerformClick()
            Case Keys.F6 : Btn_Eliminar.PerformClick()
            Case Else
                ' DeseleccionarDenominacion runs before the currency test, so when no currency
                ' button is checked the shortcut only clears the current note and selects nothing.
                If e.Alt = True And e.KeyCode = Keys.A Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked Then
                        Btn_d1.Checked = True
                        CodMoneda = "USD"
                        ValorUsd = 1
                        SolicitaSerial()
                        Exit Select
                    End If
                    If Btn_EuroM.Checked Then
                        Btn_e5.Checked = True
                        CodMoneda = "EUR"
                        ValorUsd = 5
                        SolicitaSerial()
                        Exit Select
                    End If
                    If Btn_PesoM.Checked Then
                        Btn_p1000.Checked = True
                        CodMoneda = "COP"
                        ValorUsd = 1000
                        SolicitaSerial()
                        Exit Select
                    End If
                End If
                If e.Alt = True And e.KeyCode = Keys.S Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked Then
                        Btn_d2.Checked = True
                        CodMoneda = "USD"
                        ValorUsd = 2
                        SolicitaSerial()
                        Exit Select
                    End If
                    If Btn_EuroM.Checked Then
                        Btn_e10.Checked = True
                        CodMoneda = "EUR"
                        ValorUsd = 10
                        SolicitaSerial()
                        Exit Select
                    End If
                    If Btn_PesoM.Checked Then
                        Btn_p2000.Checked = True
                        CodMoneda = "COP"
                        ValorUsd = 2000
                        SolicitaSerial()
                        Exit Select
                    End If
                End If
                If e.Alt = True And e.KeyCode = Keys.D Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked Then
                        Btn_d5.Checked = True
                        CodMoneda = "USD"
                        ValorUsd = 5
                        SolicitaSerial()
                        Exit Select
                    End If
                    If Btn_EuroM.Checked Then
                        Btn_e20.Checked = True
                        CodMoneda = "EUR"
                        ValorUsd = 20
                        SolicitaSerial()
                        Exit Select
                    End If
                    If Btn_PesoM.Checked Then
                        Btn_p5000.Checked = True
                        CodMoneda = "COP"
                        ValorUsd = 5000
                        SolicitaSerial()
                        Exit Select
                    End If
                End If
                If e.Alt = True And e.KeyCode = Keys.F Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked Then
                        Btn_d10.Checked = True
                        CodMoneda = "USD"
                        ValorUsd = 10
                        SolicitaSerial()
                        Exit Select
                    End If
                    If Btn_EuroM.Checked Then
                        Btn_e50.Checked = True
                        CodMoneda = "EUR"
                        ValorUsd = 50
                        SolicitaSerial()
                        Exit Select
                    End If
                    If Btn_PesoM.Checked Then
                        Btn_p10mil.Checked = True
                        CodMoneda = "COP"
                        ValorUsd = 10000
                        SolicitaSerial()
                        Exit Select
                    End If
                End If
                If e.Alt = True And e.KeyCode = Keys.G Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked Then
                        Btn_d20.Checked = True
                        CodMoneda = "USD"
                        ValorUsd = 20
                        SolicitaSerial()
                        Exit Select
                    End If
                    If Btn_EuroM.Checked Then
                        Btn_e100.Checked = True
                        CodMoneda = "EUR"
                        ValorUsd = 100
                        SolicitaSerial()
                        Exit Select
                    End If
                    If Btn_PesoM.Checked Then
                        Btn_p20mil.Checked = True
                        CodMoneda = "COP"
                        ValorUsd = 20000
                        SolicitaSerial()
                        Exit Select
                    End If
                End If
                If e.Alt = True And e.KeyCode = Keys.H Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked Then
                        Btn_d50.Checked = True
                        CodMoneda = "USD"
                        ValorUsd = 50
                        SolicitaSerial()
                        Exit Select
                    End If
                    If Btn_EuroM.Checked Then
                        Btn_e200.Checked = True
                        CodMoneda = "EUR"
                        ValorUsd = 200
                        SolicitaSerial()
                        Exit Select
                    End If
                    If Btn_PesoM.Checked Then
                        Btn_p50mil.Checked = True
                        CodMoneda = "COP"
                        ValorUsd = 50000
                        SolicitaSerial()
                        Exit Select
                    End If
                End If
                If e.Alt = True And e.KeyCode = Keys.J Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked Then
                        Btn_d100.Checked = True
                        CodMoneda = "USD"
                        ValorUsd = 100
                        SolicitaSerial()
                        Exit Select
                    End If
                    If Btn_EuroM.Checked Then
                        Btn_e500.Checked = True
                        CodMoneda = "EUR"
                        ValorUsd = 500
                        SolicitaSerial()
                        Exit Select
                    End If
                    If Btn_PesoM.Checked Then
                        Btn_p100mil.Checked = True
                        CodMoneda = "COP"
                        ValorUsd = 100000
                        SolicitaSerial()
                        Exit Select
                    End If
                End If
                ' Q, W, E and R exist only for the small peso notes (50 to 500). With dollars or
                ' euros checked they still clear the selected note but select no other.
                If e.Alt = True And e.KeyCode = Keys.Q Then
                    DeseleccionarDenominacion()
                    If Btn_PesoM.Checked Then
                        Btn_p50.Checked = True
                        CodMoneda = "COP"
                        ValorUsd = 50
                        SolicitaSerial()
                        Exit Select
                    End If
                End If
                If e.Alt = True And e.KeyCode = Keys.W Then
                    DeseleccionarDenominacion()
                    If Btn_PesoM.Checked Then
                        Btn_p100.Checked = True
                        CodMoneda = "COP"
                        ValorUsd = 100
                        SolicitaSerial()
                        Exit Select
                    End If
                End If
                If e.Alt = True And e.KeyCode = Keys.E Then
                    DeseleccionarDenominacion()
                    If Btn_PesoM.Checked Then
                        Btn_p200.Checked = True
                        CodMoneda = "COP"
                        ValorUsd = 200
                        SolicitaSerial()
                        Exit Select
                    End If
                End If
                If e.Alt = True And e.KeyCode = Keys.R Then
                    DeseleccionarDenominacion()
                    If Btn_PesoM.Checked Then
                        Btn_p500.Checked = True
                        CodMoneda = "COP"
                        ValorUsd = 500
                        SolicitaSerial()
                    End If

                End If
        End Select
    End Sub

    ''' <summary>
    ''' Switches the form to dollars and proposes the amount owed in dollars, leaving txt_Pagado at
    ''' zero so that payment starts over in the new currency.
    ''' </summary>
    Private Sub Btn_DolarM_Click(sender As Object, e As EventArgs) Handles Btn_DolarM.Click
        ' Once a payment row is in Grd_Pagos2, the currency is locked: the click returns before
        ' touching any checked state or amount.
        If Grd_Pagos2.RowCount > 0 Then

            Exit Sub
        End If

        Btn_EuroM.Checked = False
        Btn_DolarM.Checked = True
        Btn_PesoM.Checked = False
        Txt_Montous.Enabled = True
        MontoTemp = 0
        ' ComboBox1 follows the currency: index 0 for dollars, 1 for euros and 2 for pesos, as set
        ' by the three currency handlers.
        ComboBox1.SelectedIndex = 0
        FormatoPantalla()
        HabilitarDenomiacion("D", False)
        DeshabilitarBotonera()

        Try 'esto se cambio para manejar denominaciones erroneas
            ' In dollars the proposed amount is MontoApagarUSD as it is, rounded to two decimals
            ' further down and shown in Txt_Montous.
            Globales.montousc = MontoApagarUSD
            ' Caso "1" takes the remaining amount from Frm_Pago, any other value takes it from
            ' Frm_PagoCred. Dividing by TasaUsd gives the unrounded dollar remainder used for
            ' DecimalesOM.
            If Caso = "1" Then
                montoOMreal = (CDec(Frm_Pago.Txt_Restan.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd) 'monto real a convertir en otra moneda
            Else
                montoOMreal = (CDec(Frm_PagoCred.Txt_Restan.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd) 'monto real a convertir en otra moneda
            End If

            ' MontoApagarUSDsinigtf goes to montousc1, which ends up in txt_aPagarIGTF at the end
            ' of the handler.
            Globales.montousc1 = MontoApagarUSDsinigtf

            Globales.montousc = Globales.Picardecimales(Globales.montousc, 2)
            Txt_Montous.Text = FormatNumber(Globales.montousc, 2)
        Catch
        End Try

        ' FormatNumber rounds to two decimals and returns text, which is converted back to a
        ' number for the subtraction. For 12.3456 the text is "12.35" and DecimalesOM is -0.0044.
        ' A negative result means rounding went up.
        DecimalesOM = montoOMreal - FormatNumber(montoOMreal, 2)
        DecimalesOM = montoOMreal - FormatNumber(montoOMreal, 2)

        ' When rounding went up, DecimalesOM is rebuilt from the digits past the second decimal.
        ' For 12.3456, mon1 is "3456", Substring(2) is "56", and the parsed "0.0056" makes
        ' DecimalesOM 0.0056, a positive truncated remainder.
        If DecimalesOM < 0 Then
            Dim nuevo, mon, mon1 As String
            nuevo = Convert.ToString(montoOMreal, Globalization.CultureInfo.InvariantCulture)
            ' The invariant form has "." as the decimal separator, whatever the machine's culture.
            nuevo = Replace(nuevo, ",", "")
            nuevo = Trim(nuevo)
            Dim Decimales() As String = nuevo.Split(".")
            Dim Entero As String = Decimales(0)
            Dim div As String = Decimales(1)
            mon = Decimales(0)
            mon1 = Decimales(1)
            DecimalesOM = Decimal.Parse("0.00" & mon1.Substring(2), Globalization.CultureInfo.InvariantCulture)
        End If

        Txt_serial.Text = ""
        Dim MontoTe As Decimal
        ' The amount is read back from the displayed text, so later steps use the rounded figure
        ' the user sees, not montoOMreal.
        MontoTe = Txt_Montous.Text
        ' With its optional arguments omitted, FormatNumber uses the regional default number of
        ' decimals. txt_aPagar and txt_Restan start out equal because nothing has been paid in
        ' this currency yet.
        txt_aPagar.Text = FormatNumber(MontoTe, , , , )
        txt_Restan.Text = FormatNumber(CDec(txt_aPagar.Text), , , , )

        Txt_Montous.Text = FormatNumber(MontoTe, , , , )
        Txt_Montous.Focus()
        Txt_Montous.SelectAll()
        txt_Pagado.Text = FormatNumber(0, 2, , , )
        txt_aPagarIGTF.Text = Globales.Picardecimales(Globales.montousc1, 2)
    End Sub

    ''' <summary>
    ''' Switches the form to euros. The amount owed is converted through the local rates, since only
    ''' rates against the local currency are kept.
    ''' </summary>
    Private Sub Btn_EuroM_Click(sender As Object, e As EventArgs) Handles Btn_EuroM.Click
        If Grd_Pagos2.RowCount > 0 Then

            Exit Sub
        End If
        Btn_EuroM.Checked = True
        Btn_DolarM.Checked = False
        Btn_PesoM.Checked = False
        Txt_Montous.Enabled = True
        MontoTemp = 0
        ComboBox1.SelectedIndex = 1
        FormatoPantalla()
        HabilitarDenomiacion("E", False)
        DeshabilitarBotonera()

        Try 'esto se cambio para manejar denominaciones erroneas

            ' With Caso "1", when Frm_Pago is already fully paid and carries IGTF, only the rest
            ' of the IGTF-inclusive total (Txt_TpagarIGTF minus Txt_Pagado) is converted.
            ' montousc1 then comes from Txt_Usd1.
            If Caso = "1" Then

                If CDec(Frm_Pago.Txt_Pagado.Text) >= CDec(Frm_Pago.Txt_aPagar.Text) And CDec(Frm_Pago.Txt_IGTF.Text) > 0 Then
                    Globales.montousc = (CDec(Frm_Pago.Txt_TpagarIGTF.Text) - CDec(Frm_Pago.Txt_Pagado.Text)) / Globales.ConfigPOS.TasaCambio.TasaEuro
                    Globales.montousc1 = ((CDec(Frm_Pago.Txt_Usd1.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd) / Globales.ConfigPOS.TasaCambio.TasaEuro) 'control excento

                Else
                    ' The cross conversion multiplies the dollars by TasaUsd and divides by
                    ' TasaEuro. For example, 10 USD at TasaUsd 36 and TasaEuro 40 gives 10 × 36 /
                    ' 40 = 9 EUR.
                    Globales.montousc = (MontoApagarUSD * Globales.ConfigPOS.TasaCambio.TasaUsd) / Globales.ConfigPOS.TasaCambio.TasaEuro
                    Globales.montousc1 = (MontoApagarUSDsinigtf * Globales.ConfigPOS.TasaCambio.TasaUsd) / Globales.ConfigPOS.TasaCambio.TasaEuro
                End If
            Else
                Globales.montousc = (MontoApagarUSD * Globales.ConfigPOS.TasaCambio.TasaUsd) / Globales.ConfigPOS.TasaCambio.TasaEuro
                Globales.montousc1 = (MontoApagarUSDsinigtf * Globales.ConfigPOS.TasaCambio.TasaUsd) / Globales.ConfigPOS.TasaCambio.TasaEuro
            End If

            ' MontoEuroT keeps the unrounded euro amount, taken before montousc is rounded to two
            ' decimals.
            Globales.MontoEuroT = Globales.montousc
            Globales.montousc = Globales.Picardecimales(Globales.montousc, 2)
            Txt_Montous.Text = (Globales.montousc)
        Catch
            ' If any step above throws, Txt_Montous shows whatever montousc held at that moment,
            ' either an earlier value or a partly computed one, and the handler goes on.
            Txt_Montous.Text = Globales.montousc
        End Try

        ' Unlike the dollar handler, DecimalesOM is taken from montousc after its two-decimal
        ' rounding, not from a separate unrounded remainder.
        DecimalesOM = Globales.montousc - FormatNumber(Globales.montousc, 2)
        If DecimalesOM < 0 Then
            Dim nuevo, mon, mon1 As String
            Dim Decimales() As String = Nothing
            Dim Entero As String
            Dim div As String = "00"
            nuevo = Convert.ToString(Globales.montousc, Globalization.CultureInfo.InvariantCulture)
            nuevo = Replace(nuevo, ",", "")
            nuevo = Trim(nuevo)
            Decimales = nuevo.Split(".")
            Entero = Decimales(0)
            ' A value with no decimal point splits into one part, and div then keeps "00".
            If Decimales.Count > 1 Then
                div = Decimales(1)
                div = Decimales(1)
            End If
            mon = Decimales(0)
            mon1 = Decimales(1)
            DecimalesOM = Decimal.Parse("0.00" & mon1.Substring(2), Globalization.CultureInfo.InvariantCulture)
        End If

        Txt_serial.Text = ""
        Dim MontoTE As Decimal
        MontoTE = Txt_Montous.Text
        txt_aPagar.Text = FormatNumber(MontoTE, , , , )
        txt_Restan.Text = FormatNumber(CDec(txt_aPagar.Text), , , , )

        Txt_Montous.Text = FormatNumber(MontoTE, , , , )
        Txt_Montous.Focus()
        Txt_Montous.SelectAll()
        txt_Pagado.Text = FormatNumber(0, 2, , , )
        txt_aPagarIGTF.Text = Globales.Picardecimales(Globales.montousc1, 2)

    End Sub

    ''' <summary>
    ''' Switches the form to pesos. The peso amount is MontoApagarUSD times TasaPesos, with no cross
    ''' rate.
    ''' </summary>
    Private Sub Btn_PesoM_Click(sender As Object, e As EventArgs) Handles Btn_PesoM.Click
        If Grd_Pagos2.RowCount > 0 Then

            Exit Sub
        End If

        Btn_PesoM.Checked = True
        Btn_EuroM.Checked = False
        Btn_DolarM.Checked = False
        Txt_Montous.Enabled = True
        MontoTemp = 0
        ComboBox1.SelectedIndex = 2
        FormatoPantalla()
        HabilitarDenomiacion("P", False)
        DeshabilitarBotonera()

        Try 'esto se cambio para manejar denominaciones erroneas
            ' For example, 10 USD at TasaPesos 4000 proposes 40000 COP; montousc1 is converted the
            ' same way.
            Globales.montousc = (MontoApagarUSD * Globales.ConfigPOS.TasaCambio.TasaPesos)
            Globales.montousc1 = (MontoApagarUSDsinigtf * Globales.ConfigPOS.TasaCambio.TasaPesos)
            ' MontoPesosT keeps the unrounded peso amount before montousc is rounded to two
            ' decimals.
            Globales.MontoPesosT = Globales.montousc
            Globales.montousc = Globales.Picardecimales(Globales.montousc, 2)
            Txt_Montous.Text = Globales.montousc
        Catch
            Txt_Montous.Text = Globales.montousc
        End Try
        ' DecimalesOM is worked out here as in the euro handler, from the already rounded
        ' montousc.
        DecimalesOM = Globales.montousc - FormatNumber(Globales.montousc, 2)
        If DecimalesOM < 0 Then
            Dim nuevo, mon1 As String
            nuevo = Convert.ToString(Globales.montousc, Globalization.CultureInfo.InvariantCulture)
            nuevo = Replace(nuevo, ",", "")
            nuevo = Trim(nuevo)
            Dim Decimales() As String = nuevo.Split(".")
            mon1 = Decimales(1)
            DecimalesOM = Decimal.Parse("0.00" & mon1.Substring(2), Globalization.CultureInfo.InvariantCulture)
        End If
        Txt_serial.Text = ""
        Dim MontoTe As Decimal

        ' As in the other currencies, the amount comes back from the displayed text, so the total
        ' to pay and the remainder use the shown figure.
        MontoTe = Txt_Montous.Text
        txt_aPagar.Text = FormatNumber(MontoTe, , , , )

        txt_Restan.Text = FormatNumber(CDec(txt_aPagar.Text), , , , )

        Txt_Montous.Text = FormatNumber(MontoTe, , , , )
        Txt_Montous.Focus()
        Txt_Montous.SelectAll()
        txt_Pagado.Text = FormatNumber(0, 2, , , )
        txt_aPagarIGTF.Text = Globales.Picardecimales(Globales.montousc1, 2)
    End Sub

    ''' <summary>
    ''' A note button does what its Alt shortcut in KeyDown does: it selects the note and asks for
    ''' its serials.
    ''' </summary>
    Private Sub Btn_Denominacion_Click(sender As Object, e As EventArgs) Handles Btn_d1.Click, Btn_d2.Click, Btn_d5.Click, Btn_d10.Click, Btn_d20.Click, Btn_d50.Click, Btn_d100.Click, Btn_e5.Click, Btn_e10.Click, Btn_e20.Click, Btn_e50.Click, Btn_e100.Click, Btn_e200.Click, Btn_e500.Click, Btn_p50.Click, Btn_p100.Click, Btn_p200.Click, Btn_p500.Click, Btn_p1000.Click, Btn_p2000.Click, Btn_p5000.Click, Btn_p10mil.Click, Btn_p20mil.Click, Btn_p50mil.Click, Btn_p100mil.Click
        DeseleccionarDenominacion()
        ' sender is typed Object, so Checked is resolved at run time on whichever note button
        ' raised the click.
        sender.Checked = True
        ' The currency code and face value come from the clicked button itself, through
        ' MonedaDenominacion and ValorDenominacion. The result is the same as the hard-coded pairs
        ' in the KeyDown handler.
        CodMoneda = MonedaDenominacion(sender)
        ValorUsd = ValorDenominacion(sender)
        SolicitaSerial()
    End Sub

    ''' <summary>
    ''' Each key typed in the amount box goes to DecimalPointComa along with the event arguments, so
    ''' that routine decides how the decimal separator key is handled.
    ''' </summary>
    Private Sub Txt_Montous_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_Montous.KeyPress
        DecimalPointComa(sender, e)
    End Sub

    ''' <summary>
    ''' Focus given in Load does not take while the form is not yet shown, so it is given again once.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        Txt_Montous.Focus()
        ' Selecting the whole proposed amount lets the first keystroke replace it instead of
        ' adding to it.
        Txt_Montous.SelectAll()
    End Sub

End Class
