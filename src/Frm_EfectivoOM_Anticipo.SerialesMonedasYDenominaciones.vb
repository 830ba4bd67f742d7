' Records a cash payment taken in one currency at a time. The cashier picks dollar, euro or peso,
' then locks an amount in Txt_Montous with Enter. Notes are then chosen by button or Alt shortcut,
' and each choice sets CodMoneda and ValorUsd before calling SolicitaSerial. Entered lines are
' kept in the LINE table of EfectivoOM, and deletion pairs them with grid Grd_Pagos2 by position
' and Ncobro. The running total lives both in txt_Pagado and in Globales.MontoDom, so deletion
' reduces both together. The currency buttons act only while the grid is empty, and later only the
' checked currency stays enabled, so one payment's lines share a currency; closing resets the
' totals and the dollar layout.
Partial Public Class Frm_EfectivoOM_Anticipo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes the payment line selected in the grid and takes its amount off txt_Pagado and
    ''' Globales.MontoDom. If nothing remains paid, the screen goes back to choosing a payment form;
    ''' otherwise only the currency in use stays enabled.
    ''' </summary>
    Private Sub Btn_Eliminar_Click(sender As Object, e As EventArgs) Handles Btn_Eliminar.Click
        If Not Grd_Pagos2.Rows.Count = 0 Then
            ' The amount box is reopened only if nothing had been paid before this deletion; once
            ' lines exist, the locked amount stays locked.
            If CDec(txt_Pagado.Text) = 0 Then
                Txt_Montous.Enabled = True
            Else
                Txt_Montous.Enabled = False
            End If
            Try

                Dim FilaActual As Integer = Grd_Pagos2.CurrentRow.Index

                Dim Indice As Integer
                ' Walks the table from the last row down, so RemoveAt does not shift the indices
                ' still to be visited.
                For Indice = EfectivoOM.Tables("LINE").Rows.Count - 1 To 0 Step -1

                    ' Rows marked Deleted would throw on field access, so they are passed over.
                    If EfectivoOM.Tables("LINE").Rows(Indice).RowState <> DataRowState.Deleted Then
                        If EfectivoOM.Tables("LINE").Rows(Indice)("Ncobro") = Grd_Pagos2.CurrentRow.Cells("Ncobro").Value Then
                            ' A row is removed only when its table index equals the grid's current
                            ' row index and its Ncobro also matches. This relies on the grid rows
                            ' sitting in the same order as the table rows.
                            If Indice = FilaActual Then

                                ' Example: with txt_Pagado at 150.00 and a removed line of 50, the
                                ' box shows 100.00, and through totalD Globales.MontoDom also
                                ' drops by 50.
                                txt_Pagado.Text = FormatNumber(txt_Pagado.Text - EfectivoOM.Tables("LINE").Rows(Indice)("MontoPago"), 2)

                                MontoTemp += EfectivoOM.Tables("LINE").Rows(Indice)("MontoPago")
                                totalD = Globales.MontoDom - EfectivoOM.Tables("LINE").Rows(Indice)("MontoPago")
                                Globales.MontoDom = totalD

                                EfectivoOM.Tables("LINE").Rows.RemoveAt(Indice)

                                EfectivoOM.GetChanges()
                            End If
                        End If
                    End If
                    ' These run on every pass of the loop, so the add and delete buttons end up
                    ' enabled even when no row matched.
                    Btn_Agregar.Enabled = True
                    Btn_Eliminar.Enabled = True
                Next

            Catch ex As Exception
                ' Any failure, such as a grid with no current row, is shown to the cashier, and
                ' the screen updates below still run.
                FrmMensaje_SoloAceptar.Show(Err.Description, "Información de sistema")
            End Try


            If Txt_Montous.Enabled Then
                Txt_Montous.Text = FormatNumber(0, 2)
            Else

            End If

            HabilitarBotonera()
            ' The text is compared to 0 through run-time conversion. At zero the payment form
            ' choice reopens, the amount is cleared and unlocked, and the serial box is emptied
            ' for a fresh start.
            If txt_Pagado.Text = 0 Then
                HabilitarFormaPago()
                Txt_Montous.Text = (FormatNumber(0, 2))
                Txt_Montous.Enabled = True
                DeshabilitarBotonera()
                Txt_serial.Text = ""

            Else
                ' With lines remaining, only the currency already in use stays clickable, so no
                ' line of another currency can be added.
                If Btn_DolarM.Checked Then
                    Btn_DolarM.Enabled = True
                    Btn_EuroM.Enabled = False
                    Btn_PesoM.Enabled = False
                ElseIf Btn_EuroM.Checked Then
                    Btn_DolarM.Enabled = False
                    Btn_EuroM.Enabled = True
                    Btn_PesoM.Enabled = False
                ElseIf Btn_PesoM.Checked Then
                    Btn_DolarM.Enabled = False
                    Btn_EuroM.Enabled = False
                    Btn_PesoM.Enabled = True

                End If
                Txt_serial.Text = ""

            End If
        Else
            ' With an empty grid there is nothing to remove, so the paid total, totalD and
            ' MontoDom are forced back to zero to stay in step with it.
            FrmMensaje_SoloAceptar.Show("No existe información para eliminar", "Información de sistema")
            txt_Pagado.Text = FormatNumber(0, 2)
            totalD = 0
            MontoDom = 0
            Txt_Montous.Enabled = True
            HabilitarFormaPago()


        End If
    End Sub

    ''' <summary>
    ''' Locks in the amount to pay when Enter is pressed, after SoloNum has seen the key.
    ''' </summary>
    Private Sub Txt_Montous_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Montous.KeyDown

        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            If Txt_Montous.TextLength = 0 Then
                FrmMensaje_SoloAceptar.Show("Debe ingresar el monto", "Información del sistema")
                Txt_Montous.Focus()
                Exit Sub
            End If
            Dim ValorRecibido As Decimal = CDec(txt_Pagado.Text)

            ' A zero amount is refused and the box stays open for a new value.
            If CDec(Txt_Montous.Text) = 0 Then
                FrmMensaje_SoloAceptar.Show("El monto a pagar debe ser mayor a cero", "Información de sistema")
                Exit Sub
            End If

            ' Enter is marked handled so the text box does not act on it further.
            e.Handled = True
            ' The amount is locked only if a currency is checked. With none checked, the method
            ' leaves before disabling the box, so the cashier can still edit it.
            If Btn_DolarM.Checked Then
                Btn_DolarM.Enabled = True
                Btn_EuroM.Enabled = False
                Btn_PesoM.Enabled = False
            ElseIf Btn_EuroM.Checked Then
                Btn_DolarM.Enabled = False
                Btn_EuroM.Enabled = True
                Btn_PesoM.Enabled = False
            ElseIf Btn_PesoM.Checked Then
                Btn_DolarM.Enabled = False
                Btn_EuroM.Enabled = False
                Btn_PesoM.Enabled = True
            Else
                Exit Sub
            End If
            MontoTemp = Txt_Montous.Text ' para que no me borre el consecutivo
            ' Disabling the box fixes the amount for the rest of the payment; it is reopened only
            ' by deleting back to a zero paid total or by a currency switch.
            Txt_Montous.Enabled = False
            HabilitarBotonera()
        End If
    End Sub

    ''' <summary>
    ''' Scans every LINE row and returns True at the first one whose SERIAL equals the given value.
    ''' It returns False when none matches, including on an empty table.
    ''' </summary>
    Public Function Existe(ByVal SERIAL As String) As Boolean
        'Revisa que el consecutivo no este en el datarow para impedir que se repitan las busquedas

        Dim i As Integer

        For i = 0 To EfectivoOM.Tables("LINE").Rows.Count - 1
            If EfectivoOM.Tables("LINE").Rows(i).Item("SERIAL") = SERIAL Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Selecting all text on focus lets a typed rate replace the old one at once.
    ''' </summary>
    Private Sub Txt_tasa_GotFocus(sender As Object, e As EventArgs) Handles Txt_tasa.GotFocus
        Txt_tasa.SelectAll()
    End Sub

    ''' <summary>
    ''' Resets shared state so the next opening starts clean. The caller's cash option on
    ''' Frm_CargarAnticipo is unchecked and all three currencies are re-enabled. MontoDom and totalD
    ''' go back to zero, and the dollar layout (list index 0, denominations "D") is restored.
    ''' </summary>
    Private Sub Frm_Efectivo2_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        Frm_CargarAnticipo.Btn_EfectivoOM.Checked = False
        Btn_DolarM.Enabled = True
        Btn_EuroM.Enabled = True
        Btn_PesoM.Enabled = True
        MontoDom = 0
        totalD = 0
        ComboBox1.SelectedIndex = 0
        Formatopantalla()
        HabilitarDenomiacion("D")
        DeseleccionarDenominacion()
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Enter in the serial box adds the line through Btn_Agregar, so the adding rules stay in one
    ''' handler. The note selection is cleared afterwards, so the next serial needs a fresh choice.
    ''' </summary>
    Private Sub Txt_serial_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_serial.KeyDown
        If e.KeyCode = Keys.Return Then

            ' OrElse skips the numeric test on empty text. The comparison converts the text at run
            ' time, and only amounts below zero are refused here, so zero passes.
            If Txt_Montous.TextLength = 0 OrElse Txt_Montous.Text < 0 Then
                FrmMensaje_SoloAceptar.Show("Debe agregar un monto", "Información del Sistema")
                Txt_serial.Focus()
                Exit Sub
            End If
            Btn_Agregar.PerformClick()
            DeseleccionarDenominacion()

        End If
    End Sub

    ''' <summary>
    ''' Enter in the currency list moves on to the amount box and is swallowed.
    ''' </summary>
    Private Sub ComboBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles ComboBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_Montous.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter moves on to the serial box and is swallowed.
    ''' </summary>
    Private Sub Cbo_denominacion_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_serial.Focus()
        End If
    End Sub

    ''' <summary>
    ''' F2, Escape and F6 press the accept, cancel and delete buttons. Alt letters pick a note of
    ''' the checked currency, just as the note buttons do.
    ''' </summary>
    Private Sub Frm_Efectivo2_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.F2
                Btn_Aceptar.PerformClick()

            Case Keys.Escape
                Btn_Cancelar.PerformClick()

            Case Keys.F6
                Btn_Eliminar.PerformClick()

            Case Else
                ' Alt+A, S, D, F, G, H and J pick the first to seventh note of the checked
                ' currency; for example, Alt+F gives 10 in dollars, 50 in euros and 10000 in
                ' pesos. Each branch clears the old choice, sets CodMoneda and ValorUsd, then asks
                ' for serials; with no currency checked, nothing happens.
                If e.Alt = True And e.KeyCode = Keys.A Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked = True Then
                        Btn_d1.Checked = True
                        CodMoneda = "USD"
                        ValorUsd = 1
                        SolicitaSerial()
                        Exit Sub
                    ElseIf Btn_EuroM.Checked = True Then
                        Btn_e5.Checked = True
                        CodMoneda = "EUR"
                        ValorUsd = 5
                        SolicitaSerial()
                        Exit Sub
                    ElseIf Btn_PesoM.Checked = True Then
                        Btn_p1000.Checked = True
                        CodMoneda = "COP"
                        ValorUsd = 1000
                        SolicitaSerial()
                        Exit Sub
                    End If


                ElseIf e.Alt = True And e.KeyCode = Keys.S Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked = True Then
                        Btn_d2.Checked = True
                        CodMoneda = "USD"
                        ValorUsd = 2
                        SolicitaSerial()
                        Exit Sub
                    ElseIf Btn_EuroM.Checked = True Then
                        Btn_e10.Checked = True
                        CodMoneda = "EUR"
                        ValorUsd = 10
                        SolicitaSerial()
                        Exit Sub
                    ElseIf Btn_PesoM.Checked = True Then
                        Btn_p2000.Checked = True
                        CodMoneda = "COP"
                        ValorUsd = 2000
                        SolicitaSerial()
                        Exit Sub
                    End If


                ElseIf e.Alt = True And e.KeyCode = Keys.D Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked = True Then
                        Btn_d5.Checked = True
                        CodMoneda = "USD"
                        ValorUsd = 5
                        SolicitaSerial()
                        Exit Sub
                    ElseIf Btn_EuroM.Checked = True Then
                        Btn_e20.Checked = True
                        CodMoneda = "EUR"
                        ValorUsd = 20
                        SolicitaSerial()
                        Exit Sub
                    ElseIf Btn_PesoM.Checked = True Then
                        Btn_p5000.Checked = True
                        CodMoneda = "COP"
                        ValorUsd = 5000
                        SolicitaSerial()
                        Exit Sub
                    End If


                ElseIf e.Alt = True And e.KeyCode = Keys.F Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked = True Then
                        Btn_d10.Checked = True
                        CodMoneda = "USD"
                        ValorUsd = 10
                        SolicitaSerial()
                        Exit Sub
                    ElseIf Btn_EuroM.Checked = True Then
                        Btn_e50.Checked = True
                        CodMoneda = "EUR"
                        ValorUsd = 50
                        SolicitaSerial()
                        Exit Sub
                    ElseIf Btn_PesoM.Checked = True Then
                        Btn_p10mil.Checked = True
                        CodMoneda = "COP"
                        ValorUsd = 10000
                        SolicitaSerial()
                        Exit Sub
                    End If


                ElseIf e.Alt = True And e.KeyCode = Keys.G Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked = True Then
                        Btn_d20.Checked = True
                        CodMoneda = "USD"
                        ValorUsd = 20
                        SolicitaSerial()
                        Exit Sub
                    ElseIf Btn_EuroM.Checked = True Then
                        Btn_e100.Checked = True
                        CodMoneda = "EUR"
                        ValorUsd = 100
                        SolicitaSerial()
                        Exit Sub
                    ElseIf Btn_PesoM.Checked = True Then
                        Btn_p20mil.Checked = True
                        CodMoneda = "COP"
                        ValorUsd = 20000
                        SolicitaSerial()
                        Exit Sub
                    End If


                ElseIf e.Alt = True And e.KeyCode = Keys.H Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked = True Then
                        Btn_d50.Checked = True
                        CodMoneda = "USD"
                        ValorUsd = 50
                        SolicitaSerial()
                        Exit Sub
                    ElseIf Btn_EuroM.Checked = True Then
                        Btn_e200.Checked = True
                        CodMoneda = "EUR"
                        ValorUsd = 200
                        SolicitaSerial()
                        Exit Sub
                    ElseIf Btn_PesoM.Checked = True Then
                        Btn_p50mil.Checked = True
                        CodMoneda = "COP"
                        ValorUsd = 50000
                        SolicitaSerial()
                        Exit Sub
                    End If


                ElseIf e.Alt = True And e.KeyCode = Keys.J Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked = True Then
                        Btn_d100.Checked = True
                        CodMoneda = "USD"
                        ValorUsd = 100
                        SolicitaSerial()
                        Exit Sub
                    ElseIf Btn_EuroM.Checked = True Then
                        Btn_e500.Checked = True
                        CodMoneda = "EUR"
                        ValorUsd = 500
                        SolicitaSerial()
                        Exit Sub
                    ElseIf Btn_PesoM.Checked = True Then
                        Btn_p100mil.Checked = True
                        CodMoneda = "COP"
                        ValorUsd = 100000
                        SolicitaSerial()
                        Exit Sub
                    End If


                ElseIf e.Alt = True And e.KeyCode = Keys.Q Then
                    DeseleccionarDenominacion()
                    If Btn_PesoM.Checked = True Then
                        Btn_p50.Checked = True
                        CodMoneda = "COP"
                        ValorUsd = 50
                        SolicitaSerial()
                        Exit Sub
                    End If


                ElseIf e.Alt = True And e.KeyCode = Keys.W Then
                    DeseleccionarDenominacion()
                    If Btn_PesoM.Checked = True Then
                        Btn_p100.Checked = True
                        CodMoneda = "COP"
                        ValorUsd = 100
                        SolicitaSerial()
                        Exit Sub
                    End If


                ElseIf e.Alt = True And e.KeyCode = Keys.E Then
                    DeseleccionarDenominacion()
                    If Btn_PesoM.Checked = True Then
                        Btn_p200.Checked = True
                        CodMoneda = "COP"
                        ValorUsd = 200
                        SolicitaSerial()
                        Exit Sub
                    End If


                ElseIf e.Alt = True And e.KeyCode = Keys.R Then
                    DeseleccionarDenominacion()
                    If Btn_PesoM.Checked = True Then
                        Btn_p500.Checked = True
                        CodMoneda = "COP"
                        ValorUsd = 500
                        SolicitaSerial()
                        Exit Sub
                    Else
                        Exit Sub
                    End If


                Else
                    ' Any other key is left alone.
                    Exit Sub
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Switching currency is allowed only while the grid is empty, so lines of different currencies
    ''' never mix in one payment.
    ''' </summary>
    Private Sub Btn_DolarM_Click(sender As Object, e As EventArgs) Handles Btn_DolarM.Click
        If Not Grd_Pagos2.RowCount > 0 Then
            Txt_tasa.Text = ConfigPOS.TasaCambio.TasaUsd
            Btn_EuroM.Checked = False
            Btn_DolarM.Checked = True
            Btn_PesoM.Checked = False
            ' Index 0 of ComboBox1 goes with dollars, as 1 goes with euros and 2 with pesos in the
            ' handlers below.
            ComboBox1.SelectedIndex = 0
            Formatopantalla()
            HabilitarDenomiacion("D")
            ' The dollar rate is written again after Formatopantalla and HabilitarDenomiacion, so
            ' the box ends up showing it whatever those calls do.
            Txt_tasa.Text = ConfigPOS.TasaCambio.TasaUsd
            Try
                Txt_Montous.Text = FormatNumber(CDec(0), 2)
            Catch
            End Try

            Txt_serial.Text = ""
            Dim Val As Decimal = CDec(Txt_Montous.Text)
            ' FormatNumber with -1 digits uses the regional default number of decimals. The zero
            ' is then shown in local format, with its text selected so typing overwrites it.
            Txt_Montous.Text = FormatNumber(Val, -1)
            Txt_Montous.Focus()
            Txt_Montous.SelectAll()
            ' The paid total restarts at zero, since the grid has no lines.
            txt_Pagado.Text = FormatNumber(0, 2)

        End If


    End Sub

    ''' <summary>
    ''' Same reset as for dollars, using list index 1, denomination set "E" and the euro rate from
    ''' ConfigPOS.
    ''' </summary>
    Private Sub Btn_EuroM_Click(sender As Object, e As EventArgs) Handles Btn_EuroM.Click
        If Not Grd_Pagos2.RowCount > 0 Then

            Btn_EuroM.Checked = True
            Btn_DolarM.Checked = False
            Btn_PesoM.Checked = False
            ComboBox1.SelectedIndex = 1
            Formatopantalla()
            HabilitarDenomiacion("E")
            Txt_tasa.Text = ConfigPOS.TasaCambio.TasaEuro
            Txt_Montous.Text = FormatNumber(0, 2)
            Txt_serial.Text = ""
            Dim Val As Decimal = CDec(Txt_Montous.Text)
            Txt_Montous.Text = FormatNumber(Val, -1)
            Txt_Montous.Focus()
            Txt_Montous.SelectAll()
            txt_Pagado.Text = FormatNumber(0, 2)

        End If


    End Sub

    ''' <summary>
    ''' Same reset as for dollars, using list index 2, denomination set "P" and the peso rate from
    ''' ConfigPOS.
    ''' </summary>
    Private Sub Btn_PesoM_Click(sender As Object, e As EventArgs) Handles Btn_PesoM.Click
        If Not Grd_Pagos2.RowCount > 0 Then
            Btn_PesoM.Checked = True
            Btn_EuroM.Checked = False
            Btn_DolarM.Checked = False
            ComboBox1.SelectedIndex = 2
            Formatopantalla()
            HabilitarDenomiacion("P")
            Txt_tasa.Text = ConfigPOS.TasaCambio.TasaPesos
            Txt_Montous.Text = FormatNumber(0, 2)
            Txt_serial.Text = ""
            Dim Val As Decimal = CDec(Txt_Montous.Text)
            Txt_Montous.Text = FormatNumber(Val, -1)
            Txt_Montous.Focus()
            Txt_Montous.SelectAll()
            txt_Pagado.Text = FormatNumber(0, 2)

        End If


    End Sub


    ''' <summary>
    ''' A note button does what its Alt shortcut in KeyDown does: it selects the note and asks for
    ''' its serials.
    ''' </summary>
    Private Sub Btn_Denominacion_Click(sender As Object, e As EventArgs) Handles Btn_d1.Click, Btn_d2.Click, Btn_d5.Click, Btn_d10.Click, Btn_d20.Click, Btn_d50.Click, Btn_d100.Click, Btn_e5.Click, Btn_e10.Click, Btn_e20.Click, Btn_e50.Click, Btn_e100.Click, Btn_e200.Click, Btn_e500.Click, Btn_p50.Click, Btn_p100.Click, Btn_p200.Click, Btn_p500.Click, Btn_p1000.Click, Btn_p2000.Click, Btn_p5000.Click, Btn_p10mil.Click, Btn_p20mil.Click, Btn_p50mil.Click, Btn_p100mil.Click
        ' Clearing first leaves only the clicked button checked.
        DeseleccionarDenominacion()
        ' sender is typed Object, so setting Checked is resolved at run time on whichever button
        ' was clicked.
        sender.Checked = True
        CodMoneda = MonedaDenominacion(sender)
        ValorUsd = ValorDenominacion(sender)
        SolicitaSerial()
    End Sub

    Private Sub Txt_Montous_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_Montous.KeyPress
        ' Each typed character goes through DecimalPointComa, while the KeyDown handler above
        ' deals with Enter.
        DecimalPointComa(sender, e)
    End Sub

    ''' <summary>
    ''' Focus given in Load does not take while the form is not yet shown, so it is given again once.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Stopping first makes the tick run only once.
        Timer1.Stop()
        Txt_Montous.Focus()
        Txt_Montous.SelectAll()
    End Sub

End Class
