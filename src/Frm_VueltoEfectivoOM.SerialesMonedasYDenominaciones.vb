' Records the notes handed back as change in dollars, euros or pesos for one sale, each with its
' serial, as rows of the VueltosOM "LINE" table shown in Grd_Pagos2. A currency button converts
' Frm_Vueltos.MontoVuelto into that currency, writes it to txt_aPagar and keeps the fraction past
' the cent in DecimalesOM. Picking a note, by button or Alt shortcut, sets ValorUsd and runs
' Btn_Agregar, which checks the note against what is left, adds a row and raises txt_Pagado;
' Btn_Eliminar takes a row back out. Every handler reads and rewrites the shared totals
' txt_aPagar, txt_Pagado and txt_Restan. The currency buttons do nothing once the grid has rows,
' so the currency is fixed after the first note.
Partial Public Class Frm_VueltoEfectivoOM
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Agregar_Click(sender As Object, e As EventArgs) Handles Btn_Agregar.Click

        Try
            ' ValorUsd is the value of the chosen note in the active currency, not always dollars;
            ' 0 means no note has been picked.
            If ValorUsd = 0 Then
                Call FrmMensaje_SoloAceptar.Show("Debe seleccionar una demoninación", "Información del Sistema")
                Exit Sub
            End If
            ' Two checks: a single note larger than the whole change, then a note that would push
            ' the running total past it. For example, with 20.00 owed and 15.00 already listed, a
            ' 10 is refused and a 5 is accepted.
            If ValorUsd > CDec(txt_aPagar.Text) Then
                Call FrmMensaje_SoloAceptar.Show("El monto a pagar no puede ser mayor que el total", "Información de sistema")
                Exit Sub
            ElseIf CDec(txt_Pagado.Text) + ValorUsd > CDec(txt_aPagar.Text) Then
                Call FrmMensaje_SoloAceptar.Show("El monto a pagar no puede ser mayor que el total", "Información de sistema")
                Exit Sub
            End If

            ' Once a note is accepted, only the active currency's button stays enabled. If no
            ' currency is checked, the method leaves without adding a row or showing a message.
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

            Dim IDPagoOM As Integer = 0
            ' The row for the currency named in Cbo_denominacion supplies the payment id. When
            ' there is no match, the id comes from Frm_Vueltos instead.
            Dim dr() As DataRow = DenominacionEfectivoVueltosOM.Tables("LINE").Select(String.Format("TipoMoneda='{0}'", Me.Cbo_denominacion.Text))

            If dr.Length > 0 Then
                IDPagoOM = dr.First().Item("IDPagoOM")
            Else
                IDPagoOM = Frm_Vueltos.IDPagoOM
            End If

            ' The values are positional, so their order must match the column order of the "LINE"
            ' table. Btn_Eliminar later subtracts the row's Denominacion column from txt_Pagado to
            ' undo the sum made below.
            VueltosOM.Tables("LINE").Rows.Add(Frm_Pago.NroCobro, Frm_Main.Lbl_NroFactura.Text, Today.Date, ValorUsd, Me.txt_serial.Text, EVSAZA.ConfigCaja.CodCaja, "", Me.Txt_Montous.Text, Me.Cbo_denominacion.Text, "VUELTO", IDPagoOM)
        Catch ex As Exception
            ' Any conversion or table error is shown to the user, and the method returns before
            ' the totals change.
            Call FrmMensaje_SoloAceptar.Show(ex.Message, "Información de sistema")
            Exit Sub
        End Try

        ' This is reached only when the Try block added a row, so txt_Pagado always matches the
        ' rows just added.
        Me.txt_Pagado.Text = FormatNumber((ValorUsd) + CDec(Me.txt_Pagado.Text), 2)
        Me.txt_Restan.Text = CDec(Me.txt_aPagar.Text) - CDec(Me.txt_Pagado.Text)

        ' When the full change is covered, the note buttons are disabled, but Eliminar stays
        ' enabled so a wrong note can still be removed.
        If CDec(Me.txt_aPagar.Text) = CDec(Me.txt_Pagado.Text) Then
            deshabilitarBotonera()
            Me.Btn_Eliminar.Enabled = True
        End If

        Me.txt_serial.Focus()
        ' Only the dollar note buttons are unchecked here.
        Me.Btn_d1.Checked = False
        Me.Btn_d2.Checked = False
        Me.Btn_d5.Checked = False
        Me.Btn_d10.Checked = False
        Me.Btn_d20.Checked = False
        Me.Btn_d50.Checked = False
        Me.Btn_d100.Checked = False
    End Sub

    ''' <summary>
    ''' Clears the serial and the currency selection, then returns focus to the currency combo.
    ''' </summary>
    Private Sub LimpiarControles()
        Me.txt_serial.Text = ""
        Me.Cbo_denominacion.SelectedIndex = -1
        Me.Cbo_denominacion.Focus()
    End Sub

    Private Sub Btn_Eliminar_Click(sender As Object, e As EventArgs) Handles Btn_Eliminar.Click
        ' With an empty grid there is nothing to remove, so the totals go back to their starting
        ' state: nothing paid and the full amount remaining.
        If Grd_Pagos2.Rows.Count = 0 Then
            Call FrmMensaje_SoloAceptar.Show("No existe información para eliminar", "Información de sistema")
            Me.txt_Pagado.Text = FormatNumber(0, 2)
            Me.txt_Restan.Text = Me.txt_aPagar.Text
            HabilitarFormaPago()
            Exit Sub
        End If

        Try
            Dim Linea As Integer = Grd_Pagos2.CurrentRow.Index

            ' Scans backwards and skips rows already marked Deleted. A row is removed only if it
            ' has the grid's current Ncobro and its table index equals the grid's current row
            ' index. Every row added by Btn_Agregar has the same Frm_Pago.NroCobro, so in practice
            ' the index picks the row.
            For L = (VueltosOM.Tables("LINE").Rows.Count - 1) To 0 Step -1
                If VueltosOM.Tables("LINE").Rows(L).RowState <> DataRowState.Deleted Then
                    If VueltosOM.Tables("LINE").Rows(L).Item("Ncobro") = Grd_Pagos2.CurrentRow.Cells("Ncobro").Value Then
                        If L = Linea Then
                            ' Reverses the sum made in Btn_Agregar. For example, 15.00 paid minus
                            ' a 5 note gives 10.00, and txt_Restan is recomputed from it.
                            Me.txt_Pagado.Text = FormatNumber(Me.txt_Pagado.Text - VueltosOM.Tables("LINE").Rows(L).Item("Denominacion"), 2)
                            Me.txt_Restan.Text = FormatNumber(CDbl(Me.txt_aPagar.Text) - CDbl(Me.txt_Pagado.Text), 2)
                            VueltosOM.Tables("LINE").Rows(L).Delete()
                            Exit For
                        End If
                    End If
                End If
                ' Runs on each pass before the match; on the matching pass, Exit For skips it.
                Me.Txt_Montous.Text = FormatNumber(0, 2)
                Me.txt_serial.Text = ""
            Next
        Catch
            Call FrmMensaje_SoloAceptar.Show(Err.Description(), "Información de sistema")
        End Try

        ' Once the last row is gone, the form returns to its starting totals and its buttons are
        ' enabled again, undoing the lock Btn_Agregar set.
        If Grd_Pagos2.Rows.Count = 0 Then
            Me.txt_Pagado.Text = FormatNumber(0, 2)
            Me.txt_Restan.Text = Me.txt_aPagar.Text
            HabilitarFormaPago()
            HabilitarBotonera()
        End If

    End Sub

    Private Sub Txt_Montous_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Montous.KeyDown
        Call SoloNum(sender, e)
        ' Enter adds a typed amount straight to txt_Pagado without adding a row to VueltosOM, with
        ' the same two over-total checks Btn_Agregar uses.
        If e.KeyCode = Keys.Enter Then


            If CDec(Me.Txt_Montous.Text) > CDec(txt_aPagar.Text) Then
                Call FrmMensaje_SoloAceptar.Show("El monto a pagar no puede ser mayor que el total", "Información de sistema")
                Exit Sub
            ElseIf (CDec(Me.txt_Pagado.Text) + CDec(Me.Txt_Montous.Text)) > CDec(txt_aPagar.Text) Then
                Call FrmMensaje_SoloAceptar.Show("El monto a pagar no puede ser mayor que el total", "Información de sistema")
                Exit Sub
            End If

            ' Handled is set only after both checks pass. A rejected Enter returns early and is
            ' left unhandled.
            e.Handled = True
            Me.Cbo_denominacion.Focus()
            ' For example, with 20.00 owed, 5.00 paid and 10 typed: paid becomes 15.00, the typed
            ' box is reset to 0.00, and 5 remains.
            Me.txt_Pagado.Text = FormatNumber((CDec(Me.Txt_Montous.Text) + CDec(Me.txt_Pagado.Text)), 2)
            Me.Txt_Montous.Text = FormatNumber(0, 2)
            Me.txt_Restan.Text = CDec(Me.txt_aPagar.Text) - CDec(Me.txt_Pagado.Text)
        End If

    End Sub

    ''' <summary>
    ''' Linear scan of the "LINE" table by serial. It returns True at the first match and False for
    ''' an empty table.
    ''' </summary>
    Public Function Existe(SERIAL As String) As Boolean
        For Z As Integer = 0 To VueltosOM.Tables("LINE").Rows.Count - 1
            If VueltosOM.Tables("LINE").Rows(Z).Item("SERIAL") = SERIAL Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub Frm_VueltoEfectivoOM_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

        ' Unchecks the toggle on Frm_Pago that opened this window, so that button reflects that
        ' the window is closed.
        Frm_Pago.Btn_EfectivoOM.Checked = False
        Me.Close()
    End Sub

    Private Sub Txt_serial_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_serial.KeyDown
        ' Enter in the serial box adds the currently chosen note (ValorUsd) with the typed serial,
        ' then clears the note selection. If ValorUsd is 0, Btn_Agregar only shows its message.
        If e.KeyCode = Keys.Enter Then
            Btn_Agregar.PerformClick()
            DeseleccionarDenominacion()
        End If
    End Sub

    Private Sub Frm_VueltoEfectivoOM_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' These form-level keys reach this handler before the focused control's own handlers only
        ' when the form's KeyPreview is on.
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
                ' In e.Alt And e.KeyCode = Keys.A, the comparison binds tighter than And, so the
                ' test means Alt is held and the key is A. Alt+A through Alt+J pick the active
                ' currency's seven notes from smallest to largest: dollars 1 to 100, euros 5 to
                ' 500, pesos 1000 to 100000.
                If e.Alt And e.KeyCode = Keys.A Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked Then
                        Btn_d1.Checked = True
                        Me.txt_serial.Focus()
                        ValorUsd = 1
                        Btn_Agregar.PerformClick()
                    ElseIf Btn_EuroM.Checked Then
                        Btn_e5.Checked = True
                        Me.txt_serial.Focus()
                        ValorUsd = 5
                        Btn_Agregar.PerformClick()
                    ElseIf Btn_PesoM.Checked Then
                        Btn_p1000.Checked = True
                        Me.txt_serial.Focus()
                        ValorUsd = 1000
                        Btn_Agregar.PerformClick()
                    End If
                ElseIf e.Alt And e.KeyCode = Keys.S Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked = True Then
                        Btn_d2.Checked = True
                        Me.txt_serial.Focus()
                        ValorUsd = 2
                        Btn_Agregar.PerformClick()
                    ElseIf Btn_EuroM.Checked = True Then
                        Btn_e10.Checked = True
                        Me.txt_serial.Focus()
                        ValorUsd = 10
                        Btn_Agregar.PerformClick()
                    ElseIf Btn_PesoM.Checked = True Then
                        Btn_p2000.Checked = True
                        Me.txt_serial.Focus()
                        ValorUsd = 2000
                        Btn_Agregar.PerformClick()
                    End If

                ElseIf e.Alt And e.KeyCode = Keys.D Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked Then
                        Btn_d5.Checked = True
                        Me.txt_serial.Focus()
                        ValorUsd = 5
                        Btn_Agregar.PerformClick()
                    ElseIf Btn_EuroM.Checked Then
                        Btn_e20.Checked = True
                        Me.txt_serial.Focus()
                        ValorUsd = 20
                        Btn_Agregar.PerformClick()
                    ElseIf Btn_PesoM.Checked Then
                        Btn_p5000.Checked = True
                        Me.txt_serial.Focus()
                        ValorUsd = 5000
                        Btn_Agregar.PerformClick()
                    End If

                ElseIf e.Alt And e.KeyCode = Keys.F Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked Then
                        Btn_d10.Checked = True
                        Me.txt_serial.Focus()
                        ValorUsd = 10
                        Btn_Agregar.PerformClick()
                    ElseIf Btn_EuroM.Checked Then
                        Btn_e50.Checked = True
                        Me.txt_serial.Focus()
                        ValorUsd = 50
                        Btn_Agregar.PerformClick()
                    ElseIf Btn_PesoM.Checked Then
                        Btn_p10mil.Checked = True
                        Me.txt_serial.Focus()
                        ValorUsd = 10000
                        Btn_Agregar.PerformClick()
                    End If

                ElseIf e.Alt And e.KeyCode = Keys.G Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked Then
                        Btn_d20.Checked = True
                        Me.txt_serial.Focus()
                        ValorUsd = 20
                        Btn_Agregar.PerformClick()
                    ElseIf Btn_EuroM.Checked Then
                        Btn_e100.Checked = True
                        Me.txt_serial.Focus()
                        ValorUsd = 100
                        Btn_Agregar.PerformClick()
                    ElseIf Btn_PesoM.Checked Then
                        Btn_p20mil.Checked = True
                        Me.txt_serial.Focus()
                        ValorUsd = 20000
                        Btn_Agregar.PerformClick()
                    End If

                ElseIf e.Alt And e.KeyCode = Keys.H Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked Then
                        Btn_d50.Checked = True
                        Me.txt_serial.Focus()
                        ValorUsd = 50
                        Btn_Agregar.PerformClick()
                    ElseIf Btn_EuroM.Checked Then
                        Btn_e200.Checked = True
                        Me.txt_serial.Focus()
                        ValorUsd = 200
                        Btn_Agregar.PerformClick()
                    ElseIf Btn_PesoM.Checked Then
                        Btn_p50mil.Checked = True
                        Me.txt_serial.Focus()
                        ValorUsd = 50000
                        Btn_Agregar.PerformClick()
                    End If

                ElseIf e.Alt And e.KeyCode = Keys.J Then
                    DeseleccionarDenominacion()
                    If Btn_DolarM.Checked Then
                        Btn_d100.Checked = True
                        Me.txt_serial.Focus()
                        ValorUsd = 100
                        Btn_Agregar.PerformClick()
                    ElseIf Btn_EuroM.Checked Then
                        Btn_e500.Checked = True
                        Me.txt_serial.Focus()
                        ValorUsd = 500
                        Btn_Agregar.PerformClick()
                    ElseIf Btn_PesoM.Checked Then
                        Btn_p100mil.Checked = True
                        Me.txt_serial.Focus()
                        ValorUsd = 100000
                        Btn_Agregar.PerformClick()
                    End If

                ElseIf e.Alt And e.KeyCode = Keys.Q Then
                    DeseleccionarDenominacion()
                    If Btn_PesoM.Checked Then
                        Btn_p100mil.Checked = True
                        Me.txt_serial.Focus()
                        ValorUsd = 50
                        Btn_Agregar.PerformClick()
                    End If

                ElseIf e.Alt And e.KeyCode = Keys.W Then
                    DeseleccionarDenominacion()
                    If Btn_PesoM.Checked Then
                        Btn_p100mil.Checked = True
                        Me.txt_serial.Focus()
                        ValorUsd = 100
                        Btn_Agregar.PerformClick()
                    End If

                ElseIf e.Alt And e.KeyCode = Keys.E Then
                    DeseleccionarDenominacion()
                    If Btn_PesoM.Checked Then
                        Btn_p100mil.Checked = True
                        Me.txt_serial.Focus()
                        ValorUsd = 200
                        Btn_Agregar.PerformClick()
                    End If

                ElseIf e.Alt And e.KeyCode = Keys.R Then
                    DeseleccionarDenominacion()
                    If Btn_PesoM.Checked Then
                        Btn_p100mil.Checked = True
                        Me.txt_serial.Focus()
                        ValorUsd = 500
                        Btn_Agregar.PerformClick()
                    End If
                End If
        End Select
    End Sub

    Private Sub Btn_DolarM_Click(sender As Object, e As EventArgs) Handles Btn_DolarM.Click
        ' The currency cannot change once notes are listed, because the rows already added are in
        ' the old currency.
        If Grd_Pagos2.RowCount > 0 Then Exit Sub
        Btn_EuroM.Checked = False
        Btn_DolarM.Checked = True
        Btn_PesoM.Checked = False


        Me.ComboBox1.SelectedIndex = 0
        FormatoPantalla()
        HabilitarDenomiacion("D")


        Try
            ' Change owed converted into dollars at the configured dollar rate. montousc is shared
            ' with DecimalesOM and the other currency handlers.
            montousc = Frm_Vueltos.MontoVuelto / ConfigPOS.TasaCambio.TasaUsd

            Dim monto As String
            Dim Entero, Decimal2 As String


            ' The split assumes the culture's number format uses "." to group thousands and ","
            ' before the decimals. If there is no comma, the index throws, the empty Catch
            ' swallows it and Txt_Montous keeps its old text.
            monto = FormatNumber(montousc, 2)
            monto = Replace(monto, ".", "")
            monto = Trim(monto)
            Dim montoSplit() As String

            montoSplit = monto.Split(",")
            Entero = montoSplit(0)
            Decimal2 = montoSplit(1)
            Entero = montoSplit(0)
            Decimal2 = montoSplit(1)
            If Decimal2 > 0 Then
                Me.Txt_Montous.Text = FormatNumber(montousc, 2)
            Else
                Me.Txt_Montous.Text = FormatNumber(montousc, 2)
            End If
        Catch

        End Try

        ' FormatNumber rounds to two places, so this difference is negative whenever rounding went
        ' up. For example, 12.3412 gives 0.0012, but 12.3456 gives 12.3456 − 12.35 = −0.0044.
        DecimalesOM = CDec(montousc) - FormatNumber(montousc, 2)

        If DecimalesOM < 0 Then
            Dim monto As String
            Dim Entero, Decimal2 As String

            ' Rebuilds the leftover from the digits instead. For 12.3456 the invariant text splits
            ' into "3456", Substring(2) keeps "56", and "0.00" + "56" gives 0.0056, the truncated
            ' part past the cent.
            monto = Convert.ToString(montousc, Globalization.CultureInfo.InvariantCulture)
            monto = Replace(monto, ",", "")
            monto = Trim(monto)
            Dim montoSplit() As String

            montoSplit = monto.Split(".")
            Entero = montoSplit(0)
            Decimal2 = montoSplit(1)

            DecimalesOM = Decimal.Parse("0.00" + Decimal2.Substring(2), Globalization.CultureInfo.InvariantCulture)
        End If
        Me.Txt_comentario.Text = "DOLARES"
        Me.txt_serial.Text = ""
        ' Index 0 of Cbo_denominacion is the dollar entry, matching the ComboBox1 index set above.
        Me.Cbo_denominacion.SelectedIndex = 0
        ' The rounded amount read back from the text box becomes the total to pay, the amount
        ' remaining and the editable amount. Its text is then selected so the user can type over
        ' it at once.
        Dim Monto2 As Decimal = Txt_Montous.Text


        Me.txt_aPagar.Text = FormatNumber(Monto2)
        Me.txt_Restan.Text = FormatNumber(CDec(Me.txt_aPagar.Text))
        Me.Txt_Montous.Text = FormatNumber(Monto2)
        Me.Txt_Montous.Focus()
        CType(Me.Txt_Montous, TextBoxBase).SelectAll()
        Me.txt_Pagado.Text = FormatNumber(0, 2)
    End Sub

    ''' <summary>
    ''' Euros and pesos work as Btn_DolarM does, with the change owed converted as Btn_Aceptar
    ''' converts it back: MontoVuelto / TasaEuro, and MontoVuelto * TasaPesos / TasaUsd.
    ''' </summary>
    Private Sub Btn_EuroM_Click(sender As Object, e As EventArgs) Handles Btn_EuroM.Click
        If Grd_Pagos2.RowCount > 0 Then Exit Sub
        Btn_EuroM.Checked = True
        Btn_DolarM.Checked = False
        Btn_PesoM.Checked = False
        ' montousc must be set before CambiarMoneda, because that routine reads it for both the
        ' total and DecimalesOM.
        montousc = Frm_Vueltos.MontoVuelto / ConfigPOS.TasaCambio.TasaEuro
        CambiarMoneda(1, "E", "EUROS")
    End Sub

    Private Sub Btn_PesoM_Click(sender As Object, e As EventArgs) Handles Btn_PesoM.Click
        If Grd_Pagos2.RowCount > 0 Then Exit Sub
        Btn_PesoM.Checked = True
        Btn_EuroM.Checked = False
        Btn_DolarM.Checked = False
        ' Dollars are the bridge here. For example, with MontoVuelto 50, TasaPesos 200 and TasaUsd
        ' 40, montousc = 50 × 5 = 250.
        montousc = Frm_Vueltos.MontoVuelto * (ConfigPOS.TasaCambio.TasaPesos / ConfigPOS.TasaCambio.TasaUsd)
        CambiarMoneda(2, "P", "PESOS")
    End Sub

    ''' <summary>
    ''' The rest of Btn_DolarM for the currency at Indice in ComboBox1 and Cbo_denominacion.
    ''' DecimalesOM keeps the digits past the cent, as Btn_DolarM rebuilds them.
    ''' </summary>
    Private Sub CambiarMoneda(Indice As Integer, Tag As String, Moneda As String)
        ' The same index selects the currency in both ComboBox1 and Cbo_denominacion, so the
        ' entries of the two combos must be in the same order.
        Me.ComboBox1.SelectedIndex = Indice
        FormatoPantalla()
        HabilitarDenomiacion(Tag)
        ' Truncates instead of rounding, so the result is never negative for a positive amount.
        ' For example, 8.4567 × 100 = 845.67, truncated to 845, gives 8.45 and leaves 0.0067.
        DecimalesOM = montousc - Math.Truncate(montousc * 100) / 100
        Me.Txt_comentario.Text = Moneda
        Me.txt_serial.Text = ""
        Me.Cbo_denominacion.SelectedIndex = Indice
        ' The total shown is rounded to cents, while DecimalesOM keeps the part dropped past the
        ' cent.
        Me.txt_aPagar.Text = FormatNumber(montousc, 2)
        Me.txt_Restan.Text = FormatNumber(CDec(Me.txt_aPagar.Text))
        Me.Txt_Montous.Text = Me.txt_aPagar.Text
        Me.Txt_Montous.Focus()
        Me.Txt_Montous.SelectAll()
        Me.txt_Pagado.Text = FormatNumber(0, 2)
    End Sub


    ''' <summary>
    ''' A note button does what its Alt shortcut in KeyDown does: it selects the note and adds it.
    ''' </summary>
    Private Sub Btn_Denominacion_Click(sender As Object, e As EventArgs) Handles Btn_d1.Click, Btn_d2.Click, Btn_d5.Click, Btn_d10.Click, Btn_d20.Click, Btn_d50.Click, Btn_d100.Click, Btn_e5.Click, Btn_e10.Click, Btn_e20.Click, Btn_e50.Click, Btn_e100.Click, Btn_e200.Click, Btn_e500.Click, Btn_p50.Click, Btn_p100.Click, Btn_p200.Click, Btn_p500.Click, Btn_p1000.Click, Btn_p2000.Click, Btn_p5000.Click, Btn_p10mil.Click, Btn_p20mil.Click, Btn_p50mil.Click, Btn_p100mil.Click
        ' One handler serves every note button. sender is late-bound, so each control listed must
        ' expose Checked.
        DeseleccionarDenominacion()
        sender.Checked = True
        Txt_serial.Focus()
        ValorUsd = ValorDenominacion(sender)
        ' Going through Btn_Agregar means a clicked note gets the same zero and over-total checks
        ' as a typed or shortcut one.
        Btn_Agregar.PerformClick()
    End Sub

    ''' <summary>
    ''' Focus given in Load does not take while the form is not yet shown, so it is given again once.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The timer is stopped first so the focus is set only once, on the first tick.
        Timer1.Stop()
        Txt_Montous.Focus()
        Txt_Montous.SelectAll()
    End Sub

End Class
