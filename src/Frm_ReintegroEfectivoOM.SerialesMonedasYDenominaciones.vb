' Records the notes handed over for a reimbursement in dollars, euros or pesos. A currency button
' works only while the payment grid is empty: it converts the parent form's reimbursement amount
' into that currency and resets the to-pay, paid and remaining boxes, and DecimalesOM keeps the
' part of the amount that two-decimal formatting drops. Notes are then entered through their
' buttons or Alt shortcuts, which set ValorUsd and click Btn_Agregar, or an amount is typed and
' confirmed with Enter. Btn_Eliminar takes the selected note out of the LINE table of ReIntegroOM
' and subtracts its value from the paid total, and Existe tells whether a serial is already in
' that table.
Partial Public Class Frm_ReintegroEfectivoOM
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Eliminar_Click(sender As Object, e As EventArgs) Handles Btn_Eliminar.Click

        ' With nothing in the grid there is nothing to delete, so the totals are put back to their
        ' starting state: nothing paid and the full amount remaining.
        If Grd_Pagos2.Rows.Count = 0 Then
            FrmMensaje_SoloAceptar.Show("No existe información para eliminar", "Información de sistema")
            Me.txt_Pagado.Text = FormatNumber(0, 2)
            Me.txt_Restan.Text = Me.txt_aPagar.Text
            HabilitarFormaPago()
            Exit Sub
        End If
        Try

            ' CurrentRow is read inside the Try, so an exception here, such as having no current
            ' row, is caught below and shown as a message.
            Dim I As Integer = Grd_Pagos2.CurrentRow.Index
            ' Select() with no filter returns only the rows that are not deleted. Counting down
            ' from that total gives each live row its position among the live rows, which is the
            ' index the grid shows for it.
            Dim Pos As Integer = ReIntegroOM.Tables("LINE").Select().Length
            ' Rows already marked Deleted are skipped because reading their fields throws. A row
            ' is removed only when its Ncobro matches the selected grid row and its position among
            ' the rows not deleted equals that grid row's index.
            For II = ReIntegroOM.Tables("LINE").Rows.Count - 1 To 0 Step -1
                If Not (ReIntegroOM.Tables("LINE").Rows(II).RowState = DataRowState.Deleted) Then
                    Pos -= 1
                    If ReIntegroOM.Tables("LINE").Rows(II).Item("Ncobro") = Grd_Pagos2.CurrentRow.Cells("Ncobro").Value Then
                        If Pos = I Then
                            ' The paid total goes down by the removed note's Denominacion, and the
                            ' remaining amount is worked out again from the new paid total, so the
                            ' two boxes stay consistent.
                            Me.txt_Pagado.Text = FormatNumber(Me.txt_Pagado.Text - ReIntegroOM.Tables("LINE").Rows(II).Item("Denominacion"), 2)
                            Me.txt_Restan.Text = FormatNumber(Me.txt_aPagar.Text - Me.txt_Pagado.Text, 2)
                            ' Delete() only marks the row Deleted. Existe and this loop both skip
                            ' such rows, so the serial can be entered again.
                            ReIntegroOM.Tables("LINE").Rows(II).Delete()
                            Exit For
                        End If
                    End If
                End If

                Me.Txt_Montous.Text = FormatNumber(0, 2)
                Me.Txt_serial.Text = ""
            Next
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(Err.Description, "Información de sistema")
        End Try

        ' This runs once the deletion is done. If the grid is now empty, the payment-method and
        ' button choices are enabled again and the totals are reset.
        If Grd_Pagos2.Rows.Count = 0 Then
            Me.txt_Pagado.Text = FormatNumber(0, 2)
            Me.txt_Restan.Text = Me.txt_aPagar.Text
            HabilitarFormaPago()
            HabilitarBotonera()
        End If
    End Sub

    ''' <summary>
    ''' Enter commits the typed amount to the paid total. Both checks must pass first, and if either
    ''' fails, nothing changes.
    ''' </summary>
    Private Sub Txt_Montous_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Montous.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            If CDec(Txt_Montous.Text) > CDec(Me.txt_aPagar.Text) Then
                FrmMensaje_SoloAceptar.Show("El monto a pagar no puede ser mayor que el total", "Información de sistema")
                Exit Sub
            End If
            ' Worked case: to pay 100, already paid 60, typed 50 gives 110, which is over 100, so
            ' the entry is rejected even though 50 alone passed the first check.
            If (CDec(Me.txt_Pagado.Text) + CDec(Me.Txt_Montous.Text)) > CDec(Me.txt_aPagar.Text) Then
                FrmMensaje_SoloAceptar.Show("El monto a pagar no puede ser mayor que el total", "Información de sistema")
                Exit Sub
            End If
            ' Marking Enter as handled stops any further default handling of that key once the
            ' amount is accepted.
            e.Handled = True
            'cargo los pagos efectuados
            Me.txt_Pagado.Text = FormatNumber(CDec(Me.Txt_Montous.Text) + CDec(Me.txt_Pagado.Text), 2)
            Me.Txt_Montous.Text = FormatNumber(0, 2)
            ' This uses CStr rather than FormatNumber, so the remaining amount shows as a plain
            ' decimal string with no thousands grouping.
            Me.txt_Restan.Text = CStr(CDec(Me.txt_aPagar.Text) - CDec(Me.txt_Pagado.Text))
        End If

    End Sub
    ''' <summary>
    ''' Returns False when the table is empty or when the only rows with this serial have been
    ''' marked Deleted.
    ''' </summary>
    Function Existe(SERIAL As String) As Boolean
        For II = 0 To ReIntegroOM.Tables("LINE").Rows.Count - 1
            ' Returns True on the first row not deleted whose SERIAL matches.
            If ReIntegroOM.Tables("LINE").Rows(II).RowState <> DataRowState.Deleted AndAlso ReIntegroOM.Tables("LINE").Rows(II).Item("SERIAL") = SERIAL Then Return (True)
        Next
        Return (False)
    End Function
    ''' <summary>
    ''' Whatever path closes this form, the parent form's Btn_EfectivoOM toggle is unchecked.
    ''' </summary>
    Private Sub Frm_ReintegroEfectivoOM_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        Frm_Reintegro.Btn_EfectivoOM.Checked = False
        Me.Close()

    End Sub

    Private Sub Txt_serial_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_serial.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter in the serial box adds the note. The selection is cleared afterwards, so the
            ' next note must be chosen again.
            Btn_Agregar.PerformClick()
            DeseleccionarDenominacion()

        End If
    End Sub

    Private Sub ComboBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles ComboBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Handling Enter keeps the combo from acting on it, and focus moves on to the amount
            ' box.
            e.Handled = True
            Me.Txt_Montous.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Function keys stand in for the main buttons. In the Alt shortcuts, A, S, D, F, G, H and J
    ''' choose the seven notes of the checked currency from lowest to highest: dollars 1 to 100,
    ''' euros 5 to 500, pesos 1000 to 100000.
    ''' </summary>
    Private Sub Frm_ReintegroEfectivoOM_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.F2
                Me.Btn_Aceptar.PerformClick()
            Case Keys.Escape
                Me.Btn_Cancelar.PerformClick()
            Case Keys.F5
                Me.Btn_Agregar.PerformClick()
            Case Keys.F6
                Me.Btn_Eliminar.PerformClick()

            Case Else
                'DOLARES :
                If e.Alt And e.KeyCode = Keys.A Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked Then
                        Btn_d1.Checked = True

                        Me.Txt_serial.Focus()
                        ' ValorUsd is set and the serial box gets focus before Btn_Agregar is
                        ' clicked.
                        ValorUsd = 1
                        Me.Btn_Agregar.PerformClick()

                    ElseIf Btn_EuroM.Checked Then
                        Btn_e5.Checked = True

                        Me.Txt_serial.Focus()
                        ValorUsd = 5
                        Me.Btn_Agregar.PerformClick()

                    ElseIf Btn_PesoM.Checked Then
                        Btn_p1000.Checked = True

                        Me.Txt_serial.Focus()
                        ValorUsd = 1000
                        Me.Btn_Agregar.PerformClick()

                    End If

                    ' Exit Sub stops the later Alt tests from running for the same key.
                    Exit Sub
                End If

                If e.Alt And e.KeyCode = Keys.S Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked Then
                        Btn_d2.Checked = True

                        Me.Txt_serial.Focus()
                        ValorUsd = 2
                        Me.Btn_Agregar.PerformClick()

                    ElseIf Btn_EuroM.Checked Then
                        Btn_e10.Checked = True

                        Me.Txt_serial.Focus()
                        ValorUsd = 10
                        Me.Btn_Agregar.PerformClick()

                    ElseIf Btn_PesoM.Checked Then
                        Btn_p2000.Checked = True

                        Me.Txt_serial.Focus()
                        ValorUsd = 2000
                        Me.Btn_Agregar.PerformClick()

                    End If

                    Exit Sub
                End If

                If e.Alt And e.KeyCode = Keys.D Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked Then
                        Btn_d5.Checked = True

                        Me.Txt_serial.Focus()
                        ValorUsd = 5
                        Me.Btn_Agregar.PerformClick()

                    ElseIf Btn_EuroM.Checked Then
                        Btn_e20.Checked = True

                        Me.Txt_serial.Focus()
                        ValorUsd = 20
                        Me.Btn_Agregar.PerformClick()

                    ElseIf Btn_PesoM.Checked Then
                        Btn_p5000.Checked = True

                        Me.Txt_serial.Focus()
                        ValorUsd = 5000
                        Me.Btn_Agregar.PerformClick()

                    End If

                    Exit Sub
                End If

                If e.Alt And e.KeyCode = Keys.F Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked Then
                        Btn_d10.Checked = True

                        Me.Txt_serial.Focus()
                        ValorUsd = 10
                        Me.Btn_Agregar.PerformClick()

                    ElseIf Btn_EuroM.Checked Then
                        Btn_e50.Checked = True

                        Me.Txt_serial.Focus()
                        ValorUsd = 50
                        Me.Btn_Agregar.PerformClick()

                    ElseIf Btn_PesoM.Checked Then
                        Btn_p10mil.Checked = True

                        Me.Txt_serial.Focus()
                        ValorUsd = 10000
                        Me.Btn_Agregar.PerformClick()

                    End If

                    Exit Sub
                End If

                If e.Alt And e.KeyCode = Keys.G Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked Then
                        Btn_d20.Checked = True

                        Me.Txt_serial.Focus()
                        ValorUsd = 20
                        Me.Btn_Agregar.PerformClick()

                    ElseIf Btn_EuroM.Checked Then
                        Btn_e100.Checked = True

                        Me.Txt_serial.Focus()
                        ValorUsd = 100
                        Me.Btn_Agregar.PerformClick()

                    ElseIf Btn_PesoM.Checked Then
                        Btn_p20mil.Checked = True

                        Me.Txt_serial.Focus()
                        ValorUsd = 20000
                        Me.Btn_Agregar.PerformClick()

                    End If

                    Exit Sub
                End If
                If e.Alt And e.KeyCode = Keys.H Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked Then
                        Btn_d50.Checked = True

                        Me.Txt_serial.Focus()
                        ValorUsd = 50
                        Me.Btn_Agregar.PerformClick()

                    ElseIf Btn_EuroM.Checked Then
                        Btn_e200.Checked = True

                        Me.Txt_serial.Focus()
                        ValorUsd = 200
                        Me.Btn_Agregar.PerformClick()

                    ElseIf Btn_PesoM.Checked Then
                        Btn_p50mil.Checked = True

                        Me.Txt_serial.Focus()
                        ValorUsd = 50000
                        Me.Btn_Agregar.PerformClick()

                    End If

                    Exit Sub
                End If
                If e.Alt And e.KeyCode = Keys.J Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked Then
                        Btn_d100.Checked = True

                        Me.Txt_serial.Focus()
                        ValorUsd = 100
                        Me.Btn_Agregar.PerformClick()

                    ElseIf Btn_EuroM.Checked Then
                        Btn_e500.Checked = True

                        Me.Txt_serial.Focus()
                        ValorUsd = 500
                        Me.Btn_Agregar.PerformClick()

                    ElseIf Btn_PesoM.Checked Then
                        Btn_p100mil.Checked = True

                        Me.Txt_serial.Focus()
                        ValorUsd = 100000
                        Me.Btn_Agregar.PerformClick()

                    End If

                    Exit Sub
                End If

                'pesos
                If e.Alt And e.KeyCode = Keys.Q Then
                    DeseleccionarDenominacion()
                    If Btn_PesoM.Checked Then
                        Btn_p100mil.Checked = True

                        Me.Txt_serial.Focus()
                        ValorUsd = 50
                        Me.Btn_Agregar.PerformClick()
                    End If
                    Exit Sub
                End If

                'pesos
                If e.Alt And e.KeyCode = Keys.W Then
                    DeseleccionarDenominacion()
                    If Btn_PesoM.Checked Then
                        Btn_p100mil.Checked = True

                        Me.Txt_serial.Focus()
                        ValorUsd = 100
                        Me.Btn_Agregar.PerformClick()
                    End If
                    Exit Sub
                End If

                'pesos
                If e.Alt And e.KeyCode = Keys.E Then
                    DeseleccionarDenominacion()
                    If Btn_PesoM.Checked Then
                        Btn_p100mil.Checked = True

                        Me.Txt_serial.Focus()
                        ValorUsd = 200
                        Me.Btn_Agregar.PerformClick()
                    End If
                    Exit Sub
                End If

                'pesos
                If e.Alt And e.KeyCode = Keys.R Then
                    DeseleccionarDenominacion()
                    If Btn_PesoM.Checked Then
                        Btn_p100mil.Checked = True

                        Me.Txt_serial.Focus()
                        ValorUsd = 500
                        Me.Btn_Agregar.PerformClick()
                    End If
                    Exit Sub
                End If

        End Select
    End Sub

    Private Sub Btn_DolarM_Click(sender As Object, e As EventArgs) Handles Btn_DolarM.Click

        ' Once a note is in the grid the currency is locked, because the totals below are worked
        ' out again from scratch.
        If Grd_Pagos2.RowCount > 0 Then
            Exit Sub
        Else
            Btn_EuroM.Checked = False
            Btn_DolarM.Checked = True
            Btn_PesoM.Checked = False
            ComboBox1.SelectedIndex = 0
            FormatoPantalla()
            HabilitarDenomiacion("D")

            Try
                ' Worked case: a reimbursement of 365 at a rate of 36.5 gives 10. If the parent
                ' form shows 8.00 remaining in dollars, that 8.00 is used in its place.
                montousc = Frm_Reintegro.MontoReintegro / Frm_Reintegro.TasaCambioUSD_ReInt
                montousc = Picardecimales(montousc, 2)
                If montousc <> CDec(Frm_Reintegro.Txt_RestanUSD.Text) Then
                    montousc = CDec(Frm_Reintegro.Txt_RestanUSD.Text)

                End If
                ' Any exception in this block is swallowed. Txt_Montous then keeps its previous
                ' text, and montousc keeps whatever value it last held.
                Me.Txt_Montous.Text = FormatNumber(montousc, 2)
            Catch
            End Try

            ' FormatNumber returns text, which is converted back for the subtraction. If the value
            ' was rounded down, the difference is positive and is kept as it is: 10.124 gives
            ' 0.004. A negative result means formatting rounded up, for example 10.126 becomes
            ' 10.13.
            DecimalesOM = (montousc - FormatNumber(montousc, 2))
            If DecimalesOM < 0 Then
                ' The amount is read in invariant form, with "." as the decimal separator. The
                ' digits after the point are taken, and any past the second are put after "0.00".
                ' For "10.126" that gives 0.006.
                Dim CompletoString = Convert.ToString(montousc, Globalization.CultureInfo.InvariantCulture)
                CompletoString = Replace(CompletoString, ",", "")
                CompletoString = Trim(CompletoString)
                Dim Result As String
                Dim decimales As String
                Dim strings() As String = CompletoString.Split(".")
                Result = strings(0)
                ' A negative difference only occurs when there are more than two decimal digits,
                ' so the split always finds a fractional part and Substring(2) has characters to
                ' take.
                decimales = strings(1)

                DecimalesOM = Decimal.Parse("0.00" + decimales.Substring(2), Globalization.CultureInfo.InvariantCulture)
            End If
            Me.Txt_serial.Text = ""

            ' To pay, remaining and amount all start at the converted value, and paid starts at
            ' zero. FormatNumber with -1 uses the regional setting for the number of decimal
            ' places.
            Cbo_denominacion.SelectedIndex = 0
            Dim valor As Decimal = CDec(Txt_Montous.Text)
            Me.txt_aPagar.Text = FormatNumber(valor, -1)
            Me.txt_Restan.Text = FormatNumber(CDec(txt_aPagar.Text), -1)
            Me.Txt_Montous.Text = FormatNumber(valor, -1)
            Me.Txt_Montous.Focus()
            Me.Txt_Montous.SelectAll()
            Me.txt_Pagado.Text = FormatNumber(0, 2)
        End If
    End Sub

    Private Sub Btn_EuroM_Click(sender As Object, e As EventArgs) Handles Btn_EuroM.Click

        If Grd_Pagos2.RowCount > 0 Then
            Exit Sub
        Else
            Btn_EuroM.Checked = True
            Btn_DolarM.Checked = False
            Btn_PesoM.Checked = False
            ComboBox1.SelectedIndex = 1
            FormatoPantalla()
            HabilitarDenomiacion("E")

            Try
                ' The euro amount is the reimbursement divided by the euro rate. Unlike dollars,
                ' it is not checked against a remaining amount on the parent form.
                montousc = Frm_Reintegro.MontoReintegro / Frm_Reintegro.TasaCambioEUR_ReInt
                montousc = Picardecimales(montousc, 2)
                Me.Txt_Montous.Text = CStr(montousc)
            Catch
                ' On an exception, the box gets whatever montousc held at that moment. That may be
                ' the unrounded quotient or a value from an earlier currency choice.
                Me.Txt_Montous.Text = CStr(montousc)
            End Try

            DecimalesOM = (montousc - FormatNumber(montousc, 2))
            If DecimalesOM < 0 Then
                ' Same invariant parsing as for dollars: "12.345" gives DecimalesOM 0.005.
                Dim Completo = Convert.ToString(montousc, Globalization.CultureInfo.InvariantCulture)
                Completo = Replace(Completo, ",", "")
                Completo = Trim(Completo)
                Dim decimales As String
                Dim strings() As String = Completo.Split(".")
                decimales = strings(1)
                DecimalesOM = Decimal.Parse("0.00" + decimales.Substring(2), Globalization.CultureInfo.InvariantCulture)
            End If
            Me.Txt_serial.Text = ""
            Cbo_denominacion.SelectedIndex = 1
            Dim valor As Decimal = CDec(Txt_Montous.Text)
            Me.txt_aPagar.Text = FormatNumber(valor, -1)
            Me.txt_Restan.Text = FormatNumber(CDec(txt_aPagar.Text), -1)
            Me.Txt_Montous.Text = FormatNumber(valor, -1)
            Me.Txt_Montous.Focus()
            Me.Txt_Montous.SelectAll()
            Me.txt_Pagado.Text = FormatNumber(0, 2)
        End If
    End Sub

    Private Sub Btn_PesoM_Click(sender As Object, e As EventArgs) Handles Btn_PesoM.Click

        If Grd_Pagos2.RowCount > 0 Then
            Exit Sub
        Else
            Btn_PesoM.Checked = True
            Btn_EuroM.Checked = False
            Btn_DolarM.Checked = False
            ComboBox1.SelectedIndex = 2
            FormatoPantalla()
            HabilitarDenomiacion("P")

            Try
                ' Pesos are reached by way of dollars. Worked case: 365 at a peso rate of 4000 and
                ' a dollar rate of 36.5 gives 365 × (4000 / 36.5) = 40000.
                montousc = Frm_Reintegro.MontoReintegro * (Frm_Reintegro.TasaCambioCOP_ReInt / Frm_Reintegro.TasaCambioUSD_ReInt)
                montousc = Picardecimales(montousc, 2)

                Me.Txt_Montous.Text = CStr(montousc)
            Catch
                Me.Txt_Montous.Text = CStr(montousc)
            End Try

            ' The same handling of dropped decimals is used as for dollars and euros.
            DecimalesOM = (montousc - FormatNumber(montousc, 2))
            If DecimalesOM < 0 Then
                Dim Result2 As String
                Dim decimales2 As String
                Dim Completo = Convert.ToString(montousc, Globalization.CultureInfo.InvariantCulture)
                Completo = Replace(Completo, ",", "")
                Completo = Trim(Completo)
                Dim Result As String
                Dim decimales As String
                Dim strings() As String = Completo.Split(".")
                Result = strings(0)
                decimales = strings(1)
                Result2 = strings(0)
                decimales2 = strings(1)
                ' Result, decimales and Result2 are filled but never read. Only the digits of
                ' decimales2 past the second are used.
                DecimalesOM = Decimal.Parse("0.00" + decimales2.Substring(2), Globalization.CultureInfo.InvariantCulture)
            End If
            Me.Txt_serial.Text = ""
            ' Each currency button sets both combos to the same index: 0 for dollars, 1 for euros,
            ' 2 for pesos.
            Cbo_denominacion.SelectedIndex = 2
            Dim valor As Decimal = CDec(Txt_Montous.Text)
            Me.txt_aPagar.Text = FormatNumber(valor, -1)
            Me.txt_Restan.Text = FormatNumber(CDec(txt_aPagar.Text), -1)
            Me.Txt_Montous.Text = FormatNumber(valor, -1)
            Me.Txt_Montous.Focus()
            Me.Txt_Montous.SelectAll()
            Me.txt_Pagado.Text = FormatNumber(0, 2)
        End If
    End Sub



    ''' <summary>
    ''' A note button does what its Alt shortcut in KeyDown does: it selects the note and adds it.
    ''' </summary>
    Private Sub Btn_Denominacion_Click(sender As Object, e As EventArgs) Handles Btn_d1.Click, Btn_d2.Click, Btn_d5.Click, Btn_d10.Click, Btn_d20.Click, Btn_d50.Click, Btn_d100.Click, Btn_e5.Click, Btn_e10.Click, Btn_e20.Click, Btn_e50.Click, Btn_e100.Click, Btn_e200.Click, Btn_e500.Click, Btn_p50.Click, Btn_p100.Click, Btn_p200.Click, Btn_p500.Click, Btn_p1000.Click, Btn_p2000.Click, Btn_p5000.Click, Btn_p10mil.Click, Btn_p20mil.Click, Btn_p50mil.Click, Btn_p100mil.Click
        DeseleccionarDenominacion()
        ' sender is late bound here, so each control listed in Handles must have a Checked
        ' property.
        sender.Checked = True
        Txt_serial.Focus()
        ' ValorDenominacion works out the value from the clicked control. It is set before
        ' Btn_Agregar is clicked, the same order the Alt shortcuts follow.
        ValorUsd = ValorDenominacion(sender)
        Btn_Agregar.PerformClick()
    End Sub

    ''' <summary>
    ''' Focus given in Load does not take while the form is not yet shown, so it is given again once.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The timer is stopped before anything else, so the focus is set only on the first tick.
        Timer1.Stop()
        Txt_Montous.Focus()
        ' Selecting all the text means the first thing typed replaces the pre-filled amount
        ' instead of being added to it.
        Txt_Montous.SelectAll()
    End Sub

End Class
